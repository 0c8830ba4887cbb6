Imports System.ComponentModel                   ' Access to component model interfaces (Windows UI)
Imports C1.C1Report


''' <summary>
''' Display a PO document within a user control using C1 preview control.
''' </summary>
Public Class ucFennofenViewDoc
    Private ReportEnhancer As clsReportEnhancer
    Private c1rFennofenDoc As C1.C1Report.C1Report
    ''' <summary>
    ''' Stays -1 until RefreshDoc assigns the order it is showing.
    ''' </summary>
    Private mPurchOrderId As Integer = -1

    Friend Property PurchOrderId() As Integer                                   ' Purch_Order_ID value
        Set(ByVal value As Integer)
            mPurchOrderId = value
        End Set
        Get
            Return mPurchOrderId
        End Get
    End Property

    ''' <summary>
    ''' Read on every use, so the company follows the current ZENVIVIA user rather than the one
    ''' present when the control was created.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany() As String                         ' For ZENVIVIA database lookup
        Get
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    Friend ReadOnly Property Title As String
        Get
            ' AccessibleDescription is set to "View Document" at design time, which gives
            ' "ZENVIVIA-Fennofen [View Document]" for message box captions.
            Return "ZENVIVIA-Fennofen [" & AccessibleDescription & "]"
        End Get
    End Property

    Public Sub New()
        InitializeComponent()                                                   ' Windows Form Designer
    End Sub

    ''' <summary>
    ''' Copies the control's BackColor onto the preview, its top toolstrip panel and each of the
    ''' five toolbar strips, which otherwise keep their own colours.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me
            c1ppcFennofenDoc.BackColor = .BackColor
            c1ppcFennofenDoc.TopToolStripPanel.BackColor = .BackColor
            c1ppcFennofenDoc.ToolBars.File.ToolStrip.BackColor = .BackColor
            c1ppcFennofenDoc.ToolBars.Navigation.ToolStrip.BackColor = .BackColor
            c1ppcFennofenDoc.ToolBars.Page.ToolStrip.BackColor = .BackColor
            c1ppcFennofenDoc.ToolBars.Text.ToolStrip.BackColor = .BackColor
            c1ppcFennofenDoc.ToolBars.Zoom.ToolStrip.BackColor = .BackColor
        End With
    End Sub

    ''' <summary>
    ''' Update the document view for the passed Purch_Order_ID.
    ''' </summary>
    ''' <param name="PO_Id">Purch_order_ID key.</param>
    ''' <param name="iLanguage">Language.</param>
    Public Function RefreshDoc(ByVal PO_Id As Integer, Optional ByVal iLanguage As Integer = -1) As Boolean
        ' Records the last step reached so the catch block can report where it failed; it is 0
        ' only if assigning PurchOrderId throws.
        Dim tStep As Integer = 0

        Try
            PurchOrderId = PO_Id                                                ' Keep for later re-activation$
            tStep = 1
            Dim REPORT_SECTION As String = "PO_Document"                        ' Hardcoded report section name
            Dim reportFileName As String = My.Resources.Reports.FennofenDoc         ' Filename of report layout.
            tStep = 2
            ReportEnhancer = New clsReportEnhancer()

            tStep = 3
            ' A new report is built on every refresh and bound to the preview, replacing any
            ' earlier document.
            Dim previousDoc As C1.C1Report.C1Report = c1rFennofenDoc
            c1rFennofenDoc = New C1.C1Report.C1Report With {.ReportName = "PO Document"}
            c1ppcFennofenDoc.Document = c1rFennofenDoc
            If previousDoc IsNot Nothing Then previousDoc.Dispose()

            tStep = 4
            ' Returns False without any message when the data view cannot be set; the layout is
            ' not loaded then.
            If Not ReportEnhancer.SetFennofenDocBodyDataView(ZENVIVIACompany, PurchOrderId, iLanguage) Then Return False       ' Data view required before populating fields.

            tStep = 5
            ' Switches the thread culture to the order's language before the layout loads, because
            ' LoadReport and SetFennofenDocData format with this culture.
            Threading.Thread.CurrentThread.CurrentCulture = LanguageCultureFromFMALanguageCode(iLanguage)
            With Threading.Thread.CurrentThread
                SetFMADocsCultureFormat(.CurrentCulture, ZENVIVIACompany)
            End With
            ' Reapplies the language's own long date pattern after the company formats, so that
            ' pattern wins over whatever SetFMADocsCultureFormat set.
            Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongDatePattern = LanguageCultureFromFMALanguageCode(iLanguage).DateTimeFormat.LongDatePattern

            tStep = 6
            ReportEnhancer.LoadReport(c1rFennofenDoc, reportFileName, REPORT_SECTION, ZENVIVIACompany, Threading.Thread.CurrentThread.CurrentCulture)
            tStep = 7
            ReportEnhancer.SetFennofenDocData(c1rFennofenDoc)

            tStep = 8
            ' The count is read after a first Render; with 3 pages, both labels are shown and every
            ' "NumberOfPages" in the OnPage script becomes "3".
            c1rFennofenDoc.Render()
            Dim pages As Integer = c1rFennofenDoc.C1Document.Pages.Count
            If c1rFennofenDoc.C1Document.Pages.Count > 1 Then
                c1rFennofenDoc.Fields("lblPages").Visible = True
                c1rFennofenDoc.Fields("lblContNextPage").Visible = True
            End If
            c1rFennofenDoc.OnPage = Replace(c1rFennofenDoc.OnPage, "NumberOfPages", pages)

            tStep = 9
            c1rFennofenDoc.Render()                                                 ' Render the page.

            tStep = 10
            With Threading.Thread.CurrentThread
                ' Returns the thread to the screen formats; on the success path this always runs
                ' before True is returned.
                SetUICultureFormat(.CurrentCulture, ZENVIVIACompany)
            End With

            Return True

        Catch ex As Exception
            ' On failure the function falls through to its default value of False after the
            ' message box closes.
            ex.Data.Add("TJ_PO_Id", PO_Id)
            If tStep > 0 Then ex.Data.Add("TJ_Step", tStep)
            If tStep >= 5 Then
                With Threading.Thread.CurrentThread
                    SetUICultureFormat(.CurrentCulture, ZENVIVIACompany)
                End With
            End If
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & tStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , , ex)
        End Try
    End Function

End Class
