' Stand-in for the maker's UI library TJUI1: ucTJContlsFormHeader, the strip at the top of a screen
' that shows a caption on the left (the function) and one on the right (the company), with an
' optional help button that raises HelpClicked. Written from its callers, not the maker's code.

Namespace TJUI1

    Public Class ucTJContlsFormHeader
        Inherits System.Windows.Forms.UserControl

        Public Event HelpClicked(ByVal sender As Object, ByVal e As EventArgs)

        Private mCaptionLeft As String = ""
        Private mCaptionRight As String = ""
        Private mHelpButton As Boolean = False
        Private WithEvents ucHelp As New ucTJHelpButton

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            TabStop = False
            Size = New Size(400, 29)
            ucHelp.Dock = DockStyle.Right
            ucHelp.Width = 29
            ucHelp.Visible = False
            Controls.Add(ucHelp)
        End Sub

        Public Property CaptionLeft() As String
            Get
                Return mCaptionLeft
            End Get
            Set(ByVal value As String)
                mCaptionLeft = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property CaptionRight() As String
            Get
                Return mCaptionRight
            End Get
            Set(ByVal value As String)
                mCaptionRight = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property HelpButton() As Boolean
            Get
                Return mHelpButton
            End Get
            Set(ByVal value As Boolean)
                mHelpButton = value
                ucHelp.Visible = value
                Invalidate()
            End Set
        End Property

        Public Property HelpToolTip() As String
            Get
                Return ucHelp.HelpToolTip
            End Get
            Set(ByVal value As String)
                ucHelp.HelpToolTip = value
            End Set
        End Property

        Private Sub ucHelp_HelpClicked(ByVal sender As Object, ByVal e As EventArgs) Handles ucHelp.HelpClicked
            RaiseEvent HelpClicked(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The help button's width is kept clear on the right whether or not it shows.
            Dim area As New Rectangle(6, 0, Math.Max(0, Width - ucHelp.Width - 12), Height)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine
            Dim rightWidth As Integer = TextRenderer.MeasureText(e.Graphics, mCaptionRight, Font).Width
            TextRenderer.DrawText(e.Graphics, mCaptionRight, Font, area, ForeColor, flags Or TextFormatFlags.Right)
            Dim leftArea As New Rectangle(area.X, 0, Math.Max(0, area.Width - rightWidth - 6), Height)
            TextRenderer.DrawText(e.Graphics, mCaptionLeft, Font, leftArea, ForeColor, flags Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

    End Class

End Namespace
