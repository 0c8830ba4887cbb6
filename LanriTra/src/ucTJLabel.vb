Imports System.Windows.Forms

''' <summary>
''' ucTJLabel - user control replacement for the ZENVIVIA Data1 control
'''
''' This control replicates the functionality of the ZENVIVIA Data1 control, but
''' by enclosing within a UserControl we are able to
''' implement easily the ZENVIVIA office style where the Control fills available space
''' 
'''
'**************************************************************
'*** **** ****
'*** The Outer UserControl has to be large enough to accomodate the TextBox
'*** This is the one place in the control bound by ZENVIVIA Office Style
'*** **** ****
'**************************************************************
'''
''' </summary>
''' <remarks></remarks>
Public Class ucTJLabel

    ''' <summary>
    ''' Text and Literal both write txtLabel and the hidden lblAutoSize. The label sizes itself to
    ''' the text, and Me_Resize reads its width. Reads return txtLabel.Text only.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            Return txtLabel.Text
        End Get
        Set(ByVal value As String)
            txtLabel.Text = value
            lblAutoSize.Text = value
            If AutoSize Then
                Me_Resize(txtLabel, Nothing)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Literal behaves identically to Text.
    ''' </summary>
    Public Property Literal() As String
        Get
            Return txtLabel.Text
        End Get
        Set(ByVal value As String)
            txtLabel.Text = value
            lblAutoSize.Text = value
            If AutoSize Then
                Me_Resize(txtLabel, Nothing)
            End If
        End Set
    End Property
    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return Me.txtLabel.TextAlign
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            Me.txtLabel.TextAlign = Value
        End Set
    End Property


    Public Property FontSize() As Single
        Get
            Return Me.txtLabel.Font.Size
        End Get
        Set(ByVal Value As Single)
            ' The new font keeps the family and the style. lblAutoSize is given the same font, so the
            ' auto-size width is measured in the font this setter applies.
            Me.txtLabel.Font = New System.Drawing.Font(txtLabel.Font.FontFamily, Value, txtLabel.Font.Style)
            lblAutoSize.Font = txtLabel.Font
            If AutoSize Then
                Me_Resize(txtLabel, Nothing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This colour belongs to txtLabel only; it is not stored separately.
    ''' </summary>
    Public Property ParentBackColor() As Color
        Get
            Return Me.txtLabel.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.txtLabel.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' resize & reposition the composite user control objects within 
    ''' respective UserControl Boundaries
    ''' 
    ''' User Control Height, Top, Bottom and right hand edges are same 
    ''' as the enclosed control
    '''
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Me_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' the Boundary of this user control is the same as the single component underneath
        Me.Height = txtLabel.Height
        ' With AutoSize on, the width is the measured label width plus 3. For example, a 57-pixel
        ' label gives a 60-pixel control. txtLabel is 1000 wide, so the control's width clips it.
        ' With AutoSize off, the width is assigned to itself and stays unchanged.
        If AutoSize Then
            Me.Width = lblAutoSize.Width + 3
        Else
            Me.Width = Me.Size.Width
        End If
    End Sub

    ''' <summary>
    ''' The size the layout gives an AutoSize label: the same as Me_Resize sets, so the two agree
    ''' instead of sizing it in turn to txtLabel and to its text.
    ''' </summary>
    Public Overrides Function GetPreferredSize(ByVal proposedSize As System.Drawing.Size) As System.Drawing.Size
        If AutoSize Then Return New System.Drawing.Size(lblAutoSize.Width + 3, txtLabel.Height)
        Return MyBase.GetPreferredSize(proposedSize)
    End Function

End Class
