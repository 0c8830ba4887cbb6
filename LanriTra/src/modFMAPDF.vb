Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Module modFMAPDF

	''' <summary>
	''' Tries up to three sources and returns the path of the PDF to show, or an empty string when
	''' there is nothing to show. First, a location record for the voucher group gives either a web
	''' address, which is downloaded, or a share folder, which is probed. Next, a matching sales
	''' invoice renders its own PDF. If both give nothing, the external component is asked.
	''' DeleteTempFile is set True only for temporary files.
	''' </summary>
	Public Function OpenPDF(ByVal Params As String, ByRef DeleteTempFile As Boolean, ByRef MessageBox As Boolean) As String

		'   Purpose : Generates a PDF from FMA and then displays it in the PDF Viewer
        Dim oView As DataView = Nothing, Company As String, NumStr As String, GrpStr As String, JournalNo As String
        Dim VoucherDate As String
		Dim LocationBase As String, DocLocation As String
		Dim FileName As String, FullPath As String, TempFullPath As String

		'   Extract Params
		Company = Mid(Params, 2, 3)
		' Params is fixed-width and 1-based, and its first character is skipped: company in 2-4,
		' number in 5-11, group in 12-13, journal in 14-19, and the date as yyyymmdd in 20-27.
		NumStr = Mid(Params, 5, 7)
		GrpStr = Mid(Params, 12, 2)
		JournalNo = Mid(Params, 14, 6)
		VoucherDate = Mid(Params, 20, 8)

		DocLocation = ""
		LocationBase = ""
		FileName = ""
		FullPath = ""
		TempFullPath = ""

		'   Is there a PDF in the Document Management System
		oView = GetFMAPDFView("FMA_VOUCHER_TYPES", Company)
		' Only the first voucher-type row for this group is used. Its one-character ZY_LOCATION is
		' the key into the location records.
		oView.RowFilter = "T71_VOUCHER_GROUP='" & GrpStr & "'"
		If oView.Count > 0 Then

			Dim DocLocationKey As String
			'   Get LOCATION_KEY
			DocLocationKey = oView.Item(0)("ZY_LOCATION").ToString

			Dim oView2 As DataView
			'   Look up LOCATION_KEY in FMA_DOCUMENT_LOCATIONS
			oView2 = GetFMAPDFView("FMA_DOCUMENT_LOCATIONS", Company)
			oView2.RowFilter = "LOCATION_KEY='" & DocLocationKey & "'"
			If oView2.Count > 0 Then

				'   We've got a location
				LocationBase = oView2.Item(0)("LOCATION").ToString

				' A web location always ends the method in this branch, so the share and invoice
				' sources are never tried for it. If a temp file with the same name already
				' exists, the method returns an empty string and clears MessageBox.
				If LocationBase.StartsWith("http") Then
					FileName = NumStr & " " & GrpStr & "-" & JournalNo & " " & VoucherDate & ".pdf"
					TempFullPath = System.IO.Path.GetTempPath & FileName
					If System.IO.File.Exists(TempFullPath) Then
						MessageBox = False
						Return ""
					Else
						If DownloadDocument(LocationBase, Company, FileName, TempFullPath) Then
							DeleteTempFile = True
							Return TempFullPath
						Else
							Return ""
						End If
					End If
				End If

				'   Check it exists
				DocLocation = modAppPublic.AddBackslash(LocationBase)
				Dim Year As String, ShortYear As String, Month As String, Day As String
				Dim DocExists As Boolean
				Year = Mid(VoucherDate, 1, 4)
				ShortYear = Mid(VoucherDate, 3, 2)
				Month = Mid(VoucherDate, 5, 2)
				Day = Mid(VoucherDate, 7, 2)
				DocExists = False

				' %year% is replaced case-insensitively with the first four date characters. For
				' example, a date of 20240315 turns "Pdf\%year%\" into "Pdf\2024\" before the file
				' name is appended.
				DocLocation = Replace(DocLocation, "%year%", Year, 1, -1, CompareMethod.Text)
				DocLocation = DocLocation & NumStr & " " & GrpStr & "-" & JournalNo & " " & VoucherDate & ".pdf"
				' Any error while checking is treated the same as a missing file.
				Try
					DocExists = modAppPublic.FileExists(DocLocation)
				Catch ex As Exception

				End Try
				If Not DocExists Then DocLocation = ""

			End If
		End If

		Dim oInv As DataView
		' Quotes in the values are doubled before they go into the SQL text.
		oInv = GetView("SELECT * FROM FMA_INV.INVOICES WHERE COMPANY = '" & Replace(Company, "'", "''") & "' AND VOUCHER_GROUP = '" & Replace(GrpStr, "'", "''") & "' AND VOUCHER_NUMBER = '" & Replace(JournalNo, "'", "''") & "'", False)

		' This runs even when a share copy was found, so a matching invoice replaces that path.
		If oInv.Count > 0 Then
			'   We've got an AR document, so generate our own PDF
			Dim Doc As New clsActiveReports(clsActiveReports.arDocument.ardFMASalesInvoice, Company) With {.DocumentId = CInt(oInv(0).Item("INVOICE_ID"))}

			Dim strPath As String
			strPath = System.IO.Path.GetTempPath()

			Dim strFilename As String
			strFilename = System.IO.Path.GetRandomFileName()

			Dim blnEmail As Boolean
			blnEmail = False

			Dim blnFax As Boolean
			blnFax = False

			Dim blnReturnTempFile As Boolean
			blnReturnTempFile = True

			Dim blnReturnBytes As Boolean
			blnReturnBytes = False

			Dim PrintSettings As New Printing.PrinterSettings()
			Dim EmailMessage As String = ""
			Dim EmailRecipient As String = ""

			' Writes to the temp folder under a random name, with email, fax and byte output all
			' off.
			Doc.GenerateDocument(blnEmail, blnFax, strFilename, blnReturnTempFile, strPath, blnReturnBytes, PrintSettings, Company, EmailMessage, EmailRecipient, False, "")

			' The caller is told to delete this generated file after viewing it.
			DocLocation = strPath & strFilename & ".pdf"
			DeleteTempFile = True

		End If

		'   Check the Location exists
		If DocLocation.Length = 0 Then

			Dim FMAInterface As Object
			' The component is created late-bound, which Option Strict Off allows. It is created
			' outside the Try, so a failure to create it reaches the caller.
			FMAInterface = CreateObject("FMAInvGen.FMAClient_Interface")

			Try

				'   WinTouch window is still open or there is no PDF in Document Management
				FMAInterface.Initialise(gApp)

				' The component's reply replaces Params. A reply of Nothing leaves DocLocation
				' empty.
				Params = FMAInterface.Communicate(True, Params)

				'       If it's a path to a PDF then show it, otherwise FMA has already diplayed it.
				If Params IsNot Nothing Then
					DocLocation = Params
					DeleteTempFile = True
				End If
			Catch ex As Exception
				gTrace.TraceException(ex)
				MsgBoxTJ("An error occurred while generating a PDF." & vbCrLf & vbCrLf & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
			Finally
				' Quits and releases the component on every path. The forced collection and
				' finalizer wait drain pending finalizers before returning.
				If FMAInterface IsNot Nothing Then
					FMAInterface.Quit()
					FMAInterface = Nothing
					GC.Collect()
					GC.WaitForPendingFinalizers()
				End If
			End Try
		End If

		Return DocLocation

	End Function

	''' <summary>
	''' Makes the same exchange as the last step of OpenPDF, but any exception propagates to the
	''' caller after Quit is called. Returns whatever the component replies.
	''' </summary>
	Public Function GetPDFFromFMA(ByVal Params As String) As String
		'   Purpose : Returns a PDF from FMA as a File Path

		Dim FMAInterface As Object
		FMAInterface = CreateObject("FMAInvGen.FMAClient_Interface")
		Try
			FMAInterface.Initialise(gApp)
			Params = FMAInterface.Communicate(True, Params)
		Finally
			FMAInterface.Quit()
			FMAInterface = Nothing
		End Try
		Return Params

	End Function

	''' <summary>
	''' Reads fixed-width parameter records from EUROBS.ESPPAR as named columns cut out with Substr.
	''' Rows are selected by a PAR_DBKEY prefix of "0", then the company, then the table id. For
	''' example, company ABC and table 71 give LIKE '0ABC71%'. Names outside the three known tables
	''' leave SQL empty.
	''' </summary>
	Private Function GetFMAPDFView(ByVal TableName As String, ByVal Company As String) As DataView

		Dim TableId As String
		TableId = ""

		Dim SQL As String
		SQL = ""

		If InStr(";FMA_VOUCHER_TYPES;FMA_SHARED_TABLES;FMA_DOCUMENT_LOCATIONS;",
				 ";" & UCase(TableName) & ";") > 0 Then

			Select Case UCase(TableName)

				Case "FMA_VOUCHER_TYPES"
					'           Select [71] record
					TableId = "71"
					SQL = "Select " &
						   "'" & Replace(Company, "'", "''") & "' AS T71_CO, " &
						   "Substr(PAR_DBKEY,9,2) AS T71_VOUCHER_GROUP, " &
						   "Substr(PAR_DATA,1,20) AS T71_VOUCHER_DESC, " &
						   "Substr(PAR_DATA,22,3) AS Menu_Key, " &
						   "Substr(PAR_DATA,26,3) AS T71_USAGE_CODE, " &
						   "Substr(PAR_DATA,30,1) AS Batch_Totals_REQD, " &
						   "Substr(PAR_DATA,31,1) AS Voucher_Control, " &
						   "Substr(PAR_DATA,33,2) AS Text_Key, " &
						   "Substr(PAR_DATA,36,2) AS Tax_Type, " &
						   "Substr(PAR_DATA,39,2) AS Currency_Code, " &
						   "Substr(PAR_DATA,42,1) AS Extra_REF, " &
						   "Substr(PAR_DATA,44,1) AS Sign, " &
						   "Substr(PAR_DATA,46,2) AS REF_VOU_GRP, " &
						   "Substr(PAR_DATA,49,1) AS Match_Flag, " &
						   "Substr(PAR_DATA,50,3) AS Contra, " &
						   "Substr(PAR_DATA,54,1) AS Auto_Line, " &
						   "Substr(PAR_DATA,56,7) AS Auto_Account, " &
						   "Substr(PAR_DATA,64,2) AS Security, " &
						   "Substr(PAR_DATA, 67, 3) As Menu, " &
						   "Substr(PAR_DATA, 52, 1) AS ZY_LOCATION"

				Case "FMA_SHARED_TABLES"
					'           Select [T1] record
					TableId = "T1"
					SQL = "Select " &
						   "Substr(PAR_DBKEY, 9, 2) as FMA_TABLE_ID, " &
						   "RTrim(Substr(PAR_DATA, 1, 3)) as FMA_COMPANY"

				Case "FMA_DOCUMENT_LOCATIONS"
					'           Select [ZY] record
					TableId = "ZY"
					SQL = "Select " &
					   "Substr(PAR_DBKEY, 10, 1) as LOCATION_KEY, " &
					   "RTrim(LTrim(Substr(PAR_DATA, 1, 69))) as LOCATION"

			End Select

			SQL &= " From EUROBS.ESPPAR"

			Dim CompanyString As String
			' The shared-tables list is always read for the given company itself. Every other
			' table first asks that list which company holds it, and this is what stops
			' GetSharedCompany's own call from recursing further.
			If TableId = "T1" Then
				CompanyString = Company
			ElseIf TableId = "56" Then
				CompanyString = GetSharedCompany("55", Company)
			Else
				CompanyString = GetSharedCompany(TableId, Company)
			End If

			SQL &= " Where PAR_DBKEY Like '0" & Replace(CompanyString, "'", "''") & TableId & "%'"

		End If

		SQL = modDatabase.SQLSpecificDB(SQL)
		Return GetView(SQL, False)

	End Function

	''' <summary>
	''' Returns the company that holds table TableId for CurrentCompany, taken from the
	''' shared-tables list. If zero or several rows match, it falls back to CurrentCompany.
	''' </summary>
	Public Function GetSharedCompany(ByVal TableId As String, ByVal CurrentCompany As String) As String

		Dim oView As DataView
		oView = GetFMAPDFView("FMA_SHARED_TABLES", CurrentCompany)
		oView.RowFilter = "FMA_TABLE_ID = '" & TableId & "'"

		If oView.Count = 1 Then
			GetSharedCompany = oView(0)("FMA_COMPANY").ToString
		Else
			GetSharedCompany = CurrentCompany
		End If

	End Function

End Module
