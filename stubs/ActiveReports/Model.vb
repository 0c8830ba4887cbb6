' Stand-in for GrapeCity ActiveReports' section report model and DDCssLib: the report, its sections
' and controls as the project's Designer code builds them, only the members the project calls.
' Laying the report out is in Engine.vb; the document, PDF export, printing and the viewer in Output.vb.
Imports System.ComponentModel
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace Global.DDCssLib

    ''' <summary>A named CSS rule; the "Normal" rule gives the report's default text style.</summary>
    Public Class StyleSheetRule
        Friend ReadOnly Css As String
        Friend ReadOnly Selector As String
        Friend ReadOnly ParentSelector As String
        Public Sub New(css As String, selector As String)
            Me.New(css, selector, Nothing)
        End Sub
        Public Sub New(css As String, selector As String, parentSelector As String)
            Me.Css = css
            Me.Selector = selector
            Me.ParentSelector = parentSelector
        End Sub
    End Class

    Public Class StyleSheet
        Friend ReadOnly Rules As New List(Of StyleSheetRule)
        Public Sub Add(rule As StyleSheetRule)
            Rules.Add(rule)
        End Sub
    End Class

End Namespace

Namespace Global.GrapeCity.ActiveReports

    ''' <summary>Inner spacing of a text control, in points.</summary>
    Public Structure PaddingEx
        Public Left As Integer, Top As Integer, Right As Integer, Bottom As Integer
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Structure

    ''' <summary>
    ''' A report laid out in sections. Run raises ReportStart and DataInitialize, then lays the data
    ''' rows out in pages into Document, raising each section's Format and BeforePrint events.
    ''' </summary>
    Public Class SectionReport
        Inherits Component
        Implements ISupportInitialize

        Public Event ReportStart As EventHandler
        Public Event DataInitialize As EventHandler

        Public Property DataSource As Object
        Public Property Culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        Public Property MasterReport As Boolean = True
        Public Property PrintWidth As Single = 6.5!
        Public ReadOnly Property PageSettings As New Document.Section.PageSettings
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property StyleSheet As New DDCssLib.StyleSheet
        Public ReadOnly Property Document As New Document.SectionDocument

        ''' <summary>Lays the report out in pages.</summary>
        Public Sub Run()
            Dim engine As New ReportEngine(Me)
            engine.Run(False)
        End Sub

        ''' <summary>Runs the report as one continuous band (for a subreport) and gives its items and height.</summary>
        Friend Function RunAsBand() As Document.Page
            Dim engine As New ReportEngine(Me)
            engine.Run(True)
            Return Document.Pages(0)
        End Function

        Friend Sub OnReportStart()
            RaiseEvent ReportStart(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnDataInitialize()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Global.GrapeCity.ActiveReports.Document.Section

    Public Enum PageOrientation
        [Default]
        Portrait
        Landscape
    End Enum

    ''' <summary>Page margins in inches.</summary>
    Public Class Margins
        Public Property Top As Single = 1.0!
        Public Property Bottom As Single = 1.0!
        Public Property Left As Single = 1.0!
        Public Property Right As Single = 1.0!
    End Class

    ''' <summary>Paper size in inches.</summary>
    Public Class PageSettings
        Public Property DefaultPaperSize As Boolean = True
        Public ReadOnly Property Margins As New Margins
        Public Property Orientation As PageOrientation
        Public Property PaperHeight As Single = 11.0!
        Public Property PaperWidth As Single = 8.5!
        Public Property PaperKind As Drawing.Printing.PaperKind = Drawing.Printing.PaperKind.Letter
    End Class

End Namespace

Namespace Global.GrapeCity.ActiveReports.SectionReportModel

    Public Enum SummaryType
        None
        GrandTotal
        SubTotal
    End Enum

    Public Enum SummaryRunning
        None
        Group
    End Enum

    Public Enum SizeModes
        Clip
        Stretch
        Zoom
    End Enum

    Public Class SectionCollection
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of Section)
        Public Sub Add(section As Section)
            Items.Add(section)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator
        End Function
    End Class

    Public Class ControlCollection
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of ARControl)
        Private ReadOnly mOwner As Section
        Friend Sub New(owner As Section)
            mOwner = owner
        End Sub
        Public Sub AddRange(controls As ARControl())
            For Each c As ARControl In controls
                c.Parent = mOwner
                Items.Add(c)
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray.GetEnumerator
        End Function
    End Class

    ''' <summary>A band of the report; Height in inches. Format is raised before it is measured, BeforePrint before it is drawn.</summary>
    Public MustInherit Class Section
        Inherits Component

        Public Event Format As EventHandler
        Public Event BeforePrint As EventHandler

        Public Sub New()
            Controls = New ControlCollection(Me)
        End Sub

        Public ReadOnly Property Controls As ControlCollection
        Public Property Name As String
        Public Property Height As Single
        Public Property CanGrow As Boolean = True
        Public Property KeepTogether As Boolean
        Public Property Visible As Boolean = True

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnBeforePrint()
            RaiseEvent BeforePrint(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class Detail
        Inherits Section
        Public Property RepeatToFill As Boolean
    End Class

    Public Class GroupHeader
        Inherits Section
        ''' <summary>A new group starts where this field's value changes.</summary>
        Public Property DataField As String
    End Class

    Public Class GroupFooter
        Inherits Section
        ''' <summary>The footer is placed at the bottom of the page body.</summary>
        Public Property PrintAtBottom As Boolean
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    ''' <summary>A control of a section; position and size in inches from the section's top left.</summary>
    Public MustInherit Class ARControl
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Overridable Property Left As Single
        Public Overridable Property Top As Single
        Public Overridable Property Width As Single
        Public Overridable Property Height As Single
        Public Property Visible As Boolean = True
        Friend Parent As Section
        Private mState As Object()

        Public Sub BringToFront()
            If Parent Is Nothing Then Exit Sub
            Parent.Controls.Items.Remove(Me)
            Parent.Controls.Items.Add(Me)
        End Sub

        Public Sub SendToBack()
            If Parent Is Nothing Then Exit Sub
            Parent.Controls.Items.Remove(Me)
            Parent.Controls.Items.Insert(0, Me)
        End Sub

        ''' <summary>Keeps what the report's events may change, so a second layout pass starts as the first did.</summary>
        Friend Overridable Sub SaveState()
            mState = {Left, Top, Width, Height, Visible}
        End Sub

        Friend Overridable Sub RestoreState()
            If mState Is Nothing Then Exit Sub
            Left = CSng(mState(0)) : Top = CSng(mState(1)) : Width = CSng(mState(2)) : Height = CSng(mState(3)) : Visible = CBool(mState(4))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A control that shows text in a CSS style.</summary>
    Public MustInherit Class TextControlBase
        Inherits ARControl

        Public Property Text As String = ""
        Public Property Style As String = ""
        Public Property Padding As PaddingEx
        Public Property DataField As String
        Private mText As String

        Friend Overrides Sub SaveState()
            MyBase.SaveState()
            mText = Text
        End Sub

        Friend Overrides Sub RestoreState()
            MyBase.RestoreState()
            Text = mText
        End Sub
    End Class

    Public Class Label
        Inherits TextControlBase
        Public Property HyperLink As String
    End Class

    Public Class TextBox
        Inherits TextControlBase
        ''' <summary>A .NET format string for the bound value, e.g. "#,##0.00;(#,##0.00);-".</summary>
        Public Property OutputFormat As String
        Public Property SummaryType As SummaryType
        Public Property SummaryGroup As String
        Public Property SummaryRunning As SummaryRunning
    End Class

    ''' <summary>Page information; FormatString may hold {PageNumber} and {PageCount}.</summary>
    Public Class ReportInfo
        Inherits TextControlBase
        Public Property FormatString As String = "{PageNumber}"
    End Class

    Public Class Line
        Inherits ARControl
        Public Property X1 As Single
        Public Property X2 As Single
        Public Property Y1 As Single
        Public Property Y2 As Single
        Public Property LineColor As Color = Color.Black
        Public Property LineWeight As Single = 1.0!
        Public Property AnchorBottom As Boolean
    End Class

    ''' <summary>A vertical line that runs from its group header down to the group footer.</summary>
    Public Class CrossSectionLine
        Inherits ARControl
        Public Property Bottom As Single
        Public Property LineColor As Color = Color.Black
        Public Property LineWeight As Single = 1.0!
    End Class

    Public Class Picture
        Inherits ARControl
        Public Property Image As Image
        Public Property SizeMode As SizeModes
        Public WriteOnly Property ImageData As IO.Stream
            Set(value As IO.Stream)
                If value IsNot Nothing Then Image = Image.FromStream(value)
            End Set
        End Property
    End Class

    ''' <summary>Runs another report inside this control's section.</summary>
    Public Class SubReport
        Inherits ARControl
        Public Property Report As GrapeCity.ActiveReports.SectionReport
        Public Property ReportName As String
        Public Property CloseBorder As Boolean
        Public WriteOnly Property Size As SizeF
            Set(value As SizeF)
                Width = value.Width
                Height = value.Height
            End Set
        End Property
    End Class

End Namespace
