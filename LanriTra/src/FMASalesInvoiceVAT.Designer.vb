Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMASalesInvoiceVAT
	Inherits GrapeCity.ActiveReports.SectionReport

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
	Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FMASalesInvoiceVAT))
		Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
		Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
		Me.txtAmountNet = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtVATRate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.txtAmountVAT = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.lnBase = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.lblAmountNet = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblVAT = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lblAmountVAT = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.lnHeadRight = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.lnTop = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.ln2nd = New GrapeCity.ActiveReports.SectionReportModel.Line()
		Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		CType(Me.txtAmountNet, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtVATRate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtAmountVAT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAmountNet, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblVAT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAmountVAT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail
		'
		Me.Detail.Height = 0!
		Me.Detail.Name = "Detail"
		'
		'GroupHeader1
		'
		Me.GroupHeader1.DataField = "VAT_RATE"
		Me.GroupHeader1.Height = 0!
		Me.GroupHeader1.Name = "GroupHeader1"
		'
		'GroupFooter1
		'
		Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtAmountNet, Me.txtVATRate, Me.txtAmountVAT, Me.Line4, Me.Line5, Me.Line6, Me.Line7})
		Me.GroupFooter1.Name = "GroupFooter1"
		'
		'txtAmountNet
		'
		Me.txtAmountNet.DataField = "AMOUNT_NET"
		Me.txtAmountNet.Height = 0.15!
		Me.txtAmountNet.Left = 0.0!
		Me.txtAmountNet.Name = "txtAmountNet"
		Me.txtAmountNet.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
		Me.txtAmountNet.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
		Me.txtAmountNet.SummaryGroup = "GroupHeader1"
		Me.txtAmountNet.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.txtAmountNet.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.txtAmountNet.Text = "Amount Net"
		Me.txtAmountNet.Top = 0.03543307!
		Me.txtAmountNet.Width = 1.082677!
		'
		'txtVATRate
		'
		Me.txtVATRate.DataField = "VAT_RATE"
		Me.txtVATRate.Height = 0.15!
		Me.txtVATRate.Left = 1.082677!
		Me.txtVATRate.Name = "txtVATRate"
		Me.txtVATRate.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
		Me.txtVATRate.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
		Me.txtVATRate.Text = "Rate"
		Me.txtVATRate.Top = 0.03543307!
		Me.txtVATRate.Width = 0.5653231!
		'
		'txtAmountVAT
		'
		Me.txtAmountVAT.DataField = "AMOUNT_VAT"
		Me.txtAmountVAT.Height = 0.15!
		Me.txtAmountVAT.Left = 1.648!
		Me.txtAmountVAT.Name = "txtAmountVAT"
		Me.txtAmountVAT.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
		Me.txtAmountVAT.Style = "font-family: Verdana; font-size: 8.5pt; text-align: right"
		Me.txtAmountVAT.SummaryGroup = "GroupHeader1"
		Me.txtAmountVAT.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
		Me.txtAmountVAT.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
		Me.txtAmountVAT.Text = "Amount VAT"
		Me.txtAmountVAT.Top = 0.03543307!
		Me.txtAmountVAT.Width = 1.083!
		'
		'Line4
		'
		Me.Line4.Height = 0.25!
		Me.Line4.Left = 2.731!
		Me.Line4.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line4.LineWeight = 3.0!
		Me.Line4.Name = "Line4"
		Me.Line4.Top = 0!
		Me.Line4.Width = 0!
		Me.Line4.X1 = 2.731!
		Me.Line4.X2 = 2.731!
		Me.Line4.Y1 = 0!
		Me.Line4.Y2 = 0.25!
		'
		'Line5
		'
		Me.Line5.Height = 0.25!
		Me.Line5.Left = 1.648!
		Me.Line5.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line5.LineWeight = 3.0!
		Me.Line5.Name = "Line5"
		Me.Line5.Top = 9.313226E-10!
		Me.Line5.Width = 0!
		Me.Line5.X1 = 1.648!
		Me.Line5.X2 = 1.648!
		Me.Line5.Y1 = 9.313226E-10!
		Me.Line5.Y2 = 0.25!
		'
		'Line6
		'
		Me.Line6.Height = 0.25!
		Me.Line6.Left = 1.082677!
		Me.Line6.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line6.LineWeight = 3.0!
		Me.Line6.Name = "Line6"
		Me.Line6.Top = 0!
		Me.Line6.Width = 0!
		Me.Line6.X1 = 1.082677!
		Me.Line6.X2 = 1.082677!
		Me.Line6.Y1 = 0!
		Me.Line6.Y2 = 0.25!
		'
		'Line7
		'
		Me.Line7.Height = 0.25!
		Me.Line7.Left = 0.01181102!
		Me.Line7.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line7.LineWeight = 3.0!
		Me.Line7.Name = "Line7"
		Me.Line7.Top = 0!
		Me.Line7.Width = 0!
		Me.Line7.X1 = 0.01181102!
		Me.Line7.X2 = 0.01181102!
		Me.Line7.Y1 = 0!
		Me.Line7.Y2 = 0.25!
		'
		'lnBase
		'
		Me.lnBase.Height = 0!
		Me.lnBase.Left = 0.001!
		Me.lnBase.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.lnBase.LineWeight = 2.0!
		Me.lnBase.Name = "lnBase"
		Me.lnBase.Top = 0.005!
		Me.lnBase.Width = 2.739!
		Me.lnBase.X1 = 0.001!
		Me.lnBase.X2 = 2.74!
		Me.lnBase.Y1 = 0.005!
		Me.lnBase.Y2 = 0.005!
		'
		'ReportHeader1
		'
		Me.ReportHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblAmountNet, Me.lblVAT, Me.lblAmountVAT, Me.lnHeadRight, Me.Line1, Me.Line2, Me.Line3, Me.lnTop, Me.ln2nd})
		Me.ReportHeader1.Height = 0.2952756!
		Me.ReportHeader1.Name = "ReportHeader1"
		'
		'lblAmountNet
		'
		Me.lblAmountNet.Height = 0.1732284!
		Me.lblAmountNet.HyperLink = Nothing
		Me.lblAmountNet.Left = 0.0!
		Me.lblAmountNet.Name = "lblAmountNet"
		Me.lblAmountNet.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
		Me.lblAmountNet.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: right"
		Me.lblAmountNet.Text = "Amount Net"
		Me.lblAmountNet.Top = 0.08267716!
		Me.lblAmountNet.Width = 1.082677!
		'
		'lblVAT
		'
		Me.lblVAT.Height = 0.1732283!
		Me.lblVAT.HyperLink = Nothing
		Me.lblVAT.Left = 1.082677!
		Me.lblVAT.Name = "lblVAT"
		Me.lblVAT.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: center"
		Me.lblVAT.Text = "%"
		Me.lblVAT.Top = 0.08267716!
		Me.lblVAT.Width = 0.5653231!
		'
		'lblAmountVAT
		'
		Me.lblAmountVAT.Height = 0.1732283!
		Me.lblAmountVAT.HyperLink = Nothing
		Me.lblAmountVAT.Left = 1.648!
		Me.lblAmountVAT.Name = "lblAmountVAT"
		Me.lblAmountVAT.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
		Me.lblAmountVAT.Style = "font-family: Verdana; font-size: 8.5pt; font-weight: bold; text-align: right"
		Me.lblAmountVAT.Text = "Amount VAT"
		Me.lblAmountVAT.Top = 0.08267716!
		Me.lblAmountVAT.Width = 1.083!
		'
		'lnHeadRight
		'
		Me.lnHeadRight.Height = 0.2852756!
		Me.lnHeadRight.Left = 2.731!
		Me.lnHeadRight.LineColor = System.Drawing.Color.Silver
		Me.lnHeadRight.LineWeight = 3.0!
		Me.lnHeadRight.Name = "lnHeadRight"
		Me.lnHeadRight.Top = 0.01!
		Me.lnHeadRight.Width = 0!
		Me.lnHeadRight.X1 = 2.731!
		Me.lnHeadRight.X2 = 2.731!
		Me.lnHeadRight.Y1 = 0.01!
		Me.lnHeadRight.Y2 = 0.2952756!
		'
		'Line1
		'
		Me.Line1.Height = 0.2852756!
		Me.Line1.Left = 1.648!
		Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line1.LineWeight = 3.0!
		Me.Line1.Name = "Line1"
		Me.Line1.Top = 0.01!
		Me.Line1.Width = 0!
		Me.Line1.X1 = 1.648!
		Me.Line1.X2 = 1.648!
		Me.Line1.Y1 = 0.01!
		Me.Line1.Y2 = 0.2952756!
		'
		'Line2
		'
		Me.Line2.Height = 0.2852756!
		Me.Line2.Left = 1.082677!
		Me.Line2.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line2.LineWeight = 3.0!
		Me.Line2.Name = "Line2"
		Me.Line2.Top = 0.01!
		Me.Line2.Width = 0!
		Me.Line2.X1 = 1.082677!
		Me.Line2.X2 = 1.082677!
		Me.Line2.Y1 = 0.01!
		Me.Line2.Y2 = 0.2952756!
		'
		'Line3
		'
		Me.Line3.Height = 0.2852756!
		Me.Line3.Left = 0.01181102!
		Me.Line3.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Line3.LineWeight = 3.0!
		Me.Line3.Name = "Line3"
		Me.Line3.Top = 0.01!
		Me.Line3.Width = 0!
		Me.Line3.X1 = 0.01181102!
		Me.Line3.X2 = 0.01181102!
		Me.Line3.Y1 = 0.01!
		Me.Line3.Y2 = 0.2952756!
		'
		'lnTop
		'
		Me.lnTop.Height = 0.0001889803!
		Me.lnTop.Left = 0.001!
		Me.lnTop.LineColor = System.Drawing.Color.Gray
		Me.lnTop.LineWeight = 2.0!
		Me.lnTop.Name = "lnTop"
		Me.lnTop.Top = 0.01181102!
		Me.lnTop.Width = 2.739!
		Me.lnTop.X1 = 0.001!
		Me.lnTop.X2 = 2.74!
		Me.lnTop.Y1 = 0.012!
		Me.lnTop.Y2 = 0.01181102!
		'
		'ln2nd
		'
		Me.ln2nd.Height = 0!
		Me.ln2nd.Left = 0.001!
		Me.ln2nd.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.ln2nd.LineWeight = 2.0!
		Me.ln2nd.Name = "ln2nd"
		Me.ln2nd.Top = 0.2559055!
		Me.ln2nd.Width = 2.739!
		Me.ln2nd.X1 = 0.001!
		Me.ln2nd.X2 = 2.74!
		Me.ln2nd.Y1 = 0.2559055!
		Me.ln2nd.Y2 = 0.2559055!
		'
		'ReportFooter1
		'
		Me.ReportFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lnBase})
		Me.ReportFooter1.Height = 0.02!
		Me.ReportFooter1.Name = "ReportFooter1"
		'
		'FMASalesInvoiceVAT
		'
		Me.MasterReport = False
		Me.PageSettings.PaperHeight = 11.0!
		Me.PageSettings.PaperWidth = 8.5!
		Me.PrintWidth = 2.73499!
		Me.Sections.Add(Me.ReportHeader1)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.Detail)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.ReportFooter1)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" &
						"nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
						"lic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.txtAmountNet, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtVATRate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtAmountVAT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAmountNet, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblVAT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAmountVAT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	Private WithEvents txtAmountNet As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents lnTop As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents lnBase As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents ln2nd As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents txtVATRate As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents txtAmountVAT As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents lblAmountNet As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents lblVAT As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents lblAmountVAT As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents lnHeadRight As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
	Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
End Class
