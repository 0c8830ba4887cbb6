Imports System.IO
Imports System.Collections.Specialized
Imports Microsoft.Win32
''' <summary>
''' Carries one supplier invoice's voucher fields, parsed from a fixed-width string. It uses them to
''' upload or file the scanned document, open the approval web pages and read the invoice's approval
''' status.
''' </summary>
Friend Class clsCreditorInvoiceDocuments
    Private mstrVoucherInfo As String = ""
    Public Property VoucherInfo As String
        Get
            Return mstrVoucherInfo
        End Get
        Set(value As String)
            ' The value must be at least 35 characters long: a 3-character prefix, then fixed
            ' fields in the first 32 characters of the remainder (account 7, invoice id 9, voucher
            ' group 2, voucher number 6, date code 8). A shorter value makes Substring throw.
            mstrVoucherInfo = value.Substring(3)
            mstrSupplierAccount = mstrVoucherInfo.Substring(0, 7)
            mstrInvoiceId = mstrVoucherInfo.Substring(7, 9)
            mstrVoucherGroup = mstrVoucherInfo.Substring(16, 2)
            mstrVoucherNumber = mstrVoucherInfo.Substring(18, 6)
            mstrDateCode = mstrVoucherInfo.Substring(24, 8)
            ' With prefix "002", characters 32 to 34 of the remainder give the company, falling
            ' back to the current user's company when they are absent. Any other prefix reads the
            ' tail as 3-character approver slots.
            Select Case value.Substring(0, 3)
                Case "002"
                    If mstrVoucherInfo.Length > 32 Then
                        mstrZENVIVIACompany = mstrVoucherInfo.Substring(32, 3)
                    Else
                        mstrZENVIVIACompany = ZENVIVIACompany
                    End If
                Case Else
                    If mstrVoucherInfo.Length > 32 Then
                        ReDim mstrApprovers(0)
                        mstrApprovers(0) = ""
                        ' Blank slots are skipped, and the array only grows once its last element
                        ' is filled, so the slots "AB ", "   " and "CD " give {"AB", "CD"}.
                        For inx As Integer = 32 To mstrVoucherInfo.Trim.Length - 1 Step 3
                            If mstrVoucherInfo.Substring(inx, 3).Trim.Length > 0 Then
                                If mstrApprovers(mstrApprovers.GetUpperBound(0)).Trim.Length > 0 Then
                                    ReDim Preserve mstrApprovers(mstrApprovers.GetUpperBound(0) + 1)
                                End If
                                mstrApprovers(mstrApprovers.GetUpperBound(0)) = mstrVoucherInfo.Substring(inx, 3).Trim
                            End If
                        Next
                    End If
            End Select
        End Set
    End Property
    Private ReadOnly Property ZENVIVIACompany As String
        Get
            ' Read on every access, so it always reflects the current user's company rather than a
            ' value stored when the object was built.
            Return gApp.CurrentFMAUser.Company.Number
        End Get
    End Property
    Public Property DocumentFilename As String
        Get
            Return mstrFileName
        End Get
        Set(value As String)
            mstrFileName = value
        End Set
    End Property

    Private mstrVoucherGroup As String = ""
    Private mstrVoucherNumber As String = ""
    Private mstrZENVIVIACompany As String = ""
    Private mstrSupplierAccount As String = ""
    Private mstrInvoiceId As String = ""
    Private mstrDateCode As String = ""
    Private mstrFileName As String = ""
    Private mstrApprovers() As String
    ''' <summary>
    ''' With no argument the voucher fields stay empty and the approver array stays Nothing.
    ''' </summary>
    Public Sub New(Optional strParameters As String = "")
        If strParameters.Length > 0 Then
            VoucherInfo = strParameters
        End If
    End Sub
    ''' <summary>
    ''' Builds a query string from the parsed voucher fields and posts it, with or without the moved
    ''' file, to InvoiceUpload.aspx under the link path. Returns True only when the server's Success
    ''' response header reads TRUE in any letter case, and shows the server's Response header
    ''' otherwise.
    ''' </summary>
    Public Function UploadInvoice(Optional ByRef Filename As String = "", Optional NoFile As Boolean = False) As Boolean
        Dim strUrlCheckResp As String = ""
        Dim strNewFileName As String = ""

        ' An empty Filename keeps the DocumentFilename that was set earlier.
        If Filename.Length > 0 Then
            DocumentFilename = Filename
        End If

        Using clsWeb As New Net.WebClient
            Dim loNameValues As New NameValueCollection()
            loNameValues.Add("Company", ZENVIVIACompany)
            loNameValues.Add("SupplierAccount", mstrSupplierAccount)
            loNameValues.Add("UniqueInvoiceId", mstrInvoiceId)
            loNameValues.Add("VoucherGroup", mstrVoucherGroup)
            loNameValues.Add("VoucherNumber", mstrVoucherNumber)
            loNameValues.Add("VoucherDate", mstrDateCode)
            loNameValues.Add("User", gApp.CurrentFMAUser.UserID)
            ' Approvers are numbered consecutively from Approver1, skipping blank entries.
            Dim inx As Integer = 1
            If mstrApprovers IsNot Nothing Then
                For Each vApprover As String In mstrApprovers
                    If vApprover.Trim.Length > 0 Then
                        loNameValues.Add("Approver" & inx, vApprover)
                        inx = inx + 1
                    End If
                Next
            End If
            ' The file is moved into Processed before the server is checked, so it stays there
            ' even when the upload fails or is never attempted.
            If Not NoFile Then
                strNewFileName = MoveInvoiceFile(DocumentFilename)
            End If
            clsWeb.QueryString = loNameValues
            Try
                If URLExists(strUrlCheckResp) Then
                    If NoFile Then
                        ' With NoFile only the query-string fields are sent, with an empty string
                        ' as the body.
                        clsWeb.UploadString(GetLinkIntialPath() & "InvoiceUpload.aspx", "")
                    Else
                        clsWeb.UploadFile(GetLinkIntialPath() & "InvoiceUpload.aspx", strNewFileName)
                    End If
                    If Not clsWeb.ResponseHeaders("Success").ToUpper.Equals("TRUE") Then
                        MsgBoxTJ(clsWeb.ResponseHeaders("Response"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0, "")
                    End If

                    Return clsWeb.ResponseHeaders("Success").ToUpper.Equals("TRUE")
                Else
                    'Can't reach web site
                    MsgBoxTJ("Failed to upload the document. Unable to connect to the Server: " & vbCrLf & GetLinkIntialPath() & ". " & vbCrLf & vbCrLf & strUrlCheckResp,
                             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Catch x As Exception
                MsgBoxTJ("An error occurred while uploading the document. " & vbCrLf & vbCrLf & x.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
        End Using
    End Function
    Private Function UploadError(SystemMessage As String, FileLocation As String) As String
        Return vbCrLf & vbCrLf & SystemMessage & vbCrLf & vbCrLf &
                "The invoice will need to be approved manually. " & vbCrLf &
                "The document can be found here: " & FileLocation
    End Function
    ''' <summary>
    ''' Files the document in a Processed folder beside its own folder, or beside the parent folder
    ''' when its folder is named Processing, and returns the new full path.
    ''' </summary>
    Private Function MoveInvoiceFile(DocFileName As String) As String

        Dim strFilePath As String = ""
        Dim strFile As String = ""
        Dim int As Integer = 1 'Number added to the filename when it already exists

        strFilePath = IO.Path.GetDirectoryName(DocFileName)
        strFile = IO.Path.GetFileName(DocFileName)
        If IO.Path.GetFileName(strFilePath).Equals("Processing") Then
            ' The parent folder is taken by name, whatever the path separator, so
            ' C:\Scans\Processing\a.pdf is filed as C:\Scans\Processed\a.pdf.
            strFilePath = IO.Path.GetDirectoryName(strFilePath)
        End If

        If Not IO.Directory.Exists(strFilePath & "\Processed") Then
            IO.Directory.CreateDirectory(strFilePath & "\Processed")
        End If
        If FileExists(strFilePath & "\Processed\" & strFile) Then
            ' Finds the first free numbered name: if a.pdf and a 1.pdf both exist, the file
            ' becomes a 2.pdf.
            Do Until Not FileExists(strFilePath & "\Processed\" & IO.Path.GetFileNameWithoutExtension(strFile) & " " & int & IO.Path.GetExtension(strFile))
                int = int + 1
            Loop
            strFile = IO.Path.GetFileNameWithoutExtension(strFile) & " " & int & IO.Path.GetExtension(strFile)
        End If
        IO.File.Move(DocFileName, strFilePath & "\Processed\" & strFile)
        Return strFilePath & "\Processed\" & strFile

    End Function
    ''' <summary>
    ''' Unlike VoucherInfo, Parameters has no 3-character prefix. The same fixed fields start at
    ''' offset 0, and everything from offset 32 is the target location.
    ''' </summary>
    Public Function MoveInvoiceToFMALocation(ByRef Parameters As String) As Boolean
        Dim strSupplierAccount As String = Parameters.Substring(0, 7)
        Dim strInvoiceId As String = Parameters.Substring(7, 9)
        Dim strVoucherGroup As String = Parameters.Substring(16, 2)
        Dim strVoucherNumber As String = Parameters.Substring(18, 6)
        Dim strDateCode As String = Parameters.Substring(24, 8)
        Dim strZENVIVIALocation As String = Parameters.Substring(32).Trim
        Dim blnUploaded As Boolean = False
        Try
            ' For account 1000001, group PI and number 000123, the name is "1000001 PI-000123 "
            ' followed by the date code and ".pdf".
            Dim strFilename As String = strSupplierAccount & " " & strVoucherGroup & "-" & strVoucherNumber & " " & strDateCode & ".pdf"
            ' A location starting with http goes to UploadDocument. If that returns False,
            ' PDFSelectionMoveFileBack is called with the document and the method returns False.
            If strZENVIVIALocation.StartsWith("http") Then
                If UploadDocument(strZENVIVIALocation, ZENVIVIACompany, strFilename, DocumentFilename, 1) = False Then
                    PDFSelectionMoveFileBack(DocumentFilename)
                    Return False
                End If
            Else
                If Not IO.Directory.Exists(strZENVIVIALocation) Then
                    IO.Directory.CreateDirectory(strZENVIVIALocation)
                End If

                Dim strDocumentFileName As String = AddBackslash(strZENVIVIALocation) & strFilename
                Dim vResponse As MsgBoxResult

                ' If the user declines the replacement, nothing is copied or moved, yet the method
                ' still returns True.
                If FileExists(strDocumentFileName) Then
                    vResponse = MsgBoxTJ(LGS("msgDocumentExistsReplace", "Document already uploaded. Do you want to replace it?"),
                                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If vResponse = MsgBoxResult.Yes Then
                        IO.File.Delete(strDocumentFileName)
                        blnUploaded = True
                    End If
                Else
                    blnUploaded = True
                End If
                If blnUploaded Then
                    ' The source is first moved into Processed and then copied from there to the
                    ' location, so the copy in Processed remains.
                    IO.File.Copy(MoveInvoiceFile(DocumentFilename), strDocumentFileName)
                End If
            End If

        Catch x As Exception
            MsgBoxTJ(x.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' An empty link path counts as reachable without any request being sent. Otherwise a GET to
    ''' the link path either succeeds or fails, and RespStatus receives the status description or
    ''' the exception message. HttpWebRequest throws for error status codes, so those also return
    ''' False.
    ''' </summary>
    Public Shared Function URLExists(Optional ByRef RespStatus As String = "") As Boolean
        If GetLinkIntialPath().length = 0 Then
            Return True
        Else
            Dim objRequest As Net.HttpWebRequest = CType(Net.WebRequest.Create(New Uri(CStr(GetLinkIntialPath()))), Net.HttpWebRequest)
            Try
                Dim objResponse As Net.HttpWebResponse = CType(objRequest.GetResponse(), Net.HttpWebResponse)
                RespStatus = objResponse.StatusDescription
                objResponse.Close()
                Return True
            Catch x As Exception
                RespStatus = x.Message
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' When an invoice id is present, opens the viewer page by invoice id and supplier account.
    ''' Otherwise it uses the voucher group and number joined together (PI and 000123 give
    ''' Voucher=PI000123) plus the date code.
    ''' </summary>
    Public Sub DisplayInvoice()
        Dim psi As ProcessStartInfo

        Dim objIAPath As Object = GetLinkIntialPath()
        Dim strZENVIVIACompany As String = ""

        Try
            ' The company parsed from a "002" voucher string takes precedence over the current
            ' user's company.
            If mstrZENVIVIACompany.Length > 0 Then
                strZENVIVIACompany = mstrZENVIVIACompany
            Else
                strZENVIVIACompany = ZENVIVIACompany
            End If
            If mstrInvoiceId.Trim.Length > 0 Then
                psi = New ProcessStartInfo(objIAPath & "Secure/InvoiceViewer.aspx?Company=" & strZENVIVIACompany & "&UniqueInvoiceId=" & mstrInvoiceId & "&SupplierAccount=" & mstrSupplierAccount)
            Else
                psi = New ProcessStartInfo(objIAPath & "Secure/InvoiceViewer.aspx?Company=" & strZENVIVIACompany & "&Voucher=" & mstrVoucherGroup & mstrVoucherNumber & "&VoucherDate=" & mstrDateCode)
            End If
            Process.Start(psi)
        Catch x As Exception
            ' Fallback for when starting the URL directly fails. The default browser executable is
            ' run with the URL as one quoted argument, and any double quote inside the URL is
            ' replaced by %22 so the quoting holds.
            Try
                Dim strBrowser As String = getDefaultBrowser()
                If mstrInvoiceId.Trim.Length > 0 Then
                    Shell(strBrowser & " """ & Replace(objIAPath & "Secure/InvoiceViewer.aspx?Company=" & strZENVIVIACompany & "&UniqueInvoiceId=" & mstrInvoiceId & "&SupplierAccount=" & mstrSupplierAccount, """", "%22") & """",
                          AppWinStyle.MinimizedFocus)
                Else
                    Shell(strBrowser & " """ & Replace(objIAPath & "Secure/InvoiceViewer.aspx?Company=" & strZENVIVIACompany & "&Voucher=" & mstrVoucherGroup & mstrVoucherNumber & "&VoucherDate=" & mstrDateCode, """", "%22") & """",
                          AppWinStyle.MinimizedFocus)
                End If
            Catch n As Exception
                MsgBoxTJ("An error occurred while displaying the invoice. " & vbCrLf & vbCrLf & n.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same launch-then-fallback path as DisplayInvoice, for the enquiry page with the
    ''' given EnquiryMode.
    ''' </summary>
    Public Sub DisplayEnquiry(Optional EnquiryMode As Integer = 1)
        Dim objIAPath As Object = GetLinkIntialPath()

        Try
            Process.Start(New ProcessStartInfo(objIAPath & "Secure/InvoiceEnquiry.aspx?Company=" & ZENVIVIACompany & "&EnquiryMode=" & EnquiryMode))
        Catch x As Exception
            Try
                Shell(getDefaultBrowser() & " """ & Replace(objIAPath & "Secure/InvoiceEnquiry.aspx?Company=" & ZENVIVIACompany & "&EnquiryMode=" & EnquiryMode, """", "%22") & """", AppWinStyle.MinimizedFocus)
            Catch d As Exception
                MsgBoxTJ("An error occurred while displaying the enquiry. " & vbCrLf & vbCrLf & d.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Returns "" when no approval schema is set, and otherwise the VALUE of the LinkPath row in
    ''' that schema's CONTROL table. Callers append page names directly, so the stored value needs a
    ''' trailing slash.
    ''' </summary>
    Private Shared Function GetLinkIntialPath() As Object
        If Not CreditorApprovalSchema.Length > 0 Then
            Return ""
        Else
            Return GetField("SELECT VALUE FROM " & CreditorApprovalSchema() & ".CONTROL WHERE [KEY] = 'LinkPath'")
        End If
    End Function
    ''' <summary>
    ''' Resolves the user's http ProgId from UserChoice, unless DirectClassesRoot supplies one. It
    ''' then reads that ProgId's shell\open\command default value from HKEY_CLASSES_ROOT.
    ''' </summary>
    Private Function getDefaultBrowser(Optional DirectClassesRoot As String = "") As String
        Dim browser As String = String.Empty
        Dim key As RegistryKey = Nothing
        Try
            Dim strclassesRoot As String = DirectClassesRoot
            If DirectClassesRoot.Length = 0 Then
                ' read the default browser path from the registry
                key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\Shell\Associations\UrlAssociations\http\UserChoice", False)
                If key IsNot Nothing Then
                    strclassesRoot = key.GetValue("ProgId")
                    key.Close()
                    key = Nothing
                Else
                    strclassesRoot = "http"
                End If
            End If

            key = Registry.ClassesRoot.OpenSubKey(strclassesRoot & "\shell\open\command", False)

            ' trim off quotes
            browser = key.GetValue(Nothing).ToString().ToLower().Replace("""", "")
            ' After lower-casing and stripping quotes, the command is cut after the last ".exe",
            ' so "c:\apps\web.exe" --arg %1 becomes c:\apps\web.exe.
            If Not browser.EndsWith("exe") Then
                ' get rid of everything after the ".exe"
                browser = browser.Substring(0, browser.LastIndexOf(".exe") + 4)
            End If

        Finally
            ' Closes the current key even when a registry read throws. The exception is not caught
            ' here, so it reaches the caller.
            If key IsNot Nothing Then
                key.Close()
            End If
        End Try

        Return browser
    End Function
    ''' <summary>
    ''' Returns a status digit followed by the last and next approver ids. "9" plus six spaces means
    ''' the invoice id is not numeric, no row matched, or the query failed.
    ''' </summary>
    Friend Function ReturnInvoiceApprovalStatus() As String
        Dim strStatus As String = ""
        Try
            Dim lngInvoiceId As Long
            ' The id is parsed to a Long so it can be placed in the SQL unquoted, while the text
            ' values have their single quotes doubled.
            If Not Long.TryParse(mstrInvoiceId.Trim, lngInvoiceId) Then
                Return "9" + Space(6)
            End If
            Dim objView As DataView = GetView("SELECT I.STATUS, LA.APPROVER_USER_ID AS LAST_APPROVER, NA.APPROVER_USER_ID AS NEXT_APPROVER " &
                                    "FROM " & CreditorApprovalSchema() & ".INVOICES I " &
                                    "LEFT JOIN " & CreditorApprovalSchema() & ".USERS LA ON LA.USER_ID = I.LAST_APPROVER_ID " &
                                    "LEFT JOIN " & CreditorApprovalSchema() & ".USERS NA ON NA.USER_ID = I.NEXT_APPROVER_ID " &
                                    "WHERE I.COMPANY = '" & Replace(ZENVIVIACompany, "'", "''") & "' AND I.UNIQUE_INVOICE_ID = " & lngInvoiceId & " AND I.SUPPLIER_ACCOUNT = '" & Replace(mstrSupplierAccount, "'", "''") & "'")

            If objView.Count > 0 Then
                Dim vstatus As Object = objView(0)("STATUS")
                If vstatus = 10 OrElse vstatus = 20 OrElse vstatus = 40 Then
                    strStatus = "1"
                ElseIf vstatus = -100 Then
                    strStatus = "2"
                ElseIf vstatus = -50 OrElse vstatus = 30 Then
                    strStatus = "3"
                Else
                    strStatus = "0"
                End If

                ' A null approver becomes three spaces, while a non-null id is appended as stored,
                ' so the result is seven characters long only when the ids are three characters
                ' long. Status 30 with last approver ABC and no next approver gives "3ABC   ".
                If Not IsDBNull(objView(0)("LAST_APPROVER")) Then
                    strStatus = strStatus & objView(0)("LAST_APPROVER")
                Else
                    strStatus = strStatus & Space(3)
                End If

                If Not IsDBNull(objView(0)("NEXT_APPROVER")) Then
                    strStatus = strStatus & objView(0)("NEXT_APPROVER")
                Else
                    strStatus = strStatus & Space(3)
                End If

                Return strStatus
            Else
                Return "9" + Space(6)
            End If

        Catch x As Exception
            Return "9" + Space(6)
        End Try
    End Function
End Class
