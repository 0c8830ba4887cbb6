' Tests of the TJLibraries stand-in behaviours that jobs rest on: the character translation behind
' GetCharTrans, and the PDF viewer's load / failure / release behaviour behind VIEWPDF.

Imports TJCharacterTranslation
Imports TJPDFViewer

Public Class TJLibrariesTests

    <Fact>
    Public Sub CharTranslate_Oracle_ReadsRoman8AndSavesItBack()
        Dim ct As New clsCharTranslation
        ct.SetTranslationMode(clsCharTranslation.CharTranslationModes.ctmOracle)
        ' "Müller Café" as stored by an HP-UX host: ü = &HCF, é = &HC5 in Roman-8.
        Dim stored As String = "M" & ChrW(&HCF) & "ller Caf" & ChrW(&HC5)
        Assert.Equal("Müller Café", ct.CharTranslate(stored, False))
        Assert.Equal(stored, ct.CharTranslate("Müller Café", True))
        Dim text As String = "Ærøskøbing £5 Ñandú ß ÿ O'NEIL%"
        Assert.Equal(text, ct.CharTranslate(ct.CharTranslate(text, True), False))
    End Sub

    <Fact>
    Public Sub CharTranslate_SQLServerLeavesTextAndNullGivesEmpty()
        Dim ct As New clsCharTranslation
        ct.SetTranslationMode(clsCharTranslation.CharTranslationModes.ctmSQLServer)
        Assert.Equal("Café", ct.CharTranslate("Café", True))
        Assert.Equal("Café", ct.CharTranslate("Café", False))
        ct.SetTranslationMode(clsCharTranslation.CharTranslationModes.ctmOracle)
        Assert.Equal("", ct.CharTranslate(DBNull.Value, False))
        Assert.Equal("", ct.CharTranslate(Nothing, True))
    End Sub

    <Fact>
    Public Sub PDFViewer_LoadsPdf_ReportsBadFile_AndReleasesFile()
        Dim pdf As String = Path.Combine(Path.GetTempPath(), "tjlib_" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim bad As String = Path.ChangeExtension(pdf, ".txt")
        Using doc As New PdfSharp.Pdf.PdfDocument()
            doc.AddPage()
            doc.AddPage()
            doc.Save(pdf)
        End Using
        File.WriteAllText(bad, "not a pdf")
        Try
            Using viewer As New PDFViewer()
                Dim loaded As String = Nothing
                Dim failed As Integer = 0
                AddHandler viewer.DocumentLoaded, Sub(ByRef p As String) loaded = p
                AddHandler viewer.DocumentDidNotLoad, Sub() failed += 1

                viewer.OpenFile(pdf)
                Assert.Equal(pdf, loaded)
                Assert.True(viewer.DocumentHasLoaded)

                viewer.OpenFile(bad)
                Assert.Equal(1, failed)
                Assert.False(viewer.DocumentHasLoaded)

                viewer.OpenFile(pdf)
                viewer.OpenFile("")
                Assert.Equal(1, failed)
                Assert.False(viewer.DocumentHasLoaded)
                File.Delete(pdf)
                Assert.False(File.Exists(pdf))
            End Using
        Finally
            File.Delete(pdf)
            File.Delete(bad)
        End Try
    End Sub

End Class
