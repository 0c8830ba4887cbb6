Imports C1.Win.C1FlexGrid

Public Class clstjcboFgEdNarratives
    Inherits ucTJCombo

    ''' <summary>
    ''' The cell holds a NARRATIVE_ID but the combo selects by SHORT_CODE, so the id is looked up in
    ''' the narratives view. For example, a value of 12 gives the filter "NARRATIVE_ID = 12", and no
    ''' matching row leaves the selection unset.
    ''' </summary>
    Public Sub C1EditorInitialize(ByVal value As Object, ByVal attributes As IDictionary)

        ' Get the matching SHORT_CODE for the current NARRATIVE_ID.
        Me.SelectedValue = Nothing
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            Using dv As DataView = Narratives(False)
                dv.RowFilter = "NARRATIVE_ID = " & value
                If dv.Count > 0 Then
                    Me.SelectedValue = dv.Item(0)("SHORT_CODE")
                End If
            End Using
        End If

        ' The handlers go on the inner text box, so Escape cancels the grid edit and Enter commits
        ' it.
        RemoveHandler Me.txtText.KeyDown, AddressOf clstjcboFlexgridEditor_KeyDown
        RemoveHandler Me.txtText.KeyPress, AddressOf clstjcboFgEdNarratives_KeyPress
        AddHandler Me.txtText.KeyDown, AddressOf clstjcboFlexgridEditor_KeyDown
        AddHandler Me.txtText.KeyPress, AddressOf clstjcboFgEdNarratives_KeyPress
    End Sub

    Private Sub clstjcboFlexgridEditor_TextChanged(sender As Object, e As System.EventArgs) Handles MyBase.TextChanged
        Me.Validate()
    End Sub

    Private Sub clstjcboFlexgridEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            DirectCast(Me.Parent, C1FlexGrid).FinishEditing(cancel:=True)
        End If 
    End Sub
    ''' <summary>
    ''' Enter is marked handled so the text box does not act on it. The edit is committed, then a
    ''' Tab keystroke is queued to move on from the cell.
    ''' </summary>
    Private Sub clstjcboFgEdNarratives_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            e.Handled = True
            DirectCast(Me.Parent, C1FlexGrid).FinishEditing()
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Maps the selection back to a NARRATIVE_ID for the grid. An empty or DBNull selection yields
    ''' DBNull.Value.
    ''' </summary>
    Public Function C1EditorGetValue() As Object
        If Me.SelectedValue Is Nothing OrElse IsDBNull(Me.SelectedValue) Then
            Return DBNull.Value
        Else
            Return GetFMAValue("NARRATIVE_ID")
        End If
    End Function

End Class
