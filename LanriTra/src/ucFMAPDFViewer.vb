''' <summary>
''' Hosts the PDF viewer either embedded in a parent window or in its own window. The host calls
''' Initialise first, which sets text, colours and the e-mail button and then opens the file;
''' DocumentLoaded then restores the saved view mode and zoom from the registry. ViewChanged writes
''' them back whenever the reader changes the view, and the Close button only raises UserClose,
''' leaving the host to call Closing_SaveFormSize and close the window.
''' </summary>
Public Class ucFMAPDFViewer

    ' Constants
    ' 16.11.2015 - Changed Root Registry Keys to the tree style
    Private Const File_Root_Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\ZENVIVIA Apps"
    ''' <summary>
    ''' Used only for the saved window size and position; the view mode and zoom values are stored
    ''' one level up, under File_Root_Registry_Key.
    ''' </summary>
    Private Const File_Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\ElteFen\ZENVIVIA Apps\PDFViewer"

    ''' <summary>
    ''' The mode is passed ByRef, so a handler can change mMode itself.
    ''' </summary>
    Public Event UserClose(ByRef Mode As ScreenMode)

    Public Enum ScreenMode
        smEmbedded = 1
        smOwnWindow = 2
    End Enum

    ''' <summary>
    ''' Set by Initialise and read by Closing_SaveFormSize; until Initialise runs it is 0, which
    ''' matches neither enum member.
    ''' </summary>
    Private mMode As ScreenMode

    Public ReadOnly Property IsDotNet() As Boolean
        Get
            ' Always True; nothing is read to produce it.
            Return True
        End Get
    End Property

    ' ***************************************************************
    ' hwnd
    '
    ' Used to return the hwnd to the parent in embedded mode
    ' ***************************************************************
    Public ReadOnly Property hwnd() As Long
        Get
            ' Handle is converted to a 64-bit value, which VB's Long holds on both 32-bit and
            ' 64-bit processes.
            Return Handle.ToInt64()
        End Get
    End Property


    ' ***************************************************************
    ' FormLanguageSetup
    '
    ' Sets all control text from the language table
    ' ***************************************************************
    Private Sub FormLanguageSetup()

        ' Top Header
        uctjFormHeader.HelpButton = True
        ' Each LGS call passes a lookup key and the English text used in the designer.
        uctjFormHeader.HelpToolTip = LGS("litHelpFormSuffix", "Help", TextSuffixes.tsNone)
        uctjFormHeader.CaptionLeft = LGS("litViewDocument", "View Document", TextSuffixes.tsNone)

        btnClose.Text = LGS("cmdClose", "Close", TextSuffixes.tsNone)

    End Sub

    ' ***************************************************************
    ' Initialise
    '
    ' Stores the screen mode and shows the document at the given path
    ' ***************************************************************
    Friend Function Initialise(Mode As ScreenMode,
                               FilePath As String) As Boolean

        ' Store the mode
        mMode = Mode

        ' Language Setup
        FormLanguageSetup()

        ' general styles
        SetBackColour(Me, FMABackColour())

        ' only show the email button for fixed format ZENVIVIA merged docuemnts
        uctjPDFPreview.ShowEmailButton = ZENVIVIAFixedFormatFilename(System.IO.Path.GetFileName(FilePath))

        ' Version Details
        Version.Text = String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        '' show the document
        uctjPDFPreview.OpenFile(FilePath)

        ' Always returns True; a file that fails to open is reported through DocumentDidNotLoad,
        ' not through this result.
        Return True

    End Function

    ' ***************************************************************
    ' Closing_SaveFormSize
    '
    ' Saves the form size and position if running in dynamic mode
    ' ***************************************************************
    Friend Sub Closing_SaveFormSize()

        ' When embedded, the parent window's size belongs to the host, so nothing is saved.
        If mMode = ScreenMode.smOwnWindow Then
            ' Save the form Size and position
            ' Only in Dynamic mode. User Window Preferences
            SaveFormSize(Me.ParentForm, File_Registry_Key)

        End If

    End Sub

    ' ***************************************************************
    ' btnClose_Click
    '
    ' close this form
    ' ***************************************************************
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' Save the current screen details
        RaiseEvent UserClose(mMode)

    End Sub

