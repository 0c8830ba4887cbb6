' Exposes the host-facing side of FMAClient_Interface: write-only menu settings, status queries
' over the open WinForms forms, startup through Initialise and shutdown through Quit. Initialise
' stores the host object in the shared gApp. Quit later uses gApp to notify the host and detach
' embedded forms, then clears it; a failed Initialise sets a flag that makes IsRunning report
' False. IsActive, ActiveFormsList and Quit read the same shared state: Application.OpenForms, the
' statement-generation thread and the four embedded-form fields. PreLoadFMAApps can be called on
' its own to warm up method compilation on a separate thread.
Imports LanriTra.modAppPublic
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports LanriTra.modLanguage
Imports LanriTra.modFormatting
Imports LanriTra.SQLConstantFields
Imports LanriTra.frmFMASearch
Imports System.Reflection
Imports System.Threading


Partial Public Class FMAClient_Interface

    ''' <summary>
    ''' Whatever value is assigned, True or False, the auto-close flag is set and Quit runs at once.
    ''' Quit then also closes forms that do not belong to this product and skips its still-open
    ''' error.
    ''' </summary>
    Public WriteOnly Property FMAAutoClose() As Boolean
        Set(bolNewValue As Boolean)
            IsFMAAutoClose = True
            Quit()
        End Set
    End Property

    ''' <summary>
    ''' The three menu setters store the value unchanged in class fields, with no checks.
    ''' </summary>
    Public WriteOnly Property FMAMenuParentText() As String
        Set(value As String)
            mstrFMAMenuParentText = value
        End Set
    End Property

    Public WriteOnly Property FMAMenuText() As String
        Set(value As String)
            mstrFMAMenuText = value
        End Set
    End Property

    Public WriteOnly Property FMAMenuNumber() As String
        Set(value As String)
            mstrFMAMenuNumber = value
        End Set
    End Property

    ''' <summary>
    ''' The operating system's id for the current process, widened to Long.
    ''' </summary>
    Public ReadOnly Property ProcessId() As Long
        Get
            Return Process.GetCurrentProcess.Id
        End Get
    End Property

    ''' <summary>
    ''' Returns the same fixed text every time, whatever the state.
    ''' </summary>
    Public ReadOnly Property BSTest() As String
        Get
            Return "This is a Test"
        End Get
    End Property


    ''' <summary>
    ''' Scans open forms from the newest down for a search form whose own IsModal is True, focuses
    ''' the first one found and returns True. If none is found, the property name used as the return
    ''' value still holds its default, so the result is False.
    ''' </summary>
    Public ReadOnly Property IsModal() As Boolean
        Get
            For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                If Application.OpenForms.Item(i).Name = "frmFMASearch" Then
                    If CType(Application.OpenForms.Item(i), frmFMASearch).IsModal = True Then
                        Application.OpenForms.Item(i).Focus()
                        Return True
                    End If
                End If
            Next i
            Return IsModal
        End Get
    End Property

    ''' <summary>
    ''' After a failed Initialise this is False whatever forms exist. Otherwise it is True while any
    ''' form is open or the host object from Initialise is still set. Quit clears that object, so
    ''' after a clean Quit with no forms left this reports False.
    ''' </summary>
    Public ReadOnly Property IsRunning() As Boolean
        Get
            If mblnFailedToInitialise Then
                Return False
            Else
                Return (Application.OpenForms.Count > 0 Or gApp IsNot Nothing)
            End If

        End Get
    End Property


    ''' <summary>
    ''' True when any visible form carries this product's name, or when the statement thread exists
    ''' and its documents are not yet closed. A running statement job therefore counts as active
    ''' even with no visible window; otherwise the implicit return value, False, comes back.
    ''' </summary>
    Public ReadOnly Property IsActive() As Boolean
        Get
            Dim iLoop As Integer
            For iLoop = 0 To Application.OpenForms.Count - 1
                If Application.OpenForms.Item(iLoop).ProductName = My.Application.Info.ProductName Then
                    If Application.OpenForms.Item(iLoop).Visible = True Then
                        Return True
                    End If
                End If
            Next iLoop
            If ProdDocsClosed = False And Not threadGenerateStatements Is Nothing Then
                Return True
            End If
            Return IsActive
        End Get
    End Property

    ''' <summary>
    ''' Builds a newline-separated list in three parts: captions of visible forms (the search form
    ''' only when IncludeSearch is True), then the statement form's caption if that job runs and the
    ''' caption is not already listed, then a fixed label for each embedded-form field that is set.
    ''' Example: visible forms "Customers" and "Ledger" with only the GRN form set give three lines:
    ''' Customers, Ledger, GRN Matching.
    ''' </summary>
    Public ReadOnly Property ActiveFormsList(Optional IncludeSearch As Boolean = False) As String
        Get
            Dim iLoop As Integer = 0
            Dim strFormsList As String = ""

            For iLoop = 0 To Application.OpenForms.Count - 1
                If Application.OpenForms.Item(iLoop).Visible = True Then
                    If Application.OpenForms.Item(iLoop).Name <> "frmFMASearch" Or IncludeSearch = True Then
                        ' A separator is added only once the list already has text, so the result
                        ' never starts with a blank line.
                        If strFormsList.Length > 0 Then strFormsList = strFormsList & vbNewLine
                        strFormsList = strFormsList & Application.OpenForms.Item(iLoop).Text
                    End If
                End If
            Next iLoop
            If ProdDocsClosed = False And Not threadGenerateStatements Is Nothing Then
                If Not strFormsList.Contains(ProdDocsFormCaption) Then
                    If strFormsList.Length > 0 Then strFormsList = strFormsList & vbNewLine
                    If Not ProdDocsFormCaption Is Nothing Then strFormsList = strFormsList & ProdDocsFormCaption
                End If
            End If
            If Not fGRNMatching Is Nothing Then
                If strFormsList.Length > 0 Then strFormsList = strFormsList & vbNewLine
                strFormsList = strFormsList & "GRN Matching"
            End If
            If Not fFMAAAdvancedExport Is Nothing Then
                If strFormsList.Length > 0 Then strFormsList = strFormsList & vbNewLine
                strFormsList = strFormsList & "Advanced Export"
            End If
            If Not ucpdfsInvPDFInvoiceSelection Is Nothing Then
                If strFormsList.Length > 0 Then strFormsList = strFormsList & vbNewLine
                strFormsList = strFormsList & "PDF Selection"
            End If
            If Not fasApproverSelection Is Nothing Then
                If strFormsList.Length > 0 Then strFormsList = strFormsList & vbNewLine
                strFormsList = strFormsList & "Approver Selection"
            End If
            Return strFormsList
        End Get
    End Property

    ''' <summary>
    ''' Pass-through to the module routine of the same name; the ByRef arguments are handed on as
    ''' they are.
    ''' </summary>
    Public Sub ZipFileCreate(ByRef ZipSourceFolder As String, ByRef ZipDestinationFile As String, ByRef Password As String)
        modAppPublic.ZipFileCreate(ZipSourceFolder, ZipDestinationFile, Password)
    End Sub

    ''' <summary>
    ''' Shuts down in a fixed order: stop the statement job, release modal search forms, detach
    ''' embedded forms from the host, close or dispose the remaining forms newest first, refuse to
    ''' finish if any form is still open, then close help windows and drop the host reference.
    ''' strFunction records the current step, so the catch block's message says where closing
    ''' failed. The still-open check also reports through that catch.
    ''' </summary>
    Public Sub Quit()
        Dim strFunction As String = ""
        Try
            ' Signals the statement-generation thread to close its form and gives it half a second
            ' before the forms below are walked.
            If Not threadGenerateStatements Is Nothing Then
                ProdDocsCloseForm = True
                System.Threading.Thread.Sleep(500)
            End If
            Dim iLoop As Integer

            If Application.OpenForms.Count > 0 Then
                ' Clearing IsModal on every search form first means none still reports itself as
                ' modal while the later steps run.
                For iLoop = Application.OpenForms.Count - 1 To 0 Step -1
                    If iLoop <= Application.OpenForms.Count - 1 Then
                        strFunction = Application.OpenForms.Item(iLoop).Name & "/modal " & CStr(iLoop) & " " & CStr(Application.OpenForms.Count)
                        If Application.OpenForms.Item(iLoop).Name = "frmFMASearch" Then
                            CType(Application.OpenForms.Item(iLoop), frmFMASearch).IsModal = False
                        End If
                    End If
                Next iLoop
            End If

            ' Each embedded form is announced to the host with a code, removed from the host's
            ' embedded list and disposed. Approver selection sends "00"; the other three send "0".
            If Not fGRNMatching Is Nothing Then
                gApp.SendDataToFMA("0")
                gApp.EmbeddedForms_Remove(fGRNMatching)
                fGRNMatching.Dispose()
            End If

            If Not fFMAAAdvancedExport Is Nothing Then
                gApp.SendDataToFMA("0")
                gApp.EmbeddedForms_Remove(fFMAAAdvancedExport)
                fFMAAAdvancedExport.Dispose()
            End If

            If Not ucpdfsInvPDFInvoiceSelection Is Nothing Then
                gApp.SendDataToFMA("0")
                gApp.EmbeddedForms_Remove(ucpdfsInvPDFInvoiceSelection)
                ucpdfsInvPDFInvoiceSelection.Dispose()
            End If

            If Not fasApproverSelection Is Nothing Then
                gApp.SendDataToFMA("00")
                gApp.EmbeddedForms_Remove(fasApproverSelection)
                fasApproverSelection.Dispose()
            End If

            If Application.OpenForms.Count > 0 Then
                ' Walks backwards because closing or disposing a form removes it from OpenForms.
                ' The extra index check covers a close that removes more than one form at once.
                For iLoop = Application.OpenForms.Count - 1 To 0 Step -1
                    If iLoop <= Application.OpenForms.Count - 1 Then
                        strFunction = Application.OpenForms.Item(iLoop).Name & "/close " & CStr(iLoop) & " " & CStr(Application.OpenForms.Count)
                        If Application.OpenForms.Item(iLoop).Name = "frmFMASearch" Then
                            ' When the host reports a lost connection, forms are disposed
                            ' outright; otherwise Close is used, and DoEvents lets the close
                            ' messages run before the next index.
                            If gApp.LostConnection > 0 Then
                                gTrace.Trace("Quit - Dispose open frmFMASearch")
                                Application.OpenForms.Item(iLoop).Dispose()
                                Application.DoEvents()
                            Else
                                gTrace.Trace("Quit - Close open frmFMASearch")
                                Application.OpenForms.Item(iLoop).Close()
                                Application.DoEvents()
                            End If
                        ElseIf Application.OpenForms.Item(iLoop).Name = "frmFMAWSO" Then
                            gTrace.Trace("Quit - Dispose open frmFMAWSO")
                            Application.OpenForms.Item(iLoop).Dispose()
                            Application.DoEvents()
                        ElseIf Application.OpenForms.Item(iLoop).ProductName = My.Application.Info.ProductName Or Application.OpenForms.Item(iLoop).ProductName.Contains("ComponentOne") Then

                            ' The count taken before Close shows whether the form actually left
                            ' OpenForms. If the count is unchanged, the close did not take effect
                            ' (for example, a FormClosing handler cancelled it), and the form is
                            ' disposed instead.
                            Dim iCount As Integer = Application.OpenForms.Count
                            If gApp.LostConnection > 0 Then
                                gTrace.Trace("Quit - Dispose open form:-" & Application.OpenForms.Item(iLoop).ProductName)
                                Application.OpenForms.Item(iLoop).Dispose()
                                Application.DoEvents()
                            Else
                                gTrace.Trace("Quit - Close open form:-" & Application.OpenForms.Item(iLoop).ProductName)
                                Application.OpenForms.Item(iLoop).Close()
                                Application.DoEvents()
                                If iCount = Application.OpenForms.Count Then
                                    Application.OpenForms.Item(iLoop).Dispose()
                                    Application.DoEvents()
                                End If
                            End If

                        ElseIf IsFMAAutoClose = True Then
                            Dim iCount As Integer = Application.OpenForms.Count
                            If gApp.LostConnection > 0 Then
                                gTrace.Trace("Quit - Auto Dispose open form:-" & Application.OpenForms.Item(iLoop).ProductName)
                                Application.OpenForms.Item(iLoop).Dispose()
                                Application.DoEvents()
                            Else
                                gTrace.Trace("Quit - Auto Close open form:-" & Application.OpenForms.Item(iLoop).ProductName)
                                Application.OpenForms.Item(iLoop).Close()
                                Application.DoEvents()
                                If iCount = Application.OpenForms.Count Then
                                    Application.OpenForms.Item(iLoop).Dispose()
                                    Application.DoEvents()
                                End If
                            End If
                        End If
                    End If
                Next iLoop
            End If

            ' Example: two forms left, one titled "Invoices" and an untitled one named "frmX",
            ' give "2 still open, Invoices, frmX". Raising the error jumps straight to the catch,
            ' so help windows stay open and gApp stays set.
            If Application.OpenForms.Count > 0 And IsFMAAutoClose = False Then
                Dim strStillOpen As String = CStr(Application.OpenForms.Count) & " still open"
                For iLoop = 0 To Application.OpenForms.Count - 1
                    If iLoop <= Application.OpenForms.Count - 1 Then
                        strFunction = Application.OpenForms.Item(iLoop).Name & "/still open " & CStr(iLoop) & " " & CStr(Application.OpenForms.Count)
                        Dim strForm As String = Application.OpenForms.Item(iLoop).Text.Trim
                        ' Falls back from caption to form name to product name to "?" so each
                        ' entry has some label.
                        If strForm.Length = 0 Then strForm = Application.OpenForms.Item(iLoop).Name.Trim
                        If strForm.Length = 0 Then strForm = Application.OpenForms.Item(iLoop).ProductName
                        If strForm.Length = 0 Then strForm = "?"
                        strStillOpen = strStillOpen & ", " & strForm
                    End If
                Next iLoop
                gTrace.Trace("Quit - Forms still open:-" & strStillOpen)
                Err.Raise(vbObjectError, My.Application.Info.Title & ".FMAClient_Interface.Unload", My.Application.Info.Title & " is unable to close at this time. (" & strStillOpen & ")")
            End If
            strFunction = "Debtor Statements"

            'Make damn sure TJHelp has shut
            strFunction = "Close helps"

            ' Help slots are walked from index 1. Each slot still set is sent the close request
            ' and then cleared.
            For j As Integer = 1 To gHelp.Count - 1
                If Not gHelp(j) Is Nothing Then
                    gTrace.Trace("Quit - Help still open:-" & CStr(j))
                    gHelp(j).DisplayHelp(gHelp(j).TJHelpArguments("CloseHelp"))
                    gHelp(j) = Nothing
                End If
            Next

            ' Clearing gApp is what lets IsRunning turn False once no forms remain. The forced
            ' collection then runs with that reference gone.
            gApp = Nothing 'Unload gapp reference
            GC.Collect()
        Catch ex As Exception
            MsgBoxTJ("An error occured closing " & My.Application.Info.Title & " (" & strFunction & ")", MessageBoxButtons.OK, MessageBoxIcon.Warning, , , , ex)
        End Try
    End Sub


    ''' <summary>
    ''' Must run before any member that uses gApp. The failure flag is cleared first so a retry
    ''' starts clean. Any error jumps to FAILED, which shows a warning and sets the flag again.
    ''' FMACApp is an Object, so the members called on it are resolved at run time.
    ''' </summary>
    Public Sub Initialise(ByRef FMACApp As Object)

        mblnFailedToInitialise = False

        On Error GoTo FAILED
        Dim strFunction As String = ""
        'Set the gApp object for the whole application(constructor)
        gApp = FMACApp
        ' The user ID feeds both the version entry in the events log and the trace user name
        ' below.
        mstrFMAUserID = FMACApp.CurrentFMAUser.UserID

        InitialiseCultureFormatting(Thread.CurrentThread.CurrentCulture, FMACApp.CurrentFMAUser.Company.Number)

        'Put in a log msg
        AddToEventsLog(FMACApp.SessionNumber, mstrFMAUserID, "APPS", modLogEvents.EventsRecType.ertLogVersion, , modLogEvents.EventsStartEnd.eseVersion, "000")
        gTrace.UserName = mstrFMAUserID

        ' The assembly location is looked up only on the first call. Later calls reuse the cached
        ' file info, whose folder anchors the help executable path.
        If FMAAppsAssemblyDir Is Nothing Then
            Dim MyAsm As Reflection.Assembly = Reflection.Assembly.GetAssembly(MyBase.GetType) 'Get the current executing assembly
            FMAAppsAssemblyDir = New System.IO.FileInfo(MyAsm.Location) 'Used for getting at the FMAApps folder
        End If

        ' A language tag ending in "US" becomes "us"; any other tag keeps its first two letters.
        ' So "en-US" gives "us", "en-GB" gives "en" and "de-DE" gives "de".
        mstrHelpLanguage = LanguageCultureFromFMALanguageCode(gApp.CurrentFMAUser.Company.Language).IetfLanguageTag
        If mstrHelpLanguage.EndsWith("US") Then
            mstrHelpLanguage = "us"
        Else
            mstrHelpLanguage = mstrHelpLanguage.Substring(0, 2)
        End If

        mstrHelpPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & HelpPathMiddle
        mstrHelpEXEPath = FMAAppsAssemblyDir.Directory.FullName & "\Help Files\TJHelp.exe"

        RegistryCheck()

        Exit Sub

