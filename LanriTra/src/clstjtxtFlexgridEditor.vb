Imports C1.Win.C1FlexGrid

Public Class clstjtxtFlexgridEditor
    Inherits ucTJTextBox

    ''' <summary>
    ''' Copies a non-null value into the inner text box, or clears it. The handlers added here let Tab reach
    ''' KeyDown.
    ''' </summary>
    Public Sub C1EditorInitialize(ByVal value As Object, ByVal attributes As IDictionary)
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            Me.txtText.Text = value
        Else
            Me.txtText.Text = ""
        End If
        RemoveHandler Me.txtText.PreviewKeyDown, AddressOf clstjtxtFlexgridEditor_PreviewKeyDown
        RemoveHandler Me.txtText.KeyDown, AddressOf clstjtxtFlexgridEditor_KeyDown
        AddHandler Me.txtText.PreviewKeyDown, AddressOf clstjtxtFlexgridEditor_PreviewKeyDown
        AddHandler Me.txtText.KeyDown, AddressOf clstjtxtFlexgridEditor_KeyDown
    End Sub
    Private Sub clstjtxtFlexgridEditor_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
        End If
    End Sub
    ''' <summary>
    ''' Enter and Tab commit the edit only while fFMASearch is absent or hidden. While that form is
    ''' shown, the keys are left unhandled, so the grid edit stays open.
    ''' </summary>
    Private Sub clstjtxtFlexgridEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            DirectCast(Me.Parent, C1FlexGrid).FinishEditing(cancel:=True)
        Else
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                If fFMASearch Is Nothing OrElse Not fFMASearch.Visible Then
                    DirectCast(Me.Parent, C1FlexGrid).FinishEditing()
                    e.Handled = True
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moving focus from the text box to the button lets the text box's Leave and Validating events
    ''' run before the text is read.
    ''' </summary>
    Public Function C1EditorGetValue() As Object
        Me.btnSearch.Focus()

        ' Only a non-blank, validated entry with AllowPopup set is recorded as recently used. The
        ' text is returned either way.
        If AllowPopup AndAlso Text.Trim.Length > 0 AndAlso FMAValidated() Then
            Dim mostRecentlyUsedType As MostRecentlyUsedTypes = MostRecentlyUsedTypes.mruAccount

            ' Maps the search type to its recently used list. General and subledger accounts share
            ' mruAccount, and unlisted types fall to mruUnknown; for example,
            ' SEARCH_SUBLEDGER_CREDITORS records under mruAccountCreditor.
            Select Case TextBoxType
                Case TextBoxTypes.SEARCH_ACCOUNT
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruAccount

                Case TextBoxTypes.SEARCH_ACODE
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruACode

                Case TextBoxTypes.SEARCH_COST_CENTRE
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruCostCentre

                Case TextBoxTypes.SEARCH_FIXED_ASSET_CODE9
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruFixedAsset

                Case TextBoxTypes.SEARCH_NOMINAL_ACCOUNT
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruAccountNominal

                Case TextBoxTypes.SEARCH_PROJECT
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruProject

                Case TextBoxTypes.SEARCH_SUBLEDGER_ACCOUNT
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruAccount

                Case TextBoxTypes.SEARCH_SUBLEDGER_CREDITORS
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruAccountCreditor

                Case TextBoxTypes.SEARCH_SUBLEDGER_DEBTORS
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruAccountDebtor

                Case Else
                    mostRecentlyUsedType = MostRecentlyUsedTypes.mruUnknown

            End Select

            ' Records the code together with its description, passing an empty string as the last
            ' argument.
            MostRecentlyUsed_Set(mostRecentlyUsedType, Me.Text, Me.FMADescription, "")
        End If

        Return Me.Text
    End Function
    ''' <summary>
    ''' Runs validation first so that FMAValidated reflects the current text.
    ''' </summary>
    Public Function IsValid() As Boolean
        Me.Validate()

        Return FMAValidated()
    End Function

End Class
