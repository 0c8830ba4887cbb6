Imports C1.Win.C1Input

''' <summary>
''' Wraps one C1NumericEdit in a fixed-height user control and passes its value, text, data type and
''' formats through, re-raising its focus, text and validation events with the wrapper as sender.
''' DataLength and DecimalPlaces rebuild the format in SetCustomFormat, which adds a bracketed
''' negative section only if a CustomFormat containing a semicolon was set earlier, so that must
''' come first. Every text change clamps the value to Maximum and Minimum and, unless negatives are
''' enabled, to zero. ReadOnly and ParentBackColor together pick the background tint and the border
''' colour drawn in Paint.
''' </summary>
<System.ComponentModel.DefaultBindingProperty("DataBinding")>
Public Class ucTJNumeric
    Dim mblnReadOnly As Boolean = False
    ''' <summary>
    ''' Set only by a CustomFormat containing a semicolon and never cleared afterwards; while False,
    ''' TextChanged forces negative values to zero.
    ''' </summary>
    Dim mblnNegative As Boolean = False
    ''' <summary>
    ''' Base colour for the read-only tint and the read-only border; defaults to Control.
    ''' </summary>
    Dim mParentBackColor As System.Drawing.Color = System.Drawing.SystemColors.Control

    Public Event GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim mintDataLength As Integer
    Dim mintDecimalPlaces As Integer
    Dim mdblMaximum As Double
    Dim mdblMinimum As Double
#Region "Appearance"
    ''' <summary>
    ''' These auto-properties are hidden from the designer and shadow the base members by name; they
    ''' only hold a value.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Overloads Property AutoSize As Boolean
    <System.ComponentModel.Browsable(False)> Public Overloads Property AutoSizeMode As Windows.Forms.AutoSizeMode
    <System.ComponentModel.Browsable(False)> Public Overloads Property BackColor As Drawing.Color
    <System.ComponentModel.Browsable(False)> Public Overloads Property BorderStyle As Windows.Forms.BorderStyle

    Public Property [ReadOnly]() As Boolean
        Get
            Return mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnReadOnly = Value
            If Not mblnReadOnly Then
                Me.c1Numeric.BackColor = System.Drawing.SystemColors.Window
            Else
                Me.c1Numeric.BackColor = modAppPublic.ReadOnlyBackColour(ParentBackColor)
            End If
            Me.BackColor = Me.c1Numeric.BackColor
            Me.c1Numeric.ReadOnly = Value
            Me.Invalidate()
            ' Re-applies the fixed height and editor width, then DoEvents lets the new colour
            ' paint at once.
            Me_Resize(Me, Nothing)
            System.Windows.Forms.Application.DoEvents()
        End Set
    End Property
    Public Property ParentBackColor As System.Drawing.Color
        Get
            Return mParentBackColor
        End Get
        Set(value As System.Drawing.Color)
            mParentBackColor = value
            ' In editable mode the editor keeps the Window colour, so only the read-only tint
            ' needs refreshing.
            If mblnReadOnly Then
                c1Numeric.BackColor = modAppPublic.ReadOnlyBackColour(ParentBackColor)
            End If
        End Set
    End Property

#End Region
#Region "Inputs"
    Public Property CustomFormat() As String
        Get
            Return c1Numeric.DisplayFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            ' A semicolon means the format has a negative section, so negatives stay allowed from
            ' here on.
            If Value.Contains(";") Then
                mblnNegative = True
            End If
            c1Numeric.DisplayFormat.CustomFormat = Value
            c1Numeric.EditFormat.CustomFormat = Value
        End Set
    End Property
    Public Property DataType() As System.Type
        Get
            Return c1Numeric.DataType
        End Get
        Set(ByVal Value As System.Type)
            c1Numeric.DataType = Value
        End Set
    End Property
    Public Property Value() As Object
        Get
            Return c1Numeric.Value
        End Get
        Set(ByVal Value As Object)
            c1Numeric.Value = Value
        End Set
    End Property
    Public Property MaxLength() As Object
        Get
            Return c1Numeric.MaxLength
        End Get
        Set(ByVal Value As Object)
            Dim intMaxLength As Integer
            ' Input that is not a non-negative integer is ignored; for example "12" sets 12, while
            ' "-1" or "abc" keep the old limit.
            If Integer.TryParse(Convert.ToString(Value), intMaxLength) AndAlso intMaxLength >= 0 Then
                c1Numeric.MaxLength = intMaxLength
            End If
        End Set
    End Property
    Public Property DataLength() As Integer
        Get
            Return mintDataLength
        End Get
        Set(ByVal Value As Integer)
            mintDataLength = Value
            SetCustomFormat()
        End Set
    End Property
    Public Property DecimalPlaces() As Integer
        Get
            Return mintDecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            ' Capped at DataLength, so set DataLength first; with DataLength 0, setting 2 stores
            ' 0.
            If Value > Me.DataLength Then
                mintDecimalPlaces = Me.DataLength
            Else
                mintDecimalPlaces = Value
            End If
            SetCustomFormat()
        End Set
    End Property
    ''' <summary>
    ''' A Maximum or Minimum of exactly zero means no limit, because TextChanged skips zero bounds.
    ''' </summary>
    Public Property Maximum() As Double
        Get
            Return mdblMaximum
        End Get
        Set(ByVal Value As Double)
            mdblMaximum = Value
        End Set
    End Property
    Public Property Minimum() As Double
        Get
            Return mdblMinimum
        End Get
        Set(ByVal Value As Double)
            mdblMinimum = Value
        End Set
    End Property