FAILED:
        If strFunction <> "" Then
            MsgBoxTJ(strFunction, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MsgBoxTJ("Unable to Initialise " & My.Application.Info.Title & vbNewLine & vbNewLine & Err.Description, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        mblnFailedToInitialise = True
    End Sub

    ''' <summary>
    ''' Deletes the named subkey tree under the current user when it can be opened. With On Error
    ''' Resume Next, any failure here is ignored and never reaches Initialise's handler.
    ''' </summary>
    Private Sub RegistryCheck()
        Dim subKey As Object
        On Error Resume Next
        subKey = My.Computer.Registry.CurrentUser.OpenSubKey("HKEY_CURRENT_USER\SOFTWARE\ElteFen")
        If subKey IsNot Nothing Then
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("HKEY_CURRENT_USER\SOFTWARE\ElteFen")
        End If
    End Sub

    ''' <summary>
    ''' Returns immediately. The compilation work runs on a new thread at below-normal priority so
    ''' it competes less with the UI thread.
    ''' </summary>
    Public Sub PreLoadFMAApps()
        Dim processModulesThread = New System.Threading.Thread(AddressOf LoadAssAndMethods) With {.Priority = ThreadPriority.BelowNormal}
        processModulesThread.Start()
    End Sub


    ''' <summary>
    ''' Forces JIT compilation of every method declared on every type in this assembly, public or
    ''' not, static or instance, so later first calls skip that cost. A method whose preparation
    ''' throws is skipped and the loop carries on.
    ''' </summary>
    Private Sub LoadAssAndMethods()
        Dim assemblyTypes() As Type = System.Reflection.Assembly.GetExecutingAssembly.GetTypes
        For Each runtimeType As Type In assemblyTypes
            For Each methodInfo As MethodInfo In runtimeType.GetMethods(BindingFlags.DeclaredOnly Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
                Try
                    System.Runtime.CompilerServices.RuntimeHelpers.PrepareMethod(methodInfo.MethodHandle)
                Catch ex As Exception

                End Try
            Next
        Next
    End Sub

End Class
