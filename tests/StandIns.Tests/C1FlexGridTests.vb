' Tests of the C1FlexGrid stand-in (stubs/ComponentOne): the behaviours the screens rest on.
Imports C1.Win.C1FlexGrid

' Mono's WinForms and PDFsharp's font settings are process-wide: the test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class C1FlexGridTests

    Private Shared Function Table() As DataTable
        Dim dt As New DataTable("T")
        dt.Columns.Add("ACCOUNT", GetType(String))
        dt.Columns.Add("AMOUNT", GetType(Decimal))
        dt.Columns("AMOUNT").Caption = "Amount"
        dt.Rows.Add("B", 20D)
        dt.Rows.Add("A", 10D)
        dt.Rows.Add("A", 5D)
        Return dt
    End Function

    ''' <summary>A grid that lets the tests click its cells.</summary>
    Private Class ClickGrid
        Inherits C1FlexGrid
        Public Sub ClickCell(row As Integer, col As Integer)
            Dim rc As Rectangle = GetCellRect(row, col)
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.Left + rc.Width \ 2, rc.Top + rc.Height \ 2, 0)
            OnMouseDown(e)
            OnMouseUp(e)
        End Sub
    End Class

    ''' <summary>An editor handed in by the code: takes the value through C1EditorInitialize and gives it back doubled.</summary>
    Private Class DoublingEditor
        Inherits Control
        Public Initial As Object
        Public Sub C1EditorInitialize(value As Object, attributes As IDictionary)
            Initial = value
        End Sub
        Public Function C1EditorGetValue() As Object
            Return CDec(Initial) * 2
        End Function
    End Class

    <Fact>
    Public Sub Binding_ShowsRowsByColumnName_WritesBack_AndFollowsTheView()
        Dim dt As DataTable = Table()
        Dim fg As New C1FlexGrid With {.Size = New Size(300, 200)}
        fg.Cols.Count = 1
        fg.Cols.Fixed = 1
        fg.DataSource = dt

        Assert.Equal(4, fg.Rows.Count)
        Assert.Equal(3, fg.Cols.Count)
        Assert.Equal(1, fg.Cols("ACCOUNT").Index)
        Assert.Equal("Amount", fg.Cols("AMOUNT").Caption)
        Assert.Equal(GetType(Decimal), fg.Cols("AMOUNT").DataType)
        Assert.Equal("B", fg(1, "ACCOUNT"))
        Assert.Equal(10D, fg.Rows(2)("AMOUNT"))
        Assert.Same(dt.Rows(0), DirectCast(fg.Rows(1).DataSource, DataRowView).Row)

        ' Text typed into a bound numeric cell is converted and written to the DataRow; an empty one is DBNull.
        fg(1, 2) = "12.5"
        Assert.Equal(12.5D, dt.Rows(0)("AMOUNT"))
        fg.GetCellRange(2, 2).Data = ""
        Assert.True(IsDBNull(dt.Rows(1)("AMOUNT")))
        Assert.False(fg.SetData(3, 2, "not a number"))

        ' The rows follow the view: sorting and adding rows.
        dt.DefaultView.Sort = "ACCOUNT ASC, AMOUNT DESC"
        Assert.Equal("A", fg(1, "ACCOUNT"))
        Assert.Equal("B", fg(3, "ACCOUNT"))
        dt.Rows.Add("C", 1D)
        Assert.Equal(5, fg.Rows.Count)
        Assert.Equal("C", fg(4, "ACCOUNT"))

        fg.DataSource = Nothing
        Assert.Equal(fg.Rows.Fixed, fg.Rows.Count)
    End Sub

    <Fact>
    Public Sub Editing_RaisesEventsInOrder_HonoursValidateEdit_AndUsesHandedInEditors()
        Dim fg As New C1FlexGrid With {.Size = New Size(300, 200)}
        fg.Cols.Count = 3
        fg.Rows.Count = 3
        fg.Cols(2).DataType = GetType(Decimal)
        fg(1, 2) = 4D
        Dim seen As New List(Of String)
        Dim refuse As Boolean = False
        AddHandler fg.BeforeEdit, Sub(s, e) seen.Add("BeforeEdit")
        AddHandler fg.StartEdit, Sub(s, e) seen.Add("StartEdit")
        AddHandler fg.SetupEditor, Sub(s, e) seen.Add("SetupEditor:" & fg.Editor.Text)
        AddHandler fg.ValidateEdit, Sub(s, e)
                                        seen.Add("ValidateEdit")
                                        e.Cancel = refuse
                                    End Sub
        AddHandler fg.AfterEdit, Sub(s, e) seen.Add("AfterEdit:" & CStr(fg(e.Row, e.Col)))

        Assert.True(fg.StartEditing(1, 2))
        Assert.IsAssignableFrom(Of TextBox)(fg.Editor)
        fg.Editor.Text = "7"
        Assert.True(fg.FinishEditing())
        Assert.Equal({"BeforeEdit", "StartEdit", "SetupEditor:4.00", "ValidateEdit", "AfterEdit:7.00"}, seen.ToArray)
        Assert.Equal(7D, CDec(fg(1, 2)))
        Assert.Null(fg.Editor)

        ' ValidateEdit can keep the editor open; a cancelled edit stores nothing.
        refuse = True
        fg.StartEditing(1, 2)
        fg.Editor.Text = "9"
        Assert.False(fg.FinishEditing())
        Assert.NotNull(fg.Editor)
        Assert.True(fg.FinishEditing(True))
        Assert.Equal(7D, CDec(fg(1, 2)))
        refuse = False

        ' An editor handed in from StartEdit is used for that edit only.
        Dim custom As New DoublingEditor
        Dim hand As RowColEventHandler = Sub(s, e) fg.Editor = custom
        AddHandler fg.StartEdit, hand
        fg.StartEditing(1, 2)
        Assert.Same(custom, fg.Editor)
        Assert.Same(fg, custom.Parent)
        Assert.Equal(7D, CDec(custom.Initial))
        fg.FinishEditing()
        Assert.Equal(14D, CDec(fg(1, 2)))
        RemoveHandler fg.StartEdit, hand
        fg.StartEditing(1, 2)
        Assert.IsAssignableFrom(Of TextBox)(fg.Editor)
        fg.FinishEditing(True)

        ' BeforeEdit can refuse the edit; a grid that does not allow editing never starts one.
        AddHandler fg.BeforeEdit, Sub(s, e) e.Cancel = True
        Assert.False(fg.StartEditing(1, 2))
        fg.AllowEditing = False
        Assert.False(fg.StartEditing(1, 1))
    End Sub

    <Fact>
    Public Sub Subtotal_AddsNodeRowsPerGroup_ReusesThem_Collapses_AndClears()
        Dim fg As New C1FlexGrid
        fg.Cols.Count = 3
        fg.Cols.Fixed = 0
        fg.Rows.Count = 1
        For Each item As String In {"A" & vbTab & "x" & vbTab & "1", "A" & vbTab & "y" & vbTab & "2", "B" & vbTab & "z" & vbTab & "4"}
            fg.AddItem(item)
        Next
        fg.Tree.Column = 0
        fg.SubtotalPosition = SubtotalPositionEnum.AboveData

        fg.Subtotal(AggregateEnum.Sum, 0, 0, 2)
        Assert.Equal(6, fg.Rows.Count)
        Assert.True(fg.Rows(1).IsNode)
        Assert.Equal(0, fg.Rows(1).Node.Level)
        Assert.Equal("A", fg(1, 0))
        Assert.Equal(3D, fg(1, 2))
        Assert.True(fg.Rows(4).IsNode)
        Assert.Equal(4D, fg(4, 2))
        Assert.Null(fg.Rows(2).Node)

        ' A second call at the same level fills the same node rows.
        fg.Subtotal(AggregateEnum.Sum, 0, 0, 1, "Total {0}")
        Assert.Equal(6, fg.Rows.Count)
        Assert.Equal("Total A", fg(1, 0))

        ' A grand total (-1) over everything sits above the groups.
        fg.Subtotal(AggregateEnum.Sum, -1, -1, 2, "Grand")
        Assert.Equal(7, fg.Rows.Count)
        Assert.Equal(-1, fg.Rows(1).Node.Level)
        Assert.Equal(7D, fg(1, 2))

        ' Collapsing a group node hides its data rows only.
        fg.Rows(2).Node.Collapsed = True
        Assert.False(fg.Rows(2).Node.Expanded)
        Assert.Equal(0, fg.Rows(3).HeightDisplay)
        Assert.Equal(0, fg.Rows(4).HeightDisplay)
        Assert.True(fg.Rows(5).HeightDisplay > 0)
        fg.Rows(2).Node.Expanded = True
        Assert.True(fg.Rows(3).HeightDisplay > 0)

        fg.Subtotal(AggregateEnum.Clear)
        Assert.Equal(4, fg.Rows.Count)
        Assert.Equal("B", fg(3, 0))
    End Sub

    <Fact>
    Public Sub Sort_ByHeaderClick_RaisesEvents_AndHandledLeavesTheRows()
        Dim fg As New ClickGrid With {.Size = New Size(400, 300)}
        fg.Cols.Count = 2
        fg.Cols.Fixed = 0
        fg.Rows.Count = 1
        fg.Cols(1).DataType = GetType(Integer)
        For Each n As Integer In {10, 9, 100}
            fg.AddItem("r" & n & vbTab & n)
        Next
        Dim events As New List(Of String)
        Dim handle As Boolean = False
        AddHandler fg.BeforeSort, Sub(s, e)
                                      events.Add("Before " & e.Col & " " & e.Order.ToString)
                                      e.Handled = handle
                                  End Sub
        AddHandler fg.AfterSort, Sub(s, e) events.Add("After " & e.Order.ToString)

        fg.ClickCell(0, 1)
        Assert.Equal({9, 10, 100}, {CInt(fg(1, 1)), CInt(fg(2, 1)), CInt(fg(3, 1))})
        fg.ClickCell(0, 1)
        Assert.Equal({100, 10, 9}, {CInt(fg(1, 1)), CInt(fg(2, 1)), CInt(fg(3, 1))})
        Assert.Equal({"Before 1 Ascending", "After Ascending", "Before 1 Descending", "After Descending"}, events.ToArray)
        Assert.Same(fg.Cols(1), fg.SortColumn)

        handle = True
        fg.ClickCell(0, 1)
        Assert.Equal(100, fg(1, 1))

        ' AllowSorting None: a header click does nothing.
        fg.AllowSorting = AllowSortingEnum.None
        events.Clear()
        fg.ClickCell(0, 0)
        Assert.Empty(events)
    End Sub

    <Fact>
    Public Sub CellRanges_WriteThrough_AndStylesLayer()
        Dim fg As New C1FlexGrid
        fg.Cols.Count = 4
        fg.Rows.Count = 4
        Dim cr As CellRange = fg.GetCellRange(1, 1, 2, 2)
        cr.Data = "x"
        Assert.Equal("x", fg(2, 2))
        Assert.Null(fg(3, 3))
        cr.StyleNew.ForeColor = Color.Red
        Assert.Same(cr.StyleNew, fg.GetCellStyle(2, 1))
        Assert.Equal(Color.Red, fg.GetCellRange(1, 2).StyleDisplay.ForeColor)

        ' Named styles: Add returns the existing one; a cell without its own style shows its row's, then its column's.
        Dim st As CellStyle = fg.Styles.Add("Mine")
        Assert.Same(st, fg.Styles.Add("Mine"))
        Assert.Null(fg.Styles("None such"))
        fg.Cols(3).Style.BackColor = Color.Yellow
        Assert.Equal(Color.Yellow, fg.GetCellRange(1, 3).StyleDisplay.BackColor)
        fg.Rows(1).Style = st
        Assert.Same(st, fg.GetCellRange(1, 3).StyleDisplay)
        fg.Clear(ClearFlags.Style)
        Assert.Null(fg.GetCellStyle(2, 1))
    End Sub

    <Fact>
    Public Sub DesignerColumnInfo_AndExcelRoundTrip()
        Dim fg As New C1FlexGrid
        CType(fg, System.ComponentModel.ISupportInitialize).BeginInit()
        fg.ColumnInfo = "3,1,0,0,0,120,Columns:1{Width:97;Name:""CODE"";Caption:""Code"";}" & vbTab & "2{Width:87;Visible:False;}" & vbTab
        CType(fg, System.ComponentModel.ISupportInitialize).EndInit()
        Assert.Equal(3, fg.Cols.Count)
        Assert.Equal(1, fg.Cols.Fixed)
        Assert.Equal(97, fg.Cols("CODE").Width)
        Assert.Equal("Code", fg(0, 1))
        Assert.False(fg.Cols(2).Visible)

        fg.Rows.Count = 3
        fg(1, 1) = "A1" : fg(1, 2) = 1.5D
        fg(2, 1) = "B2" : fg(2, 2) = 3
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "fg" & Guid.NewGuid.ToString("N") & ".xlsx")
        Try
            fg.SaveGrid(path, FileFormatEnum.Excel, FileFlags.IncludeFixedCells Or FileFlags.OpenXml)
            Dim back As New C1FlexGrid
            back.Rows.Count = 1
            back.Rows.Fixed = 1
            back.Cols.Fixed = 0
            back.LoadExcel(path)
            Assert.Equal(1 + 3, back.Rows.Count)
            Assert.Equal("Code", back(1, 1))
            Assert.Equal("B2", back(3, 1))
            Assert.Equal(1.5, back(2, 2))
            Assert.Equal({"Sheet1"}, back.LoadExcelSheetNames(path))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

End Class