#End Region
#Region "Binding"
    <System.ComponentModel.Browsable(False)> Public Overloads Property DataBinding As Object
        Get
            Return c1Numeric.Value
        End Get
        Set(value As Object)
            c1Numeric.Value = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property ValueIsDbNull As Boolean
        Get
            Return c1Numeric.ValueIsDbNull
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> Public Overrides Property Text As String
        Get
            Return c1Numeric.Text
        End Get
        Set(value As String)
            c1Numeric.Text = value
        End Set
    End Property
#End Region
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Height is pinned at 22 whatever the caller sets; the editor sits at 2,2 and is 4 pixels
        ' narrower, leaving room for the border drawn in Paint.
        If Me.Height <> 22 Then Me.Height = 22
        c1Numeric.Width = Me.Size.Width - 4
    End Sub

    Private Sub c1Numeric_GotFocus(sender As Object, e As System.EventArgs) Handles c1Numeric.GotFocus
        RaiseEvent GotFocus(Me, e)
    End Sub
    Private Sub c1Numeric_LostFocus(sender As Object, e As System.EventArgs) Handles c1Numeric.LostFocus
        RaiseEvent LostFocus(Me, e)
    End Sub
    Private Sub c1Numeric_TextChanged(sender As Object, e As System.EventArgs) Handles c1Numeric.TextChanged
        With c1Numeric
            ' With Maximum 100, typing 150 sets Value to 100. The negative check runs last, so
            ' with Minimum -5 and negatives off, -3 becomes 0.
            If mdblMaximum <> 0 Then
                If CNullDbl(.Text) > mdblMaximum Then .Value = mdblMaximum
            End If
            If mdblMinimum <> 0 Then
                If CNullDbl(.Text) < mdblMinimum Then .Value = mdblMinimum
            End If
            If Not mblnNegative Then
                If CNullDbl(.Text) < 0 Then .Value = 0
            End If
        End With
        RaiseEvent TextChanged(Me, e)
    End Sub
    Private Sub c1Numeric_Validated(sender As Object, e As System.EventArgs) Handles c1Numeric.Validated
        RaiseEvent Validated(Me, e)
    End Sub

    Private Sub c1Numeric_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles c1Numeric.KeyDown
        ' Delete clears to DBNull rather than zero unless the editor is read-only; sender is used
        ' late-bound.
        If e.KeyCode = Windows.Forms.Keys.Delete And Not sender.ReadOnly Then
            sender.Value = System.DBNull.Value
        End If
    End Sub


    Private Sub SetCustomFormat()
        Dim strFormat As String = ""
        ' With DataLength 5 and DecimalPlaces 2 this builds "###.00", and Replace turns it into
        ' "##0.00" so values below one keep a leading zero; with negatives it becomes
        ' "##0.00;(##0.00)". With both at 2 the format is ".00".
        If mintDataLength > 0 And mintDecimalPlaces > 0 And mintDataLength >= mintDecimalPlaces Then
            strFormat = StrDup(mintDataLength - mintDecimalPlaces, "#") & "." & StrDup(mintDecimalPlaces, "0")
            strFormat = strFormat.Replace("#.", "0.")
            If mblnNegative Then
                strFormat = strFormat & ";(" & strFormat & ")"
            End If
            Me.CustomFormat = strFormat
        ElseIf mintDataLength > 0 Then
            strFormat = StrDup(mintDataLength - 1, "#") & "0"
            If mblnNegative Then
                strFormat = strFormat & ";(" & strFormat & ")"
            End If
            Me.CustomFormat = strFormat
        End If
    End Sub

    Private Sub ucTJNumeric_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim Pen As System.Drawing.Pen
        ' Read-only borders blend the parent colour with black, while editable ones use
        ' ControlDark; the rectangle is one pixel smaller so its right and bottom edges stay
        ' inside the control.
        If mblnReadOnly Then
            Pen = New Drawing.Pen(modAppPublic.BlendColours(ParentBackColor, 90, Drawing.Color.Black))
        Else
            Pen = New Drawing.Pen(System.Drawing.SystemColors.ControlDark)
        End If
        e.Graphics.DrawRectangle(Pen, 0, 0, Me.Width - 1, Me.Height - 1)
        Pen.Dispose()
    End Sub
End Class
