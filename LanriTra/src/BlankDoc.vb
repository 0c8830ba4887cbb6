''' <summary>
''' An empty document: the invoice enquiry shows it in its viewer while no invoice is listed. One
''' Detail section with no fields and no data, so it lays out as one blank page.
''' </summary>
Public Class BlankDoc
    Inherits GrapeCity.ActiveReports.SectionReport

    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail

    Public Sub New()
        MyBase.New()
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Detail.Height = 0!
        Me.Detail.Name = "Detail"
        Me.Sections.Add(Me.Detail)
    End Sub

End Class
