' Stand-in for ComponentOne C1.Win.C1Input (C1TextBox, C1DateEdit, C1NumericEdit): cannot be had here.
' Text boxes built on the framework's TextBox that hold a typed Value (or DBNull), show it in the
' display format, edit it in the edit format and parse the typed text back into Value when the box is
' left or UpdateValueWithCurrentText is called. C1DateEdit drops down a MonthCalendar. Only the
' members the code calls; look settings are kept but not drawn.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    ''' <summary>Numbered as the forms' Designer files store them: 4 on amount boxes, 18 on date-only boxes.</summary>
    Public Enum FormatTypeEnum
        DefaultFormat = 0
        UseEvent = 1
        CustomFormat = 2
        GeneralNumber = 3
        Currency = 4
        FixedPoint = 5
        StandardNumber = 6
        Percent = 7
        Scientific = 8
        YesNo = 9
        TrueFalse = 10
        OnOff = 11
        [Integer] = 12
        Hexadecimal = 13
        GeneralDate = 15
        LongDate = 16
        MediumDate = 17
        ShortDate = 18
        LongTime = 19
        MediumTime = 20
        ShortTime = 21
    End Enum

    <Flags>
    Public Enum FormatInfoInheritFlags
        None = 0
        CustomFormat = 1
        FormatType = 2
        NullText = 4
        EmptyAsNull = 8
        TrimStart = 16
        TrimEnd = 32
        CalendarType = 64
        DateAutoFormat = 128
        ShortDateFormat = 256
        All = 511
    End Enum

    <Flags>
    Public Enum DropDownControlButtonFlags
        None = 0
        UpDown = 1
        DropDown = 2
        Modal = 4
    End Enum

    Public Enum DropDownFormAlignmentEnum
        [Default] = 0
        Left = 1
        Right = 2
    End Enum

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2007Silver = 3
        Office2007Black = 4
        Office2010Blue = 5
        Office2010Silver = 6
        Office2010Black = 7
    End Enum

    ''' <summary>How a C1TextBox shows or edits its value; inherits the control's own settings by default.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class FormatInfo
        Public Property CustomFormat As String = ""
        Public Property EmptyAsNull As Boolean
        Public Property FormatType As FormatTypeEnum = FormatTypeEnum.DefaultFormat
        Public Property Inherit As FormatInfoInheritFlags = FormatInfoInheritFlags.All
        Public Property TrimStart As Boolean
        Public Property TrimEnd As Boolean
    End Class

    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        Private mValue As Object = DBNull.Value
        Private mDataType As Type = GetType(String)
        Private mFormatting As Boolean

        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public Property FormatType As FormatTypeEnum = FormatTypeEnum.DefaultFormat
        Public Property CustomFormat As String = ""
        Public Property EmptyAsNull As Boolean
        Public Property VisualStyle As VisualStyle

        Public Event ValueChanged(sender As Object, e As EventArgs)

        Public Property DataType As Type
            Get
                Return mDataType
            End Get
            Set(value As Type)
                mDataType = If(value, GetType(String))
                If Not IsNull(mValue) Then mValue = Coerce(mValue)
                ShowValue()
            End Set
        End Property

        ''' <summary>The typed value (of DataType), or DBNull when empty.</summary>
        <Bindable(True)>
        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(value As Object)
                Dim newValue As Object = If(IsNull(value), DBNull.Value, Coerce(value))
                Dim changed As Boolean = Not Object.Equals(newValue, mValue)
                mValue = newValue
                ShowValue()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property ValueIsDbNull As Boolean
            Get
                Return IsNull(mValue)
            End Get
            Set(value As Boolean)
                If value Then
                    Me.Value = DBNull.Value
                ElseIf IsNull(mValue) Then
                    Me.Value = DefaultValue()
                End If
            End Set
        End Property

        Protected Overridable Function DefaultValue() As Object
            If mDataType Is GetType(String) Then Return ""
            If mDataType Is GetType(Date) Then Return Today
            Return Activator.CreateInstance(mDataType)
        End Function

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Private Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        Private Function Coerce(v As Object) As Object
            If mDataType.IsInstanceOfType(v) Then Return v
            If TypeOf v Is String Then Return ParseText(CStr(v))
            Return Convert.ChangeType(v, mDataType, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Parses text into DataType; an empty text gives DBNull (or "" for strings).</summary>
        Protected Overridable Function ParseText(text As String) As Object
            If mDataType Is GetType(String) Then
                If text.Length = 0 AndAlso (EmptyAsNull OrElse EditFormat.EmptyAsNull) Then Return DBNull.Value
                Return text
            End If
            If text.Trim.Length = 0 Then Return DBNull.Value
            If mDataType Is GetType(Date) Then
                Dim fmt As String = FormatString(EditFormat)
                Dim d As Date
                If fmt.Length > 1 AndAlso Date.TryParseExact(text.Trim, fmt, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
                Return Date.Parse(text, CultureInfo.CurrentCulture)
            End If
            If mDataType Is GetType(Boolean) Then Return Boolean.Parse(text.Trim)
            Dim n As Decimal = Decimal.Parse(text.Trim, NumberStyles.Any, CultureInfo.CurrentCulture)
            Return Convert.ChangeType(n, mDataType, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>The .NET format string a FormatInfo stands for, falling back to the control's own settings.</summary>
        Protected Function FormatString(fi As FormatInfo) As String
            Dim ft As FormatTypeEnum = fi.FormatType
            Dim custom As String = fi.CustomFormat
            If ft = FormatTypeEnum.DefaultFormat AndAlso (fi.Inherit And FormatInfoInheritFlags.FormatType) <> 0 Then
                ft = FormatType
                custom = CustomFormat
            End If
            Select Case ft
                Case FormatTypeEnum.CustomFormat : Return If(custom, "")
                Case FormatTypeEnum.ShortDate : Return "d"
                Case FormatTypeEnum.LongDate : Return "D"
                Case FormatTypeEnum.MediumDate : Return "dd-MMM-yy"
                Case FormatTypeEnum.GeneralDate : Return "G"
                Case FormatTypeEnum.ShortTime : Return "t"
                Case FormatTypeEnum.LongTime : Return "T"
                Case FormatTypeEnum.MediumTime : Return "hh:mm tt"
                Case FormatTypeEnum.Currency : Return "C"
                Case FormatTypeEnum.FixedPoint : Return "F2"
                Case FormatTypeEnum.StandardNumber : Return "N2"
                Case FormatTypeEnum.Percent : Return "P"
                Case FormatTypeEnum.Scientific : Return "E"
                Case FormatTypeEnum.Integer : Return "0"
                Case FormatTypeEnum.Hexadecimal : Return "X"
                Case Else
                    If mDataType Is GetType(Date) Then Return "d"
                    Return ""
            End Select
        End Function

        Protected Function FormatValue(fi As FormatInfo) As String
            If IsNull(mValue) Then Return ""
            Dim fmt As String = FormatString(fi)
            Dim f As IFormattable = TryCast(mValue, IFormattable)
            If f IsNot Nothing AndAlso fmt.Length > 0 Then Return f.ToString(fmt, CultureInfo.CurrentCulture)
            Return Convert.ToString(mValue, CultureInfo.CurrentCulture)
        End Function

        Private Sub ShowValue()
            mFormatting = True
            Try
                MyBase.Text = FormatValue(If(Focused, EditFormat, DisplayFormat))
            Finally
                mFormatting = False
            End Try
        End Sub

        ''' <summary>Parses the current text into Value; text that does not parse is replaced by the old value.</summary>
        Public Sub UpdateValueWithCurrentText()
            Dim parsed As Object
            Try
                parsed = ParseText(MyBase.Text)
            Catch ex As FormatException
                ShowValue()
                Return
            Catch ex As OverflowException
                ShowValue()
                Return
            End Try
            Value = parsed
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            UpdateValueWithCurrentText()
            MyBase.OnValidating(e)
        End Sub

        ''' <summary>Takes the typed text and shows the value again: Leave comes before Validating, and inside
        ''' a user control (ucTJNumeric) Mono raises Validating for that control, not for this box.</summary>
        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            UpdateValueWithCurrentText()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowValue()
        End Sub
    End Class

    ''' <summary>A C1TextBox with an optional drop-down button at its right.</summary>
    Public Class C1DropDownControl
        Inherits C1TextBox

        Private ReadOnly mButton As New Button
        Private mVisibleButtons As DropDownControlButtonFlags = DropDownControlButtonFlags.DropDown

        Public Property DropDownFormAlign As DropDownFormAlignmentEnum

        Public Sub New()
            mButton.Text = "▾"
            mButton.Width = 18
            mButton.FlatStyle = FlatStyle.Flat
            mButton.FlatAppearance.BorderSize = 0
            mButton.Cursor = Cursors.Default
            mButton.TabStop = False
            AddHandler mButton.Click, Sub() OpenDropDown()
            Controls.Add(mButton)
        End Sub

        Public Property VisibleButtons As DropDownControlButtonFlags
            Get
                Return mVisibleButtons
            End Get
            Set(value As DropDownControlButtonFlags)
                mVisibleButtons = value
                ' Only the DropDown flag is honoured here, so setting UpDown or Modal shows no
                ' button in this stub, whereas in ComponentOne the UpDown flag adds spin buttons
                ' to the box.
                mButton.Visible = (value And DropDownControlButtonFlags.DropDown) <> 0
            End Set
        End Property

        Public Overridable Sub OpenDropDown()
        End Sub

        ''' <summary>Keeps the button at the right edge, over the text area.</summary>
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            mButton.Bounds = New Rectangle(Math.Max(0, ClientSize.Width - 18), 0, 18, ClientSize.Height)
            mButton.BringToFront()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.Alt AndAlso e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.F4 Then
                OpenDropDown()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>The calendar a C1DateEdit drops down.</summary>
    Public Class DateEditMonthCalendar
        Inherits MonthCalendar

        Public Property DayNameLength As Integer
        ''' <summary>
        ''' ShowClearButton, ShowTodayButton and DayNameLength are stored but never read in this
        ''' stub, so the framework's MonthCalendar shows no Clear or Today button, unlike the
        ''' ComponentOne calendar, which shows them when these are true.
        ''' </summary>
        Public Property ShowClearButton As Boolean = True
        Public Property ShowTodayButton As Boolean = True
        Public Property VisualStyle As VisualStyle

        Public Shadows Property FirstDayOfWeek As Day
            Get
                Return MyBase.FirstDayOfWeek
            End Get
            Set(value As Day)
                MyBase.FirstDayOfWeek = value
            End Set
        End Property
    End Class

    Public Class C1DateEdit
        Inherits C1DropDownControl

        Public ReadOnly Property Calendar As New DateEditMonthCalendar

        Public Sub New()
            DataType = GetType(Date)
            Calendar.MaxSelectionCount = 1
            AddHandler Calendar.DateSelected, AddressOf Calendar_DateSelected
        End Sub

        Private mHost As ToolStripDropDown

        ''' <summary>Drops the calendar down under the box; picking a day sets Value.</summary>
        Public Overrides Sub OpenDropDown()
            If [ReadOnly] OrElse Not Enabled Then Return
            If Not ValueIsDbNull Then Calendar.SetDate(CDate(Value))
            If mHost Is Nothing Then
                mHost = New ToolStripDropDown With {.Padding = Padding.Empty}
                mHost.Items.Add(New ToolStripControlHost(Calendar) With {.Margin = Padding.Empty, .Padding = Padding.Empty})
            End If
            Dim x As Integer = If(DropDownFormAlign = DropDownFormAlignmentEnum.Right, Width - Calendar.Width, 0)
            mHost.Show(Me, New Point(x, Height))
        End Sub

        Private Sub Calendar_DateSelected(sender As Object, e As DateRangeEventArgs)
            Value = e.Start.Date
            mHost?.Close()
        End Sub
    End Class

    Public Class C1NumericEdit
        Inherits C1DropDownControl

        Public Property AcceptsEscape As Boolean = True
        ''' <summary>
        ''' InterceptArrowKeys is stored but never read, so the Up and Down keys do not step the
        ''' value in this stub as they do in ComponentOne's C1NumericEdit.
        ''' </summary>
        Public Property InterceptArrowKeys As Boolean = True

        Public Sub New()
            DataType = GetType(Decimal)
            VisibleButtons = DropDownControlButtonFlags.None
            TextAlign = HorizontalAlignment.Right
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If AcceptsEscape AndAlso e.KeyCode = Keys.Escape Then
                Value = Value
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

End Namespace
