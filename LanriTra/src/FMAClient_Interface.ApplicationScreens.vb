Imports LanriTra.clsDatabase
Imports LanriTra.modAppPublic
Imports TJApplications

Imports TJPData
Imports System.Threading

Partial Public Class FMAClient_Interface

    ' 14/02/2020 SDPROD-526

#Region "FMA Application Screens"

    'NOTE: Described in Client Docs as Single Document View.

    ' FSSTART-34


#Region "Sales Invoicing screens"

#End Region


    ''' <summary>
    ''' Swaps the embedded single-document control for the full selection form and claims the chosen
    ''' PDF by moving it into a Processing subfolder; the FMA side is told "1" when this succeeds
    ''' and "0" when it fails.
    ''' </summary>
    Private Sub ucpdfsInvPDFInvoiceSelection_FileSelected(ByRef DocumentFilename As String) Handles ucpdfsInvPDFInvoiceSelection.FileSelected

        gApp.TraceToFMAC("PINVA", "File selected...")

        ' The header is read while the control still exists, because it is disposed on the
        ' following lines and its header text is carried over to the new form.
        Dim strHeader As String = ucpdfsInvPDFInvoiceSelection.HeaderLeft

        gApp.EmbeddedForms_Remove(ucpdfsInvPDFInvoiceSelection)
        ucpdfsInvPDFInvoiceSelection.Dispose()
        ucpdfsInvPDFInvoiceSelection = Nothing
        GC.Collect()

        Dim blnContinue As Boolean = True

        ' The file move and the "1" signal happen only when no selection form is open yet; if one
        ' already exists, it is simply shown again below.
        If fInvPDFInvoiceSelection Is Nothing Then

            fInvPDFInvoiceSelection = New frmInvPDFInvoiceSelection
            ' The form loads the PDF from the saved memory stream, which is then closed and
            ' released because the form no longer needs it.
            fInvPDFInvoiceSelection.SetPDFLoadedDocument(mmsInvoiceDocument)
            mmsInvoiceDocument.Close()
            mmsInvoiceDocument = Nothing
            GC.Collect()

            'Move PDF file to processing
            Dim strDocumentRoot As String = AddBackslash(System.IO.Path.GetDirectoryName(DocumentFilename))
            ' The target is the Processing subfolder of the file's own folder, e.g.
            ' C:\Inbox\inv1.pdf moves to C:\Inbox\Processing\inv1.pdf; File.Move throws if that
            ' folder is missing, the target exists or the source is locked.
            Dim strDocumentFile As String = System.IO.Path.GetFileName(DocumentFilename)
            Try

                IO.File.Move(DocumentFilename, strDocumentRoot & "Processing\" & strDocumentFile)

            Catch ex As Exception
                ' Makes exactly one retry after a 500 ms pause, and DoEvents lets the UI handle
                ' pending messages during the wait.
                gApp.TraceToFMAC("PINVA", "File failed to copy, sleep and try again...")
                Thread.Sleep(500)
                Application.DoEvents()

                Try

                    IO.File.Move(DocumentFilename, strDocumentRoot & "Processing\" & strDocumentFile)

                Catch ex1 As Exception
                    ' After the second failure the user is warned, the half-built form is
                    ' discarded, "0" is sent and the method exits, so ShowForm is never reached
                    ' for this file.
                    gApp.TraceToFMAC("PINVA", "File failed to copy for the 2nd time, close it and let the user reopen it...")

                    blnContinue = False

                    MsgBoxTJ(LGS("msgErrorExclusiveUse", "Unable to select this document for your exclusive use. Another user may already have this document open."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    fInvPDFInvoiceSelection.Dispose()
                    fInvPDFInvoiceSelection = Nothing
                    GC.Collect()

                    gApp.SendDataToFMA("0")

                    Exit Sub

                End Try

            End Try

            If blnContinue = True Then

                ' The document record and the form both get the Processing path, because the
                ' original path no longer exists after the move.
                mcidCreditorInvoiceDocuments.DocumentFilename = strDocumentRoot & "Processing\" & strDocumentFile

                gApp.SendDataToFMA("1")

                fInvPDFInvoiceSelection.PDFFile = strDocumentRoot & "Processing\" & strDocumentFile
                fInvPDFInvoiceSelection.HeaderLeft = strHeader

            End If

        End If

        If blnContinue = True Then
            gApp.TraceToFMAC("PINVA", "Show view document form...")
            ' Shows either the form just built here or the one that was already open.
            ShowForm(fInvPDFInvoiceSelection, "PINVA")

        End If

    End Sub

    ''' <summary>
    ''' The field is cleared so that a later approver selection creates a new instance.
    ''' </summary>
    Private Sub fInvApproverSelection_Disposed(sender As Object, e As EventArgs) Handles fasApproverSelection.Disposed
        fasApproverSelection = Nothing
    End Sub

    Private Sub ucpdfsInvPDFInvoiceSelection_SaveLoadedDocument(LoadedDocument As IO.MemoryStream) Handles ucpdfsInvPDFInvoiceSelection.SaveLoadedDocument
        ' Rewinding first makes sure the whole document is copied, wherever the caller left the
        ' stream position; the copy stays usable after the caller's stream is closed.
        LoadedDocument.Position = 0
        mmsInvoiceDocument = New IO.MemoryStream
        LoadedDocument.CopyTo(mmsInvoiceDocument)
    End Sub

    Private Sub ucpdfsInvPDFInvoiceSelection_UserClose(ByRef Mode As ucInvPDFInvoiceSelection.ScreenMode) Handles ucpdfsInvPDFInvoiceSelection.UserClose

        ' Only embedded mode needs the control detached from the embedded forms list before it is
        ' disposed; other modes do nothing here.
        If Mode = ucInvPDFInvoiceSelection.ScreenMode.smEmbedded Then

            gApp.EmbeddedForms_Remove(ucpdfsInvPDFInvoiceSelection)
            ucpdfsInvPDFInvoiceSelection.Dispose()

        End If

    End Sub

    Private Sub fFMA_WSO_Disposed(sender As Object, e As EventArgs) Handles fFMA_WSO.Disposed

        fFMA_WSO = Nothing

        ' Closes the WSO help and then logs the End event for "FMAWSO" with menu number "000".
        hlpFMAWSO.DisplayHelp(hlpFMAWSO.TJHelpArguments("CloseHelp"))

        AddToEventsLog(gApp.SessionNumber,
                   mstrFMAUserID,
                   "APPS",
                   EventsRecType.ertFunctionStartOrEnd,
                   "FMAWSO",
                   EventsStartEnd.eseEnd,
                   "000")

    End Sub

    Private Sub fFMAAAdvancedExport_Disposed(sender As Object, e As EventArgs) Handles fFMAAAdvancedExport.Disposed

        fFMAAAdvancedExport = Nothing

        hlpADVEXPT.DisplayHelp(hlpADVEXPT.TJHelpArguments("CloseHelp"))

        ' The End event is logged under the function "ADVEXPT" with menu number "000".
        AddToEventsLog(gApp.SessionNumber, mstrFMAUserID, "APPS", EventsRecType.ertFunctionStartOrEnd, "ADVEXPT", EventsStartEnd.eseEnd, "000")

    End Sub

    ' 14/01/2020 SDPROD-526
    '    Added oOptions to enable screen IDs of xxx000 to xxx999 to be considered to be of the same application.
    '            Likewise for Products Documents closed by Administrator
    Public Shared Function GetFMACompanyForFMAFunction(ByRef FMAFunction As String) As String
        ' 14/02/2020 SDPROD-526
        ' Check if Function is opened
        ' Return company it is opened in
        ' Else, return current company

        Dim str As String = ""

        ' AccessibleDescription holds a 3-character company followed by a function ID; e.g.
        ' "001BSINVH01" with FMAFunction "BSINVH  " trims to "BSINVH", and since 11 >= 9 and
        ' "BSINVH01" starts with it, the result is "001"; the loop does not stop, so the last
        ' matching form wins.
        For intOpenForms As Integer = 0 To Application.OpenForms.Count - 1
            If Application.OpenForms(intOpenForms).ProductName = My.Application.Info.ProductName Then
                If Application.OpenForms(intOpenForms).AccessibleDescription IsNot Nothing Then
                    ' This length check also guarantees at least 3 characters, so the Substring
                    ' calls below cannot throw; the match is by prefix, so a shorter function ID
                    ' also matches longer IDs that start with it.
                    If Application.OpenForms(intOpenForms).AccessibleDescription.Length >= 3 + FMAFunction.TrimEnd.Length Then
                        If Application.OpenForms(intOpenForms).AccessibleDescription.Substring(3).StartsWith(FMAFunction.TrimEnd) Then
                            str = Application.OpenForms(intOpenForms).AccessibleDescription.Substring(0, 3)
                        End If
                    End If
                End If
            End If
        Next

        If str.Length = 0 Then
            ' The DEBSTATE rule applies only when no open form matched.
            If FMAFunction.Equals("DEBSTATE") AndAlso ProdDocsClosed = False And ProdDocsCompany IsNot Nothing Then
                str = ProdDocsCompany
            End If
        End If

        If str.Length = 0 Then
            ' The final fallback is the user's current company, so the result is empty only if
            ' that number is empty.
            str = gApp.CurrentFMAUser.Company.Number
        End If

        Return str

    End Function

    Private Function OKToOpenFunctionInCurrentCompany(ByRef FMAFunction As String) As Boolean

        ' True when the function is open nowhere else, or is open in the user's current company.
        OKToOpenFunctionInCurrentCompany = CBool(gApp.CurrentFMAUser.Company.Number = GetFMACompanyForFMAFunction(FMAFunction))

    End Function

    ' 14/02/2020 SDPROD-526
    Public Shared Function FMAFunctionHasOpenForms(ByRef FMAFunction As String) As Object

        ' Uses the same prefix matching as GetFMACompanyForFMAFunction but returns on the first
        ' match; the Boolean result comes back boxed as Object.
        For intOpenForms As Integer = 0 To Application.OpenForms.Count - 1
            If Application.OpenForms(intOpenForms).ProductName = My.Application.Info.ProductName Then
                If Application.OpenForms(intOpenForms).AccessibleDescription IsNot Nothing Then
                    If Application.OpenForms(intOpenForms).AccessibleDescription.Length >= 3 + FMAFunction.TrimEnd.Length Then
                        If Application.OpenForms(intOpenForms).AccessibleDescription.Substring(3).StartsWith(FMAFunction.TrimEnd) Then
                            Return True
                        End If
                    End If
                End If
            End If
        Next

        If FMAFunction.Equals("DEBSTATE") AndAlso ProdDocsClosed = False And ProdDocsCompany IsNot Nothing Then
            Return True
        End If

        Return False

    End Function

    Public Shared Function GetFMAMenuNumber() As String
        GetFMAMenuNumber = mstrFMAMenuNumber
    End Function


    Private Sub fPDFViewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles fPDFViewer.FormClosed
        fPDFViewer = Nothing
    End Sub

    Private Sub CloseHelpForFMASalesInv()

        ' The shared BSINVH help stays open while any BSINVH form remains, so closing one of
        ' several sales screens leaves it visible.
        If Not FMAFunctionHasOpenForms("BSINVH") Then
            hlpBSINVH.DisplayHelp(hlpBSINVH.TJHelpArguments("CloseHelp"))
        End If

    End Sub


    ''' <summary>
    ''' New-invoice forms are local instances and not fields, so their handlers are attached with
    ''' AddHandler instead of Handles.
    ''' </summary>
    Private Sub fFMASalesInvNewInvoice_Disposed(sender As Object, e As EventArgs)
        CloseHelpForFMASalesInv()
    End Sub
    Private Sub fFMASalesInvNewInvoice_Closed(sender As Object, e As EventArgs)

        Dim frmClosed As frmSalesInvNewInvoice = CType(sender, frmSalesInvNewInvoice)

        AddToEventsLog(gApp.SessionNumber,
                       mstrFMAUserID,
                       "APPS",
                       EventsRecType.ertFunctionStartOrEnd,
                       "BSINVH",
                       EventsStartEnd.eseEnd,
                       frmClosed.FMAMenuNumber)

        ' When the closed form asks for another invoice, a replacement gets the same menu number
        ' and start parameters and the same two handlers, so the chain can repeat on every close.
        If frmClosed.OpenNew Then
            Dim fNewInvoice As New frmSalesInvNewInvoice
            fNewInvoice.FMAMenuNumber = frmClosed.FMAMenuNumber
            AddHandler fNewInvoice.Disposed, AddressOf fFMASalesInvNewInvoice_Disposed
            AddHandler fNewInvoice.Closed, AddressOf fFMASalesInvNewInvoice_Closed
            ShowForm(fNewInvoice, "BSINVH", frmClosed.StartParameters)
        End If

        frmClosed = Nothing

    End Sub

    Private Sub fFMASalesInvEnquiry_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvEnquiry.Disposed
        fFMASalesInvEnquiry = Nothing
        CloseHelpForFMASalesInv()
    End Sub

    Private Sub fFMASalesInvParameters_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvParameters.Disposed
        fFMASalesInvParameters = Nothing
        CloseHelpForFMASalesInv()
    End Sub

    Private Sub fFMASalesInvNarratives_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvNarratives.Disposed
        fFMASalesInvNarratives = Nothing
        CloseHelpForFMASalesInv()
    End Sub

    Private Sub fFMASalesInvRVEnquiry_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvRVEnquiry.Disposed
        fFMASalesInvRVEnquiry = Nothing
        CloseHelpForFMASalesInv()
    End Sub

    Private Sub fFMASalesInvRVCancellation_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvRVCancellation.Disposed
        fFMASalesInvRVCancellation = Nothing
        CloseHelpForFMASalesInv()
    End Sub

    ''' <summary>
    ''' A single handler serves three screens: intMatch is 0 for fContainer, 2 for fContainer2 and 3
    ''' for fFMAFennofen, and it decides which gHelp entries are closed.
    ''' </summary>
    Private Sub fContainer_Disposed(sender As Object, e As EventArgs) Handles fContainer.Disposed, fContainer2.Disposed, fFMAFennofen.Disposed

        Dim intMatch As Integer = 0

        If sender.Equals(fContainer) Then

            fContainer = Nothing

        ElseIf sender.Equals(fContainer2) Then

            fContainer2 = Nothing
            intMatch = 2

        ElseIf sender.Equals(fFMAFennofen) Then

            fFMAFennofen = Nothing
            FennofenUser = Nothing
            intMatch = 3

        End If

        ' The loop starts at 1, so gHelp(0) is never touched; e.g. disposing fContainer2 closes
        ' only entry 21, while fContainer closes 7, 12 to 14 and 17 to 20, and indexes past
        ' gHelp.Count - 1 are skipped.
        For intIndex As Integer = 1 To gHelp.Count - 1
            Dim blnClose As Boolean = False
            Select Case intIndex
                Case 7, 12, 13, 14, 17, 18, 19, 20
                    If intMatch = 0 Then blnClose = True
                Case 21
                    If intMatch = 2 Then blnClose = True
                Case 24
                    If intMatch = 3 Then blnClose = True
            End Select

            If blnClose AndAlso gHelp(intIndex) IsNot Nothing Then
                gHelp(intIndex).DisplayHelp(gHelp(intIndex).TJHelpArguments("CloseHelp"), CBool(gApp.FMADevMode))
                ' Clearing the entry stops a later dispose from closing the same help twice.
                gHelp(intIndex) = Nothing
            End If
        Next

    End Sub

    Public Sub AddUserToList(UID As String, UserName As String, PINNumber As String, SessNum As String, SignOnDate As String, SignOnTime As String, SignOnJobName As String, SignOnUser As String, SignOnAccount As String, TerminalNumber As String)

        ' An empty UID resets the list to a single element, which the blank values then fill, so
        ' callers begin a new list with such a call; any other UID needs gFMAUsers to exist
        ' already.
        If CNullStr(UID).Length = 0 Then
            ReDim gFMAUsers(0)
        Else
            ' The upper bound becomes the old count, which adds one slot; e.g. 2 entries (0 to 1)
            ' become 3, and index 2 is filled below.
            ReDim Preserve gFMAUsers(gFMAUsers.Count)
        End If

        With gFMAUsers(gFMAUsers.Count - 1)
            .UID = CNullStr(UID)
            .UserName = CNullStr(UserName)
            .PINNumber = CNullStr(PINNumber)
            .SessNum = CNullStr(SessNum)
            .SignOnDate = CNullStr(SignOnDate)
            .SignOnTime = CNullStr(SignOnTime)
            .SignOnJobName = CNullStr(SignOnJobName)
            .SignOnUser = CNullStr(SignOnUser)
            .SignOnAccount = CNullStr(SignOnAccount)
            .TerminalNumber = CNullStr(TerminalNumber)

        End With

    End Sub

    Private Sub fFMAUsers_Closed(sender As Object, e As EventArgs) Handles fFMAUsers.Closed
        fFMAUsers = Nothing
    End Sub

    Private Sub fFMASalesInvSpreadsheetImport_Disposed(sender As Object, e As EventArgs) Handles fFMASalesInvSpreadsheetImport.Disposed
        fFMASalesInvSpreadsheetImport = Nothing
    End Sub

    ''' <summary>
    ''' The source is always zsFMAIOP, and the Boolean from clsZUGFeRD is passed back unchanged.
    ''' </summary>
    Function AddZUGFeRDAttachment_IOP(ByRef InvoiceID As String, ByRef DocumentPath As String) As Boolean

        If ZUGFeRD Is Nothing Then
            ZUGFeRD = New clsZUGFeRD
        End If

        AddZUGFeRDAttachment_IOP = ZUGFeRD.AddZUGFeRDAttachment(clsZUGFeRD.ZUGFeRDSource.zsFMAIOP, InvoiceID, DocumentPath)

    End Function


#End Region

End Class
