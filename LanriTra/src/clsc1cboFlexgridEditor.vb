Imports C1.Win.C1List

Public Class clsc1cboFlexgridEditor
    Inherits C1Combo

    ''' <summary>
    ''' Called with the cell value and the grid's style attributes. The Font, BackColor and
    ''' ForeColor entries must be present, and a null value leaves the selection unchanged.
    ''' </summary>
    Public Sub C1EditorInitialize(ByVal value As Object, ByVal attributes As IDictionary)
        Me.BorderStyle = BorderStyle.None
        Me.AutoSize = False

        Me.Font = DirectCast(attributes("Font"), System.Drawing.Font)
        Me.BackColor = CType(attributes("BackColor"), System.Drawing.Color)
        Me.ForeColor = CType(attributes("ForeColor"), System.Drawing.Color)

        If value IsNot Nothing Then
            Me.SelectedValue = value
        End If
    End Sub

    ''' <summary>
    ''' Returns the selected value, not the displayed text.
    ''' </summary>
    Public Function C1EditorGetValue() As Object
        Return Me.SelectedValue
    End Function

End Class
