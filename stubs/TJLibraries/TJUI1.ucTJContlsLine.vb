' Stand-in for the maker's UI library TJUI1: ucTJContlsLine, the separator line the screens' Designer
' code places (LineStyle, ColourDarkLine, ColourLightLine, FlatLineSize). Written from its callers,
' not the maker's code. The Designer files name the style under many names; each name is one of
' five drawings below. A line runs along the control's longer side, centred across the shorter one.

Namespace TJUI1

    Public Class ucTJContlsLine
        Inherits System.Windows.Forms.UserControl

        Public Enum TJLineStylesEnum
            ' No line: only the background.
            NoLine = 0
            ' Etched (sunken): a dark line, then a light line below it (right of it when vertical).
            Etched = 1
            Line_Etched = Etched
            STYLE_ETCHED_HOR = Etched
            TJLineStyle_Etched = Etched
            LINE_HORIZ_WINDOWS_3DLINE = Etched
            LINE_HORIZONTAL_THREE_D = Etched
            TJ_LINESTYLE_DARK_LIGHT_HORIZONTAL = Etched
            TJ_LINESTYLE_DISABLED_DARK_LIGHT_VERTICAL = Etched
            tjHorizontalCD = Etched
            Sunken = Etched
            mclSunken = Etched
            tjlnHorizontalSunken = Etched
            tjlnVerticalSunken = Etched
            tjlsRecessed = Etched
            Shadow = Etched
            HorizontalShadow = Etched
            tjlWindows = Etched
            tjlsLine3 = Etched
            ' Raised: a light line, then a dark line.
            LineRaised = 2
            OneRaisedEdge = LineRaised
            TJConHighlightLine = LineRaised
            TJLineStylesEnum_Horizontal_HighLight = LineRaised
            Light = LineRaised
            tjUpper = LineRaised
            tjVerticalLCD = LineRaised
            ' Double: two dark lines with a gap (one line where there is no room for two).
            TJ_DOUBLE_LINE = 3
            tjDoubleLine = TJ_DOUBLE_LINE
            tjLSTopDouble = TJ_DOUBLE_LINE
            ' Flat: one dark line, FlatLineSize thick.
            Flat = 4
            Flat_Line = Flat
            FlatDark = Flat
            HorizontalFlatLine = Flat
            LineFlat = Flat
            LineStylesEnum_Flat = Flat
            lnFlat = Flat
            [Single] = Flat
            SingleFlatLine = Flat
            TJ_Flat = Flat
            TJ_SINGLE_LINE = Flat
            tjLineFlatLine = Flat
            tjLnFlat = Flat
            tjlsFlat = Flat
            tjlSolid = Flat
            tjlThick = Flat
            VerticalFlatLine = Flat
            LINE_HORIZONTAL = Flat
            LineVertical = Flat
            VerticalLine = Flat
            Vertical = Flat
            StyleLineHorizontal = Flat
            StyleLineVertical = Flat
            TJ_VERTICAL_LINE = Flat
            TJLINE_STYLE_VERTICAL_DARK = Flat
            TJLineStylesEnum_Vertical_Right = Flat
            tjlnHorizontal = Flat
            HorizontalCentred = Flat
            LineStyle_Horizontal_FlatCenter = Flat
            LineStyle_Vertical_FlatCenter = Flat
            TJ_LINE_STYLE_BEVEL_FLAT = Flat
            LS_EDGE = Flat
            TopHorz = Flat
            LeftVert = Flat
            BottomFlat = Flat
            AllFlat = Flat
            Framed = Flat
            OfficeContainer = Flat
            Grid = Flat
            Crossed = Flat
            Measure = Flat
            MeasureVert = Flat
            xpAppBottom = Flat
            xpAppVert = Flat
        End Enum

        Private mLineStyle As TJLineStylesEnum = TJLineStylesEnum.Etched
        Private mColourDarkLine As Color = SystemColors.ControlDark
        Private mColourLightLine As Color = SystemColors.ControlLightLight
        Private mFlatLineSize As Integer = 1

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            TabStop = False
            Size = New Size(150, 2)
        End Sub

        Public Property LineStyle() As TJLineStylesEnum
            Get
                Return mLineStyle
            End Get
            Set(ByVal value As TJLineStylesEnum)
                mLineStyle = value
                Invalidate()
            End Set
        End Property

        Public Property ColourDarkLine() As Color
            Get
                Return mColourDarkLine
            End Get
            Set(ByVal value As Color)
                mColourDarkLine = value
                Invalidate()
            End Set
        End Property

        Public Property ColourLightLine() As Color
            Get
                Return mColourLightLine
            End Get
            Set(ByVal value As Color)
                mColourLightLine = value
                Invalidate()
            End Set
        End Property

        Public Property FlatLineSize() As Integer
            Get
                Return mFlatLineSize
            End Get
            Set(ByVal value As Integer)
                mFlatLineSize = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim vertical As Boolean = Height > Width
            Dim across As Integer = If(vertical, Width, Height)
            Dim bands As New List(Of KeyValuePair(Of Color, Integer))   ' colour and thickness, outside in

            Select Case mLineStyle
                Case TJLineStylesEnum.NoLine
                Case TJLineStylesEnum.Etched
                    bands.Add(New KeyValuePair(Of Color, Integer)(mColourDarkLine, 1))
                    bands.Add(New KeyValuePair(Of Color, Integer)(mColourLightLine, 1))
                Case TJLineStylesEnum.LineRaised
                    bands.Add(New KeyValuePair(Of Color, Integer)(mColourLightLine, 1))
                    bands.Add(New KeyValuePair(Of Color, Integer)(mColourDarkLine, 1))
                Case TJLineStylesEnum.TJ_DOUBLE_LINE
                    bands.Add(New KeyValuePair(Of Color, Integer)(mColourDarkLine, 1))
                    If across >= 3 Then
                        bands.Add(New KeyValuePair(Of Color, Integer)(Color.Transparent, 1))
                        bands.Add(New KeyValuePair(Of Color, Integer)(mColourDarkLine, 1))
                    End If
                Case Else
                    bands.Add(New KeyValuePair(Of Color, Integer)(mColourDarkLine, Math.Min(mFlatLineSize, across)))
            End Select

            ' A one-pixel control shows the first band only.
            Dim total As Integer = 0
            For Each band As KeyValuePair(Of Color, Integer) In bands
                total += band.Value
            Next
            Dim pos As Integer = Math.Max(0, (across - total) \ 2)
            For Each band As KeyValuePair(Of Color, Integer) In bands
                If pos >= across Then Exit For
                If band.Key <> Color.Transparent Then
                    Using br As New SolidBrush(band.Key)
                        If vertical Then
                            e.Graphics.FillRectangle(br, pos, 0, band.Value, Height)
                        Else
                            e.Graphics.FillRectangle(br, 0, pos, Width, band.Value)
                        End If
                    End Using
                End If
                pos += band.Value
            Next
        End Sub

    End Class

End Namespace
