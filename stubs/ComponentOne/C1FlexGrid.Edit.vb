' Stand-in for ComponentOne C1FlexGrid: in-cell editing (see C1FlexGrid.vb). The editor is a TextBox
' (for a column of decimal numbers one that keeps two decimals, typed into before the point or over
' the decimals, and holds the limits MaxValue and MinValue that the code sets and checks), a ComboBox
' for a column with a ComboList, or any control the code hands in through Editor (in
' BeforeEdit/StartEdit, or as a column's Editor); a control with C1EditorInitialize/C1EditorGetValue
' methods is given the cell value and asked for the new one through them. Written from the callers.
Imports System.Reflection

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid

        Public Event BeforeEdit As RowColEventHandler
        Public Event StartEdit As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event LeaveEdit As RowColEventHandler
        Public Event KeyDownEdit As KeyEditEventHandler

        Private mEditor As Control
        Private mAssignedEditor As Control
        Private mEditRow As Integer = -1
        Private mEditCol As Integer = -1
        Private mFinishing As Boolean
        Private mTextEditor As TextBox
        Private mComboEditor As ComboBox
        Private mNumericEditor As NumericTextBox

        ''' <summary>
        ''' The built-in editor of a column of decimal numbers (Single, Double, Decimal): its text is
        ''' kept a number with two decimals ("0.00" when empty); a digit typed before the point is
        ''' inserted, one typed after it replaces the decimal there, and the decimal separator moves
        ''' the caret past the point.
        ''' </summary>
        Public Class NumericTextBox
            Inherits TextBox
            Public Property MaxValue As Decimal = Decimal.MaxValue
            Public Property MinValue As Decimal = Decimal.MinValue

            Private ReadOnly Property Separator As String
                Get
                    Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                End Get
            End Property

            Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
                MyBase.OnKeyPress(e)
                If Not e.Handled AndAlso CStr(e.KeyChar) = Separator Then
                    SelectionStart = Text.IndexOf(Separator) + 1
                    e.Handled = True
                End If
            End Sub

            Protected Overrides Sub OnTextChanged(e As EventArgs)
                Dim n As Decimal
                If Decimal.TryParse(If(Text.Trim.Length = 0, "0", Text), Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, n) Then
                    Dim fixedText As String = n.ToString("0.00", Globalization.CultureInfo.CurrentCulture)
                    If fixedText <> Text Then
                        Dim caret As Integer = SelectionStart
                        Dim oldPoint As Integer = If(Text.Contains(Separator), Text.IndexOf(Separator), Text.Length)
                        Dim newPoint As Integer = fixedText.IndexOf(Separator)
                        Text = fixedText
                        SelectionStart = If(caret <= oldPoint, Math.Max(0, caret + newPoint - oldPoint), Math.Min(newPoint + caret - oldPoint, fixedText.Length))
                        Return
                    End If
                End If
                MyBase.OnTextChanged(e)
            End Sub
        End Class

        ''' <summary>
        ''' The editor of the cell being edited. Set while an edit starts (BeforeEdit/StartEdit), the control
        ''' given is used for that edit only; after it the built-in editors are used again.
        ''' </summary>
        Public Property Editor As Control
            Get
                Return If(mEditor, mAssignedEditor)
            End Get
            Set(value As Control)
                mAssignedEditor = value
            End Set
        End Property

        Public Function StartEditing() As Boolean
            Return StartEditing(mRow, mCol)
        End Function
        Public Function StartEditing(row As Integer, col As Integer) As Boolean
            Return StartEditing(row, col, ChrW(0))
        End Function
        ''' <summary>
        ''' Opens the editor over a cell: BeforeEdit and StartEdit may cancel or hand in an editor, the editor
        ''' gets the cell's value (or the typed key), SetupEditor may adjust it, and it takes the focus.
        ''' </summary>
        Public Function StartEditing(row As Integer, col As Integer, key As Char) As Boolean
            If row < mRows.Fixed OrElse row >= mRows.Count OrElse col < 0 OrElse col >= mCols.Count Then Return False
            If Not AllowEditing OrElse Not mCols(col).AllowEditing Then Return False
            If mEditor IsNot Nothing Then
                If Not FinishEditing(False) Then Return False
            End If
            If row <> mRow OrElse col <> mCol Then
                [Select](row, col, True)
                If row <> mRow OrElse col <> mCol Then Return False
            End If
            Dim be As New RowColEventArgs(row, col)
            RaiseEvent BeforeEdit(Me, be)
            If be.Cancel Then mAssignedEditor = Nothing : Return False
            Dim se As New RowColEventArgs(row, col)
            RaiseEvent StartEdit(Me, se)
            If se.Cancel Then mAssignedEditor = Nothing : Return False

            Dim ed As Control = If(mAssignedEditor, mCols(col).Editor)
            Dim value As Object = GetData(row, col)
            If ed Is Nothing Then ed = BuiltInEditor(col)
            mEditor = ed
            mEditRow = row : mEditCol = col
            ShowCell(row, col)
            If ed.Parent IsNot Me Then Controls.Add(ed)
            ed.Bounds = GetCellRect(row, col)
            Dim style As CellStyle = ComposeStyle(row, col)

            Dim init As MethodInfo = ed.GetType.GetMethod("C1EditorInitialize")
            If init IsNot Nothing Then
                Dim attrs As New Hashtable From {
                    {"Font", style.Font}, {"BackColor", style.BackColor}, {"ForeColor", style.ForeColor},
                    {"Format", mCols(col).Format}, {"EditMask", ""}, {"ComboList", mCols(col).ComboList}, {"TextAlign", style.TextAlign}}
                init.Invoke(ed, New Object() {value, attrs})
            ElseIf TypeOf ed Is TextBox OrElse TypeOf ed Is ComboBox Then
                ed.Font = style.Font
                ed.Text = EditText(value, mCols(col).Format)
            Else
                Dim p As PropertyInfo = ed.GetType.GetProperty("Value")
                If p IsNot Nothing AndAlso p.CanWrite Then
                    Try
                        p.SetValue(ed, If(IsDBNull(value), Nothing, value))
                    Catch ex As Exception
                        ed.Text = EditText(value, mCols(col).Format)
                    End Try
                Else
                    ed.Text = EditText(value, mCols(col).Format)
                End If
            End If
            If key <> ChrW(0) AndAlso TypeOf ed Is TextBoxBase Then
                ed.Text = key
                DirectCast(ed, TextBoxBase).SelectionStart = 1
            ElseIf key <> ChrW(0) AndAlso TypeOf ed Is ComboBox AndAlso DirectCast(ed, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then
                ed.Text = key
                DirectCast(ed, ComboBox).SelectionStart = 1
            ElseIf TypeOf ed Is TextBoxBase Then
                DirectCast(ed, TextBoxBase).SelectAll()
            End If
            HookEditor(ed, True)
            RaiseEvent SetupEditor(Me, New RowColEventArgs(row, col))
            If mEditor Is ed Then
                ed.Visible = True
                ed.BringToFront()
                ' A text box given the focus selects its whole text; the caret set above is kept.
                Dim tb As TextBoxBase = TryCast(ed, TextBoxBase)
                Dim selStart As Integer = If(tb Is Nothing, 0, tb.SelectionStart), selLength As Integer = If(tb Is Nothing, 0, tb.SelectionLength)
                ed.Focus()
                tb?.Select(selStart, selLength)
            End If
            Return mEditor IsNot Nothing
        End Function

        ''' <summary>The text an editor starts with: the value plain (numbers unformatted so they read back).</summary>
        Private Shared Function EditText(value As Object, fmt As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is Date Then Return FormatValue(value, fmt)
            Return value.ToString
        End Function

        Private Function BuiltInEditor(col As Integer) As Control
            Dim list As String = mCols(col).ComboList
            If list.Length > 0 AndAlso list <> "..." Then
                If mComboEditor Is Nothing Then mComboEditor = New ComboBox With {.Visible = False}
                mComboEditor.Items.Clear()
                mComboEditor.DropDownStyle = If(list.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                mComboEditor.MaxLength = 0
                For Each item As String In list.Split("|"c)
                    If item.Length > 0 Then mComboEditor.Items.Add(item)
                Next
                Return mComboEditor
            End If
            Dim dt As Type = mCols(col).DataType
            If dt IsNot Nothing AndAlso Type.GetTypeCode(dt) >= TypeCode.Single AndAlso Type.GetTypeCode(dt) <= TypeCode.Decimal Then
                If mNumericEditor Is Nothing Then mNumericEditor = New NumericTextBox With {.Visible = False, .BorderStyle = Windows.Forms.BorderStyle.None}
                Return mNumericEditor
            End If
            If mTextEditor Is Nothing Then mTextEditor = New TextBox With {.Visible = False, .BorderStyle = Windows.Forms.BorderStyle.None}
            mTextEditor.MaxLength = 32767
            Return mTextEditor
        End Function

        Private Sub HookEditor(ed As Control, hook As Boolean)
            If hook Then
                AddHandler ed.Leave, AddressOf Editor_Leave
            Else
                RemoveHandler ed.Leave, AddressOf Editor_Leave
            End If
            HookKeys(ed, hook)
        End Sub
        Private Sub HookKeys(c As Control, hook As Boolean)
            If hook Then
                AddHandler c.KeyDown, AddressOf Editor_KeyDown
                AddHandler c.PreviewKeyDown, AddressOf Editor_PreviewKeyDown
            Else
                RemoveHandler c.KeyDown, AddressOf Editor_KeyDown
                RemoveHandler c.PreviewKeyDown, AddressOf Editor_PreviewKeyDown
            End If
            For Each child As Control In c.Controls
                HookKeys(child, hook)
            Next
        End Sub

        Private Sub Editor_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
            If e.KeyCode = Keys.Tab AndAlso KeyActionTab <> KeyActionEnum.None Then e.IsInputKey = True
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then e.IsInputKey = True
        End Sub

        ''' <summary>Keys in the editor: KeyDownEdit first; then Enter/Tab commit and move, Escape cancels, Up/Down leave a text box.</summary>
        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If mEditor Is Nothing OrElse mFinishing Then Return
            Dim ke As New KeyEditEventArgs(mEditRow, mEditCol, e.KeyData)
            RaiseEvent KeyDownEdit(Me, ke)
            If ke.Handled Then e.Handled = True : Return
            If mEditor Is Nothing Then Return
            Select Case e.KeyCode
                Case Keys.Escape
                    e.Handled = True
                    FinishEditing(True)
                Case Keys.Enter
                    e.Handled = True
                    If FinishEditing(False) Then DoKeyAction(KeyActionEnter, e.Shift)
                Case Keys.Tab
                    If KeyActionTab <> KeyActionEnum.None Then
                        e.Handled = True
                        If FinishEditing(False) Then DoKeyAction(KeyActionTab, e.Shift)
                    End If
                Case Keys.Up, Keys.Down
                    If TypeOf mEditor Is TextBox AndAlso Not DirectCast(mEditor, TextBox).Multiline Then
                        e.Handled = True
                        If FinishEditing(False) Then [Select](NextVisibleRow(mRow, If(e.KeyCode = Keys.Up, -1, 1)), mCol, True)
                    End If
            End Select
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If mEditor Is sender AndAlso Not mFinishing Then FinishEditing(False)
        End Sub

        ''' <summary>The value the editor holds: C1EditorGetValue, a Value property, or its text.</summary>
        Private Function EditorValue(ed As Control) As Object
            Dim getter As MethodInfo = ed.GetType.GetMethod("C1EditorGetValue", Type.EmptyTypes)
            If getter IsNot Nothing Then Return getter.Invoke(ed, Nothing)
            If TypeOf ed Is TextBoxBase OrElse TypeOf ed Is ComboBox Then Return ed.Text
            Dim p As PropertyInfo = ed.GetType.GetProperty("Value")
            If p IsNot Nothing AndAlso p.CanRead Then Return p.GetValue(ed)
            Return ed.Text
        End Function

        ''' <summary>
        ''' Closes the editor. Unless cancelled: ValidateEdit may refuse (the editor stays, False), then the
        ''' value is stored (a value the column cannot take also keeps the editor open) and AfterEdit follows.
        ''' </summary>
        Public Function FinishEditing() As Boolean
            Return FinishEditing(False)
        End Function
        Public Function FinishEditing(cancel As Boolean) As Boolean
            If mEditor Is Nothing Then Return True
            If mFinishing Then Return True
            mFinishing = True
            Dim ed As Control = mEditor
            Dim r As Integer = mEditRow, c As Integer = mEditCol
            Try
                If Not cancel Then
                    Dim ve As New ValidateEditEventArgs(r, c)
                    RaiseEvent ValidateEdit(Me, ve)
                    If ve.Cancel Then
                        If ed.Visible Then ed.Focus()
                        Return False
                    End If
                    If Not SetData(r, c, EditorValue(ed)) Then
                        If ed.Visible Then ed.Focus()
                        Return False
                    End If
                    If mRows(r).mIsNew Then CommitNewRow(mRows(r))
                End If
                Dim hadFocus As Boolean = ed.ContainsFocus
                HookEditor(ed, False)
                mEditor = Nothing
                mAssignedEditor = Nothing
                mEditRow = -1 : mEditCol = -1
                ed.Visible = False
                If ed IsNot mTextEditor AndAlso ed IsNot mComboEditor AndAlso ed IsNot mNumericEditor Then Controls.Remove(ed)
                If hadFocus Then Focus()
                RaiseEvent LeaveEdit(Me, New RowColEventArgs(r, c))
                If Not cancel Then RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Invalidate()
                Return True
            Finally
                mFinishing = False
            End Try
        End Function

    End Class

End Namespace
