Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Text

''' <summary>
''' Passes a help topic key between two instances of the viewer through the Windows WM_COPYDATA
''' message. The starting instance calls SendHelpKey, which finds the running viewer by its exact
''' window title and sends the key as UTF-16 bytes. The running viewer's form hands each incoming
''' message to WndProcHelpKeyHandler, which decodes the bytes and either closes the form on
''' "CloseHelp" or selects the topic and brings the window forward. Both sides share the CopyData
''' layout, whose three fields line up with the native COPYDATASTRUCT: the character count, the byte
''' count and the data pointer.
''' </summary>
Module modInterProcessComms

    Private Const WM_COPYDATA As Int32 = &H4A
    Private Const SW_SHOWNORMAL As Integer = 1

    ''' <summary>
    ''' Field order and types must match the native COPYDATASTRUCT, because Windows reads the byte
    ''' count and the pointer from these positions when it copies the data to the receiving process.
    ''' </summary>
    Private Structure CopyData
        Public KeyLength As System.IntPtr               ' The length of the key string (not including the NULL terminator if your string has one)
        Public KeyBytesLength As Int32                  ' The size of the key array in bytes
        Public KeyPointer As IntPtr                     ' A pointer to the main string you wish to pass
    End Structure


    Private Declare Ansi Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As CopyData) As Boolean
    End Function

    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function


    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Int32) As Boolean
    End Function

    Public Function SendHelpKey(ByRef FullWindowTitle As String, ByRef HelpKey As String) As Boolean

        Dim hWnd As System.IntPtr
        Dim ClassName As String
        Dim returnVal As Boolean

        ClassName = Nothing    ' Can't find class in .Net :-(

        ' With no class name, FindWindow matches any top-level window whose title equals
        ' FullWindowTitle exactly; zero means no such window was found.
        hWnd = FindWindow(ClassName, FullWindowTitle)

        If hWnd = 0 Then
            ' Other window is not running
            Debug.Print("Other window wasn't running")
            Return False
        End If

        ' Other window is running


        ' To pass a string, convert it to an array of bytes (as shown below)
        ' and pass it as a pointer (to the first byte in the array)
        If HelpKey Is Nothing Then HelpKey = String.Empty
        Dim KeyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(HelpKey)
        Dim cds As CopyData
        ' Pinning keeps the garbage collector from moving the array while Windows reads it through
        ' KeyPointer during the send.
        Dim KeyHandle As GCHandle = GCHandle.Alloc(KeyBytes, GCHandleType.Pinned)
        Try
            With cds
                .KeyLength = New IntPtr(HelpKey.Length) ' + 1 For a NULL-terminated string
                .KeyBytesLength = KeyBytes.Length
                .KeyPointer = KeyHandle.AddrOfPinnedObject
            End With

            ' SendMessage waits until the other window has handled the message, so the pinned
            ' array can be released afterwards; the result is True only when the receiver sets a
            ' non-zero Msg.Result, as WndProcHelpKeyHandler does.
            returnVal = SendMessage(hWnd, WM_COPYDATA, 0, cds)
        Finally
            If KeyHandle.IsAllocated Then
                ' release the lock on the MyKey array...
                KeyHandle.Free()
            End If
        End Try

        Debug.Print(HelpKey)
        Return returnVal

    End Function

    Public Function WndProcHelpKeyHandler(ByRef Msg As Windows.Forms.Message, ByRef Sender As frmHelp) As Boolean
        If Msg.Msg = WM_COPYDATA Then
            ' WM_COPYDATA is sent in SendHelpKey[Sub] above
            ' Msg.LParam points to the actual command line, in this case,
            ' the command line will be in the form of a Key to focus to in the help file.
            Dim cds As CopyData = Msg.GetLParam(GetType(CopyData))
            If Not cds.KeyPointer = 0 Then
                ' Copy back the array...
                Dim KeyBytes(0 To cds.KeyBytesLength - 1) As Byte
                Runtime.InteropServices.Marshal.Copy(cds.KeyPointer, KeyBytes, 0, cds.KeyBytesLength)
                If System.Text.Encoding.Unicode.GetString(KeyBytes).Equals("CloseHelp") Then
                    Sender.Close()
                    Return True
                End If
                Dim args As String = System.Text.Encoding.Unicode.GetString(KeyBytes)
                ' A key sent as "Orders::Sales" gives the parts "Orders" and "Sales"; any text
                ' after a second "::" is dropped.
                If args.Contains("::") Then
                    Dim parts() As String = Split(args, "::")
                    Sender.SelectKey(parts(0), parts(1))
                Else
                    Sender.SelectKey(args, "")
                End If

                ' Brings this viewer to the front so the user sees the newly selected topic rather
                ' than the caller's window.
                SetForegroundWindow(Process.GetCurrentProcess.MainWindowHandle)

                ShowWindow(Process.GetCurrentProcess.MainWindowHandle, SW_SHOWNORMAL)
                Msg.Result = New IntPtr(1)
                Return True
            End If

        End If
        Return False
    End Function
End Module
