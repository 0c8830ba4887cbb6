Imports System.IO

''' <summary>
''' Holds the help viewer's paths, title, search text and language, turns them plus optional keys
''' into a command line, and starts the viewer when F1 is pressed.
''' </summary>
Friend Class clsHelp

    ''' <summary>
    ''' Every command line starts with these switches; the fragments below are appended to it, each
    ''' padded with spaces so switches stay apart.
    ''' </summary>
    Private Const constBaseArgs As String = "/unzipped /HelpFilesPath=""{0}"" /DefaultSearchText=""{1}"" "
    Private Const constKeyArg As String = " /Key=""{0}"" "
    Private Const constKeyArg2 As String = " /Key2=""{0}"" "
    Private Const constFormTitleArg As String = " /FormTitle=""{0}"" "
    Private Const constLanguage As String = " /Language=""{0}"" "

    Private mstrHelpEXEPath As String = ""
    Private mstrHelpFilePath As String = ""
    Private mstrFormTitle As String = ""
    Private mstrDefaultSearchText As String = ""
    Private mstrLanguage As String = ""

    Friend Sub New(ByRef HelpEXEPath As String, ByRef HelpFilePath As String, ByRef FormTitle As String, ByRef DefaultSearchText As String, Optional ByRef HelpLanguage As String = "")
        mstrHelpEXEPath = HelpEXEPath
        mstrHelpFilePath = HelpFilePath
        mstrFormTitle = FormTitle
        mstrDefaultSearchText = DefaultSearchText
        mstrLanguage = HelpLanguage
    End Sub

    ''' <summary>
    ''' All five properties ignore their Path argument and just read or write their field; being
    ''' Default, this one is also reached by indexing the object.
    ''' </summary>
    Default Friend Property HelpEXEPath(ByVal Path As String) As String
        Get
            HelpEXEPath = Me.mstrHelpEXEPath
        End Get
        Set(ByVal Value As String)
            Me.mstrHelpEXEPath = Value
        End Set
    End Property

    Friend Property HelpFilePath(ByVal Path As String) As String
        Get
            HelpFilePath = Me.mstrHelpFilePath
        End Get
        Set(ByVal Value As String)
            Me.mstrHelpFilePath = Value
        End Set
    End Property


    Friend Property HelpFormTitle(ByVal Path As String) As String
        Get
            HelpFormTitle = Me.mstrFormTitle
        End Get
        Set(ByVal Value As String)
            Me.mstrFormTitle = Value
        End Set
    End Property

    Friend Property HelpDefaultSearchText(ByVal Path As String) As String
        Get
            HelpDefaultSearchText = Me.mstrDefaultSearchText
        End Get
        Set(ByVal Value As String)
            Me.mstrDefaultSearchText = Value
        End Set
    End Property

    Friend Property HelpLanguage(ByVal Path As String) As String
        Get
            HelpLanguage = Me.mstrLanguage
        End Get
        Set(ByVal Value As String)
            Me.mstrLanguage = Value
        End Set
    End Property

    ''' <summary>
    ''' Example: path C:\Helps\Sales, search text orders, title Order Entry and Key K1 give the base
    ''' switches, then /FormTitle="Order Entry" and /Key="K1"; Key and Key2 are skipped when Nothing
    ''' or empty, and language when empty.
    ''' </summary>
    Friend ReadOnly Property TJHelpArguments(Optional ByVal Key As String = Nothing, Optional ByVal Key2 As String = Nothing, Optional ByVal DevMode As Boolean = False) As String
        Get
            Dim strArgs As String = String.Format(constBaseArgs, mstrHelpFilePath, mstrDefaultSearchText)
            If DevMode = True Then
                Dim strDevFolder As String
                ' Takes the last folder name of the help path; starting the backward search one
                ' character early skips a trailing backslash, so C:\Helps\Sales\ gives Sales\ and
                ' C:\Helps\Sales gives Sales.
                strDevFolder = mstrHelpFilePath.Substring(InStrRev(mstrHelpFilePath, "\", mstrHelpFilePath.Length - 1))
                strArgs = String.Format(constBaseArgs, "\\fileserver.example\Company\FMA Helps Dev\" & strDevFolder, mstrDefaultSearchText)
            End If
            strArgs += String.Format(constFormTitleArg, mstrFormTitle)

            If Not String.IsNullOrEmpty(Key) Then
                strArgs += String.Format(constKeyArg, Key)
            End If

            If Not String.IsNullOrEmpty(Key2) Then
                strArgs += String.Format(constKeyArg2, Key2)
            End If

            If mstrLanguage.Length > 0 Then
                strArgs += String.Format(constLanguage, mstrLanguage)
            End If

            TJHelpArguments = strArgs
        End Get
    End Property

    Friend Function ProcessCmdKeyForHelp(ByRef keyData As Keys,
                                         ByRef Sender As Form,
                                         Optional ByRef HelpKey As String = "",
                                         Optional ByRef HelpKey2 As String = "",
                                         Optional DevMode As Boolean = False) _
                                         As Object
        ' Any runtime error jumps to L0, so the method returns False as if the key were not F1.
        On Error GoTo L0
        Debug.Print("Windows App")

        Dim strCMD As String = ""
        ' Key choice order: an explicit HelpKey wins, then the focused control's string Tag, then
        ' the nearest ancestor with a string Tag, and finally no key at all.
        If keyData = Keys.F1 Then
            If Not HelpKey Is Nothing AndAlso HelpKey.Length > 0 Then
                ' With HelpKey set, Key2 comes from HelpKey2, else the form's Tag, else the form's
                ' Name.
                If HelpKey2.Length > 0 Then
                    strCMD = TJHelpArguments(HelpKey, HelpKey2, DevMode)
                Else
                    If Sender.Tag Is Nothing OrElse Sender.Tag.length = 0 Then
                        strCMD = TJHelpArguments(HelpKey, Sender.Name, DevMode)
                    Else
                        strCMD = TJHelpArguments(HelpKey, CType(Sender.Tag, String), DevMode)
                    End If
                End If
            ElseIf Not Sender.ActiveControl Is Nothing AndAlso TypeOf Sender.ActiveControl.Tag Is String Then
                strCMD = TJHelpArguments(CType(Sender.ActiveControl.Tag, String), Nothing, DevMode)
            Else
                Dim ctlTemp As Control = Sender.ActiveControl
                'Try to find the first parent in the control's chain that has a help key, return that one, otherwise return the parent form's key
                Do Until ctlTemp Is Nothing OrElse ctlTemp.Parent Is Nothing
                    If TypeOf ctlTemp.Parent.Tag Is String Then
                        strCMD = TJHelpArguments(CType(ctlTemp.Parent.Tag, String), Nothing, DevMode)
                        Exit Do
                    End If
                    ctlTemp = ctlTemp.Parent
                Loop
                ' Nothing in the chain had a string Tag, so the viewer opens with only the base,
                ' title and language switches.
                If strCMD.Length = 0 Then
                    strCMD = TJHelpArguments(Nothing, Nothing, DevMode)
                End If
            End If

            If strCMD.Length > 0 Then
                ' Each slash becomes a line break so the trace shows one switch per line.
                If DevMode Then gApp.TraceToFMAC("TJ Help", strCMD.Replace("/", vbNewLine))
                DisplayHelp(strCMD, DevMode)
            End If
            ' True tells the caller F1 was handled, even when DisplayHelp started nothing.
            Return True
        End If
L0:
        Return False
    End Function

    ''' <summary>
    ''' The viewer starts only if the help folder exists, otherwise nothing happens and no error is
    ''' raised; in dev mode the folder checked is the development-share folder that TJHelpArguments
    ''' builds.
    ''' </summary>
    Friend Sub DisplayHelp(ByRef CommandLineArguments As String, Optional DevMode As Boolean = False)
        If DevMode Then
            Dim strDevFolder As String = mstrHelpFilePath.Substring(InStrRev(mstrHelpFilePath, "\", mstrHelpFilePath.Length - 1))
            If Directory.Exists("\\fileserver.example\Company\FMA Helps Dev\" & strDevFolder) Then
                System.Diagnostics.Process.Start(mstrHelpEXEPath, CommandLineArguments)
            End If
        Else
            If Directory.Exists(mstrHelpFilePath) Then
                System.Diagnostics.Process.Start(mstrHelpEXEPath, CommandLineArguments)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Example: form frmOrder with txtQty focused inside panel pnlMain gives
    ''' frmOrderpnlMaintxtQty::frmOrder; directly on the form it gives frmOrdertxtQty::frmOrder, and
    ''' with nothing focused frmOrder::frmOrder.
    ''' </summary>
    Friend Function HelpKeysFromControlNames(ByRef ParentForm As Form, Optional ByVal SkipLevel As Integer = 0) As String
        Dim ctlActive As Control = GetActiveControl(ParentForm, SkipLevel)

        Dim strHelpKey2 As String
        If TypeOf ctlActive Is Form Then
            strHelpKey2 = ctlActive.Name & "::" & ctlActive.Name
        Else
            Dim strHelpKey As String = ctlActive.Name & "::" & ParentForm.Name
            If TypeOf ctlActive.Parent Is Form Then
                strHelpKey2 = ParentForm.Name & strHelpKey
            Else
                strHelpKey2 = ParentForm.Name & ctlActive.Parent.Name & strHelpKey
            End If
        End If
        Return strHelpKey2
    End Function

    ''' <summary>
    ''' Returns the form when nothing is focused, the focused control when it is not a UserControl,
    ''' and otherwise the UserControl's focused child, descending further as SkipLevel allows.
    ''' </summary>
    Private Function GetActiveControl(ByRef ParentForm As Form, Optional ByVal SkipLevel As Integer = 0) As Control
        If ParentForm.ActiveControl Is Nothing Then
            Return ParentForm
        End If

        Dim parentCtl As Control = ParentForm.ActiveControl
        If TypeOf parentCtl Is UserControl Then
            Dim tempParent = CType(parentCtl, UserControl).ActiveControl
            'added while-loop in case there are more levels of controls nested within the user controls
            If tempParent Is Nothing Then
                Return parentCtl
            Else
                If SkipLevel > 0 Then
                    Dim tempChild As Control = GetActiveControlFromControl(tempParent)
                    Dim cntr As Integer = 0
                    ' Each pass goes one level deeper, stopping after SkipLevel levels or when the
                    ' current control is not a UserControl or has no focused child; with SkipLevel
                    ' 1 and uc1 holding uc2 holding txtQty, tempParent moves from uc2 to txtQty.
                    Do Until tempChild Is Nothing Or cntr = SkipLevel
                        tempParent = tempChild
                        tempChild = GetActiveControlFromControl(tempParent)
                        cntr = cntr + 1
                    Loop
                End If
                Return tempParent
            End If
        Else
            Return parentCtl
        End If
    End Function

    ''' <summary>
    ''' Only a UserControl yields a focused child here; every other control yields Nothing, which
    ''' ends the descent in GetActiveControl.
    ''' </summary>
    Private Function GetActiveControlFromControl(ByRef ctrl As Control) As Control
        If TypeOf ctrl Is UserControl Then
            Return CType(ctrl, UserControl).ActiveControl
        Else
            Try
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End If
    End Function


End Class
