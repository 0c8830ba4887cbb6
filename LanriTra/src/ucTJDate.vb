Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' ucTJDate - user control replacement for the C1Date2 control
'''
''' This control replicates the functionality of the C1Date2 control, but
''' by enclosing the C1Date2 control within a UserControl we are able to
''' implement easily the ZENVIVIA office style where the Control fills available space
''' 
'''
'**************************************************************
'*** **** ****
'*** The Outer UserControl has to be large enough to accomodate the C1TextBox
'*** This is the one place in the control bound by ZENVIVIA Office Style
'*** **** ****
'**************************************************************
'''
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.DefaultBindingProperty("DataBinding")> _
Public Class ucTJDate

    ''' <summary>
    ''' These events are raised only by the c1Date handlers further down, always with Me as the
    ''' sender, so subscribers see this control rather than the inner date edit.
    ''' </summary>
    Public Event GotFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' ValueChanged fires together with TextChanged on every text change of c1Date, so it is raised
    ''' for each keystroke, not only when a complete date has been entered.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Keeps the control 22 pixels high and lays out the children for the current width. With width
    ''' 130, c1Date becomes 126 wide and the button Left becomes 130 - 17 - 2 = 111. c1Date
    ''' stretches under the button, which sits in front of it because the designer adds it to
    ''' Controls first.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Const constControlHeight As Integer = 22
        ' Setting Height here raises Resize once more, but on that pass the height already
        ' matches, so the handler does not loop.
        If Me.Height <> constControlHeight Then
            Me.Height = constControlHeight
        End If
        ' set width of c1Date control to parent width less 2*2 pixel border
        c1Date.Width = Me.Size.Width - 4
        ' Enabled is driven by the ReadOnly setter, which calls this handler again. A disabled
        ' button is moved to Width + 1, just outside the visible area, so it is hidden while the
        ' control is read-only.
        If btnDropDown.Enabled Then
            btnDropDown.Left = Me.Size.Width - btnDropDown.Width - 2 ' minus border
        Else
            btnDropDown.Left = Me.Size.Width + 1
        End If
    End Sub
    'automatic properties
    ''' <summary>
    ''' AutoSize
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property AutoSize() As Boolean
        Get
            ' AutoSize, AutoSizeMode, BackColor and BorderStyle only store the value in a private
            ' field and hide the base members of the same name. They play no part in layout or
            ' painting, and Browsable(False) keeps them out of the property grid.
            Return _AutoSize
        End Get
        Set(ByVal value As Boolean)
            _AutoSize = value
        End Set
    End Property
    Private _AutoSize As Boolean

    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property AutoSizeMode() As System.Windows.Forms.AutoSizeMode
        Get
            Return _AutoSizeMode
        End Get
        Set(ByVal value As System.Windows.Forms.AutoSizeMode)
            _AutoSizeMode = value
        End Set
    End Property
    Private _AutoSizeMode As System.Windows.Forms.AutoSizeMode

    <System.ComponentModel.Browsable(False)> _
    Public Overloads Property BackColor() As System.Drawing.Color
        Get
            Return _BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Inside this class, BackColor refers to this property, so assigning it, as the
            ' ReadOnly setter does, only records the colour in _BackColor.
            _BackColor = value
        End Set
    End Property
    Private _BackColor As System.Drawing.Color

    <System.ComponentModel.Browsable(False)> _
    Public Overloads Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return _BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            _BorderStyle = value
        End Set
    End Property
    Private _BorderStyle As System.Windows.Forms.BorderStyle

    ''' <summary>
    ''' This flag selects the c1Date background, whether the drop-down button is shown, and which
    ''' border colour Paint uses.
    ''' </summary>
    Private mblnReadOnly As Boolean = False

    ''' <summary>
    ''' The setter works in this order: it colours c1Date, enables or disables the button, sets
    ''' c1Date.ReadOnly, then calls Me_Resize so the button moves at once, and finally DoEvents so
    ''' pending messages are processed before returning.
    ''' </summary>
    Public Property [ReadOnly]() As Boolean
        Get
            Return mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)

            mblnReadOnly = Value

            ' set the background of the control
            If Not mblnReadOnly Then
                ' editing
                c1Date.BackColor = SystemColors.Window
            Else
                ' In read-only mode the background is derived from ParentBackColor, so set
                ' ParentBackColor to match the surrounding surface.
                c1Date.BackColor = ReadOnlyBackColour(ParentBackColor)
            End If
            BackColor = c1Date.BackColor

            btnDropDown.BackColor = SystemColors.Control
            ' set the backColor to the standard ButtonFace colour, as it appears
            ' that setting the color to transparent enables the image (as a whole
            ' image)  to be seen in the disabled state, whereas otherwise only an
            ' outline of the image button is seen

            btnDropDown.Enabled = Not Value ' image button disabled when readonly 

            ' set the TextBox properties
            c1Date.ReadOnly = Value
            Me.Invalidate()
            ' Me_Resize ignores its arguments, so passing Nothing for the event args is harmless.
            Me_Resize(Me, Nothing)
            Application.DoEvents()

        End Set
    End Property


    ''' <summary>
    ''' The stored value is used only in read-only mode, both here and in Paint. The setter
    ''' recolours c1Date only when the control is already read-only. Otherwise the value waits until
    ''' ReadOnly becomes True.
    ''' </summary>
    Private mParentBackColor As System.Drawing.Color = SystemColors.Control
    ''' <summary>
    '''     Get/Set ParentBackColor. Setting the background colour adorns the C1Date control as required
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ParentBackColor() As Color
        Get
            Return mParentBackColor
        End Get
        Set(ByVal Value As Color)
            mParentBackColor = Value
            If mblnReadOnly Then
                c1Date.BackColor = ReadOnlyBackColour(ParentBackColor)
            End If
        End Set
    End Property

    ''' <summary>
    ''' IncludeCentury
    ''' </summary>
    ''' <remarks>
    ''' The C1Date2.CustomFormat is read from the settings file and set here
    ''' Also the custom format must be set in the DisplayFormat and EditFormat
    ''' </remarks>
    Private mblnIncludeCentury As Boolean = False
    ''' <summary>
    ''' The format returned by GetUIDateFormatstr is copied into CustomFormat, DisplayFormat and
    ''' EditFormat so that all three agree. Until this property is set, the designer leaves all of
    ''' them at "dd/MM/yy".
    ''' </summary>
    Public Property IncludeCentury() As Boolean
        Get
            Return mblnIncludeCentury
        End Get
        Set(ByVal value As Boolean)
            mblnIncludeCentury = value
            c1Date.CustomFormat = GetUIDateFormatstr(IncludeCentury)
            c1Date.DisplayFormat.CustomFormat = c1Date.CustomFormat
            c1Date.EditFormat.CustomFormat = c1Date.CustomFormat
        End Set
    End Property
    ' set the Value property to the underlying control c1Date
    Public Property Value() As Object
        Get
            ' Value and DataBinding both read and write c1Date.Value directly. DataBinding is the
            ' property named in the class's DefaultBindingProperty attribute.
            Return c1Date.Value
        End Get
        Set(ByVal Value As Object)
            c1Date.Value = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property DataBinding() As Object
        Get
            Return c1Date.Value
        End Get
        Set(ByVal value As Object)
            c1Date.Value = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ValueIsDbNull() As Boolean
        Get
            Return c1Date.ValueIsDbNull
        End Get
    End Property
    Private Sub c1Date_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1Date.GotFocus
        RaiseEvent GotFocus(Me, e)
    End Sub
    Private Sub c1Date_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1Date.LostFocus
        RaiseEvent LostFocus(Me, e)
    End Sub
    ''' <summary>
    ''' One inner TextChanged produces both outer events, TextChanged first and then ValueChanged.
    ''' </summary>
    Private Sub c1Date_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1Date.TextChanged
        RaiseEvent TextChanged(Me, e)
        RaiseEvent ValueChanged(Me, e)
    End Sub
    Private Sub c1Date_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1Date.Validated
        RaiseEvent Validated(Me, e)
    End Sub
    ''' <summary>
    ''' Delete clears the whole value to DBNull, whatever the caret position, unless c1Date is
    ''' read-only. Sender is always c1Date here, and ReadOnly and Value are resolved late-bound on
    ''' it.
    ''' </summary>
    Private Sub c1Date_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1Date.KeyDown
        ' both KeyDown and KeyPress events not raised for delete key
        ' ensure the value is cleared
        If e.KeyCode = Keys.Delete And Not sender.ReadOnly Then
            sender.Value = DBNull.Value
        End If
    End Sub
    ''' <summary>
    ''' The designer sets c1Date.VisibleButtons to None, so this button is the only way to open the
    ''' calendar with the mouse.
    ''' </summary>
    Private Sub btnDropDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDropDown.Click
        c1Date.OpenDropDown()
    End Sub
    ''' <summary>
    ''' The button image is assigned after InitializeComponent because btnDropDown exists only once
    ''' that call has run.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        btnDropDown.Image = My.Resources.Open
    End Sub

    ''' <summary>
    ''' The border is drawn to Width - 1 and Height - 1 because DrawRectangle covers one pixel more
    ''' than its size. At 130 by 22 the outline runs from (0,0) to (129,21), inside the 2-pixel
    ''' margin around c1Date.
    ''' </summary>
    Private Sub ucTJDate_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim pen As System.Drawing.Pen
        If mblnReadOnly Then
            pen = New System.Drawing.Pen(BlendColours(ParentBackColor, 90, System.Drawing.Color.Black))
        Else
            pen = New System.Drawing.Pen(System.Drawing.SystemColors.ControlDark)
        End If
        e.Graphics.DrawRectangle(pen, 0, 0, Me.Width - 1, Me.Height - 1)
        pen.Dispose()
    End Sub

End Class