#Region "Help Code"

    ' ***********************************************************************************************************************
    ' ** Help Code
    ' ***********************************************************************************************************************
    ' We need to make sure that we convert the F1 key press to a help context
    ' in this we sort out all the parent names and call the help system routine
    ' ***************************************************************

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message,
                                               keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            ' The help header button also lands here, through a call with an empty Message.
            Case Keys.F1
                If Not DisplayHelp() Then
                    ' If help was not shown, the key goes to the normal handling. A call with an
                    ' empty Message, as from the help button, skips the base call and returns
                    ' False.
                    If msg <> Nothing Then ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
                Else
                    ProcessCmdKey = True
                End If

            Case Else
                If msg <> Nothing Then ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function

    ' ***********************************************************************************************************************
    ' ProcessKeyPreview
    '
    ' need to include this function as the up key does not trigger the process cmd key...!!!!
    ' ***********************************************************************************************************************
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' Trap for running on its own...ie not as an active mdi child
        If Me.ParentForm Is Nothing Then
            ' need to be carefull here as some functiongs will Msg = 257 but the WPAram will be the value
            If m.Msg = 257 AndAlso m.WParam.ToInt32() = Keys.F1 Then
                If Not DisplayHelp() Then
                    ProcessKeyPreview = MyBase.ProcessKeyPreview(m)
                End If

            Else
                ProcessKeyPreview = MyBase.ProcessKeyPreview(m)

            End If

        Else
            ' When hosted in a form, F1 reaches ProcessCmdKey instead, so the key is passed on
            ' unchanged.
            ProcessKeyPreview = MyBase.ProcessKeyPreview(m)
        End If

    End Function

    ' ***************************************************************
    ' DisplayHelp
    '
    ' NOTE:
    ' DisplayHelp is in two parts as we need to be able to call the help
    ' code from the control level code also, this cannot be the ProcessCmdKey
    ' function due to the internal logic of that function
    '
    ' ***************************************************************
    Private Function DisplayHelp() As Boolean
        ' Two entries: the most specific help context, then its fallback.
        Dim strParentNames(1) As String

        ' we need to follow the chain of active controls here
        ' when they are MDI children we also need to capture the mdichild value to use
        If Me.ActiveControl Is Nothing Then
            strParentNames(0) = Me.Name
            strParentNames(1) = ""
        Else
            ' For example, with "uctjPDFPreview" active this gives "ucFMAPDFVieweructjPDFPreview",
            ' with "ucFMAPDFViewer" as the fallback.
            strParentNames(0) = Me.Name & Me.ActiveControl.Name
            strParentNames(1) = Me.Name
        End If

        ' The result decides whether ProcessCmdKey and ProcessKeyPreview still pass F1 on to the
        ' base handling.
        Return hlpVIEWPDF.ProcessCmdKeyForHelp(Keys.F1, Me.ParentForm, strParentNames(0), strParentNames(1), gApp.FMADevMode)

    End Function


    ' ***************************************************************
    ' uctjFormHeader_HelpClicked
    '
    ' the help button has been clicked so call the help system
    ' ***************************************************************
    Private Sub uctjFormHeader_HelpClicked() Handles uctjFormHeader.HelpClicked
        ' Goes through ProcessCmdKey so that a click and an F1 press share one path; the empty
        ' Message stops the base handler from being called.
        Me.ProcessCmdKey(Nothing, Keys.F1)

    End Sub

