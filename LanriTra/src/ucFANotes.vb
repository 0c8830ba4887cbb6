''' <summary>
''' Shows six note lines for one asset, each a text box with a hidden pick list lying over it.
''' RefreshData clears every line, then loads the ASSET_TEXT1 to ASSET_TEXT6 columns from the master
''' row and keeps each loaded value in the box's Tag. EnableControls locks or unlocks the lines, and
''' shows a pick list only when it holds items. Choosing from a list copies its text into the
''' matching box. DataChanged and GetNote then compare against, or read, the stored baseline and the
''' current text.
''' </summary>
Public Class ucFANotes
    Inherits System.Windows.Forms.UserControl
#Region "Public Members"
    ''' <summary>
    ''' Maps a line number of 1 to 6 to its text box; any other number gives Nothing.
    ''' </summary>
    Friend Function tjtxtNotes(Index As Integer) As ucTJTextBox
        Select Case Index
            Case 1
                tjtxtNotes = tjtxtNotes_1
            Case 2
                tjtxtNotes = tjtxtNotes_2
            Case 3
                tjtxtNotes = tjtxtNotes_3
            Case 4
                tjtxtNotes = tjtxtNotes_4
            Case 5
                tjtxtNotes = tjtxtNotes_5
            Case 6
                tjtxtNotes = tjtxtNotes_6
            Case Else
                tjtxtNotes = Nothing
        End Select
    End Function
    ''' <summary>
    ''' Maps a line number of 1 to 6 to its pick list; any other number gives Nothing.
    ''' </summary>
    Friend Function tjcboNotes(Index As Integer) As ucTJCombo
        Select Case Index
            Case 1
                tjcboNotes = tjcboNotes_1
            Case 2
                tjcboNotes = tjcboNotes_2
            Case 3
                tjcboNotes = tjcboNotes_3
            Case 4
                tjcboNotes = tjcboNotes_4
            Case 5
                tjcboNotes = tjcboNotes_5
            Case 6
                tjcboNotes = tjcboNotes_6
            Case Else
                tjcboNotes = Nothing
        End Select
    End Function
    ''' <summary>
    ''' SQL is passed ByRef so the caller gets back the query that was run. An empty key just leaves
    ''' all six lines cleared.
    ''' </summary>
    Friend Sub RefreshData(ByVal Asskey As String, ByRef SQL As String)
        For ctr As Integer = 1 To 6
            tjtxtNotes(ctr).Tag = ""
            tjtxtNotes(ctr).Text = ""
            tjcboNotes(ctr).Text = ""
        Next ctr
        If (Asskey.Length > 0) Then
            SQL = "SELECT * FROM FMAVIEW.ESPAI2_MASTER Where AI2_ASS_KEY = '" & Asskey.Replace("'", "''") & "'"
            Dim dvData As DataView = GetView(SQLSpecificDB(SQL), False)
            If (Not dvData Is Nothing) Then
                ' Lines load only when exactly one master row matches; none or several leave them
                ' blank.
                If (dvData.Count = 1) Then
                    Dim drv As DataRowView = dvData.Item(0)
                    For ctr As Integer = 1 To 6
                        tjtxtNotes(ctr).Text = CNullStr(drv("ASSET_TEXT" & CStr(ctr))).Trim
                        ' The trimmed loaded text is the baseline that DataChanged compares
                        ' against.
                        tjtxtNotes(ctr).Tag = tjtxtNotes(ctr).Text
                    Next ctr
                End If
            End If
        End If
    End Sub
    Friend Sub EnableControls(ByVal Enabled As Boolean)
        For ctr As Integer = 1 To 6
            If (Enabled = True) Then
                ' A list with no items stays hidden, so the plain text box underneath stays
                ' usable.
                If (tjcboNotes(ctr).ListCount > 0) Then
                    tjcboNotes(ctr).Visible = True
                End If
                tjtxtNotes(ctr).ReadOnly = False
                tjtxtNotes(ctr).TabStop = True
            Else
                tjcboNotes(ctr).Visible = False
                tjtxtNotes(ctr).ReadOnly = True
                tjtxtNotes(ctr).TabStop = False
            End If
        Next ctr
    End Sub
    Friend Function DataChanged(ByVal Index As Integer, Optional ByRef ValueFrom As String = "", Optional ByRef ValueTo As String = "") As Boolean
        With tjtxtNotes(Index)
            ValueFrom = CStr(.Tag)
            ' Both values are trimmed, so trailing spaces alone do not count as a change.
            ValueTo = .Text.Trim
        End With
        DataChanged = Not ValuesAreIdentical(ValueFrom, ValueTo)
    End Function
    Friend Function GetNote(ByVal Index As Integer) As String
        GetNote = tjtxtNotes(Index).Text.Trim
    End Function
#End Region

#Region "Private Members"
    Private Function GetIndex(ByVal Name As String) As Integer
        ' Reads the last character of the control name as the line number, so tjcboNotes_6 gives
        ' 6; the names must end in 1 to 6.
        GetIndex = CInt(Microsoft.VisualBasic.Right(Name, 1))
    End Function
#End Region

#Region "Private Events"
    Private Sub tjcboNotes_Validated(sender As Object, e As EventArgs) Handles tjcboNotes_1.Validated, tjcboNotes_2.Validated, tjcboNotes_3.Validated, tjcboNotes_4.Validated, tjcboNotes_5.Validated, tjcboNotes_6.Validated
        With CType(sender, ucTJCombo)
            Dim Index As Integer = GetIndex(.Name)
            tjtxtNotes(Index).SelectionStart = 0
            If (.Text.Length > 0) Then
                Dim Value As String = .Text.Trim
                ' A trailing backslash is dropped and the caret is placed from the list's
                ' untrimmed text length, e.g. "SEE FILE \" becomes "SEE FILE " with the caret set
                ' to 10.
                If (Microsoft.VisualBasic.Right(Value, 1) = "\") Then
                    Value = Microsoft.VisualBasic.Left(Value, Len(Value) - 1)
                    tjtxtNotes(Index).SelectionStart = Len(.Text)
                End If
                tjtxtNotes(Index).Text = Value
                tjtxtNotes(Index).SetFocus()
            End If
        End With
    End Sub
#End Region

End Class
