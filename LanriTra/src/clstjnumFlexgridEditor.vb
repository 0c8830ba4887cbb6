Imports C1.Win.C1FlexGrid

Public Class clstjnumFlexgridEditor
    Inherits ucTJNumeric


    Public Sub C1EditorInitialize(ByVal val As Object, ByVal attributes As IDictionary)

        ' Turning these off means the numeric control does not consume arrow, Escape or Enter
        ' keys, which leaves them to the handlers below and to the grid.
        Me.c1Numeric.InterceptArrowKeys = False
        Me.c1Numeric.AcceptsEscape = False
        Me.c1Numeric.AcceptsReturn = False

        ' Tab is marked as an input key so that it arrives at KeyDown, where it commits the edit
        ' the same way Enter does.
        RemoveHandler Me.c1Numeric.PreviewKeyDown, AddressOf clstjnumFlexgridEditor_PreviewKeyDown
        RemoveHandler Me.c1Numeric.KeyDown, AddressOf clstjnumFlexgridEditor_KeyDown
        AddHandler Me.c1Numeric.PreviewKeyDown, AddressOf clstjnumFlexgridEditor_PreviewKeyDown
        AddHandler Me.c1Numeric.KeyDown, AddressOf clstjnumFlexgridEditor_KeyDown

        ' A null or DBNull value clears the control's existing value.
        If val IsNot Nothing AndAlso Not IsDBNull(val) Then
            ' Update the control with the current value.
            Me.Value = val
        Else
            Me.c1Numeric.Value = DBNull.Value
        End If

    End Sub
    Private Sub clstjnumFlexgridEditor_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
        End If
    End Sub
    ''' <summary>
    ''' Escape cancels the edit. Enter or Tab commits it, marks the key handled and queues a Tab to
    ''' move past the cell.
    ''' </summary>
    Private Sub clstjnumFlexgridEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            DirectCast(Me.Parent, C1FlexGrid).FinishEditing(cancel:=True)
        Else
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                DirectCast(Me.Parent, C1FlexGrid).FinishEditing()
                e.Handled = True
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reassigning Text and then calling UpdateValueWithCurrentText pushes typed but uncommitted
    ''' text into Value, so the latest keystrokes are returned. Any exception returns an empty
    ''' string instead of a number.
    ''' </summary>
    Public Function C1EditorGetValue() As Object
        Try
            ' Ensure the current text in the numeric edit control is in "Text".
            Me.c1Numeric.Text = Me.c1Numeric.Text

            ' Update the value property with the current text.
            Me.c1Numeric.UpdateValueWithCurrentText()

            Return Me.Value
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