#End Region

    ' ***************************************************************
    ' uctjPDFPreview_SendEmail
    '
    ' the email button has been clicked so send the document by email
    ' ***************************************************************
    Private Sub uctjPDFPreview_SendEmail(ByVal Path As String) Handles uctjPDFPreview.SendEmail

        ' The check is repeated here because only names that pass it are long enough for the
        ' Substring below. For "1234567 89-012345 Name.pdf", Substring(8, 9) gives "89-012345", so
        ' the attachment becomes "89-012345.pdf" in the temp folder.
        If ZENVIVIAFixedFormatFilename(System.IO.Path.GetFileName(Path)) Then

            Dim objValmeLin As New ValmeLin.clsEmail
            Dim strTemp As String

            'use the temp path rather than attach the session file
            'Use the name of the original letter combined with the email address and name
            strTemp = AddBackslash(System.IO.Path.GetTempPath()) & System.IO.Path.GetFileName(Path).Substring(8, 9) & ".pdf"

            ' we cant attach the actual file as it breaks the merge logic, therefore just name the temp file with the address book details

            System.IO.File.Copy(Path, strTemp, True)

            ' The temp file's own name is passed as well as its path, so the attachment carries
            ' the short name, not the source file's name.
            objValmeLin.Email("", "", System.IO.Path.GetFileName(strTemp), strTemp)

            ' Runs after Email returns, so the temp copy is kept only while the mail is being
            ' built.
            System.IO.File.Delete(strTemp)

        End If

    End Sub

    ''' <summary>
    ''' Writing on every change means the last view the reader chose is the one the next
    ''' DocumentLoaded restores.
    ''' </summary>
    Private Sub uctjPDFPreview_ViewChanged(DocViewMode As TJPDFViewer.PDFViewer.ViewMode) Handles uctjPDFPreview.ViewChanged

        ' if we are current;y showing a document then save the view details as in some cases the first toolbar icon click will re-set the viee

        If uctjPDFPreview.DocumentHasLoaded Then

            ' save it as a reg entry
            My.Computer.Registry.SetValue(File_Root_Registry_Key, "PDFViewer_ViewMode", DocViewMode, Microsoft.Win32.RegistryValueKind.DWord)
            ' The zoom percentage is stored even when the mode is not ZoomToPercentage; SetZoom
            ' reads it back only for that mode.
            My.Computer.Registry.SetValue(File_Root_Registry_Key, "PDFViewer_ViewZoom", uctjPDFPreview.DocViewZoomPercentage, Microsoft.Win32.RegistryValueKind.DWord)

        End If

    End Sub

    Private Sub uctjPDFPreview_DocumentLoaded(ByRef FilePathAndName As String) Handles uctjPDFPreview.DocumentLoaded

        ' set the correct zoom level, if saved, as default

        SetZoom()

    End Sub

    ''' <summary>
    ''' If no view mode has been saved, FitToPage is used, which matches the designer default.
    ''' </summary>
    Private Sub SetZoom()

        ' finally set the zoom (if the zoom was previously used) to ensure that the view mode has correctly defaulted first
        Dim DocMode As TJPDFViewer.PDFViewer.ViewMode = If(My.Computer.Registry.GetValue(File_Root_Registry_Key, "PDFViewer_ViewMode", TJPDFViewer.PDFViewer.ViewMode.FitToPage), TJPDFViewer.PDFViewer.ViewMode.FitToPage)

        If DocMode = TJPDFViewer.PDFViewer.ViewMode.ZoomToPercentage Then
            ' Defaults to 100 percent if a zoom mode was saved without a percentage.
            uctjPDFPreview.DocViewZoomPercentage = My.Computer.Registry.GetValue(File_Root_Registry_Key, "PDFViewer_ViewZoom", 100)
        End If

        ' view mode must be set after the percentage is set to correct the defaulting the first time
        uctjPDFPreview.DocViewMode = DocMode


    End Sub
    ' ***************************************************************
    ' ZENVIVIAFixedFormatFilename
    '
    ' run a quick check to see if the filename has the fixed format structure that we automatically generate for ZENVIVIA
    ' this is to validate the email icon
    '0123456789123
    '1-0000002468 Forename Surname.pdf
    ' ***************************************************************
    Private Function ZENVIVIAFixedFormatFilename(ByRef Filename As String) As Boolean

        ' The name must be at least 18 characters long, with a space at index 7, a hyphen at index
        ' 10 and a space at index 17. For example, "1234567 89-012345 Name.pdf" passes. Names
        ' shorter than 18 characters return False before any Substring call can go out of range.
        Return Filename.Length >= 18 AndAlso Filename.Substring(7, 1).Equals(" ") AndAlso Filename.Substring(10, 1).Equals("-") AndAlso Filename.Substring(17, 1).Equals(" ")

    End Function

    Private Sub uctjPDFPreview_DocumentDidNotLoad() Handles uctjPDFPreview.DocumentDidNotLoad

        ' This is the only feedback when a file fails to open, because Initialise still returns
        ' True.
        MsgBoxTJ(LGS("msgPDFInvailOrPasswordProtected", "Unable to open the selected PDF. It may be invalid, unavailable, or password protected."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub
End Class
