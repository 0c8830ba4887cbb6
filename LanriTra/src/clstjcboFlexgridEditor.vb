Imports C1.Win.C1FlexGrid

Public Class clstjcboFlexgridEditor
    Inherits ucTJCombo


    ''' <summary>
    ''' Blank or whitespace-only values are skipped, so they never become the selection.
    ''' </summary>
    Public Sub C1EditorInitialize(ByVal value As Object, ByVal attributes As IDictionary)

        If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso value.ToString.Trim.Length > 0 Then
            Me.SelectedValue = value
        End If

        ' PreviewKeyDown marks Tab as an input key, so Tab reaches KeyDown instead of moving
        ' focus, and KeyDown then treats Tab like Enter.
        RemoveHandler Me.txtText.PreviewKeyDown, AddressOf clstjcboFlexgridEditor_PreviewKeyDown
        RemoveHandler Me.txtText.KeyDown, AddressOf clstjcboFlexgridEditor_KeyDown
        AddHandler Me.txtText.PreviewKeyDown, AddressOf clstjcboFlexgridEditor_PreviewKeyDown
        AddHandler Me.txtText.KeyDown, AddressOf clstjcboFlexgridEditor_KeyDown
    End Sub
    Private Sub clstjcboFlexgridEditor_TextChanged(sender As Object, e As System.EventArgs) Handles MyBase.TextChanged
        Me.Validate()
    End Sub
    Private Sub clstjcboFlexgridEditor_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        If e.KeyCode = Keys.Tab Then
            e.IsInputKey = True
        End If
    End Sub
    ''' <summary>
    ''' Escape cancels the edit, while Enter or Tab commits it and queues a Tab to move past the
    ''' cell. Parent must be the C1FlexGrid hosting the editor, or the cast throws.
    ''' </summary>
    Private Sub clstjcboFlexgridEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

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
    ''' A Nothing or DBNull selection is returned as DBNull.Value, so the grid always receives
    ''' DBNull for an empty choice.
    ''' </summary>
    Public Function C1EditorGetValue() As Object
        If Me.SelectedValue Is Nothing OrElse IsDBNull(Me.SelectedValue) Then
            Return DBNull.Value
        Else
            Return Me.SelectedValue
        End If
    End Function
    ''' <summary>
    ''' Runs validation first so that FMAValidated reflects the current text.
    ''' </summary>
    Public Function IsValid() As Boolean
        Me.Validate()

        Return FMAValidated()
    End Function

End Class
