Imports LanriTra.modLanguage
Imports LanriTra.modAppPublic
Public Class frmDbtrRmdrLettersPreview

    ''' <summary>
    ''' Passes straight through to the preview control, so the form keeps no copy of the query text.
    ''' </summary>
    Friend Property G01SQL() As String
        Get
            Return dspPreview.G01SQL()
        End Get
        Set(ByVal Value As String)
            dspPreview.G01SQL() = Value
        End Set
    End Property

    Friend Property LetterId() As Integer
        Get
            LetterId = mLetterId
        End Get
        Set(ByVal Value As Integer)
            mLetterId = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at -1 and stays there unless a caller sets it; it only reaches dspPreview when the
    ''' Shown handler copies it.
    ''' </summary>
    Private mLetterId As Integer = -1

    Friend Property LetterCo() As String
        Get
            LetterCo = Me.mLetterCo
        End Get
        Set(ByVal Value As String)
            mLetterCo = Value
        End Set
    End Property
    Private mLetterCo As String = ""

    Friend Property Account() As String
        Get
            Return dspPreview.Account()
        End Get
        Set(ByVal Value As String)
            dspPreview.Account() = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only: the date goes straight to the preview control and cannot be read back from the
    ''' form.
    ''' </summary>
    Friend WriteOnly Property AdditionalDate() As Date
        Set(ByVal Value As Date)
            dspPreview.AdditionalDate() = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the preview control filling the whole client area at origin 0,0 after every resize.
    ''' </summary>
    Private Sub frmDbtrRmdrLettersPreview_Resize(Sender As Object, e As EventArgs) Handles Me.Resize
        dspPreview.Left = 0
        dspPreview.Top = 0
        dspPreview.Width = Me.ClientRectangle.Width
        dspPreview.Height = Me.ClientRectangle.Height
    End Sub

    ''' <summary>
    ''' LetterId and LetterCo must be set before the form is shown, because they are copied into
    ''' dspPreview only here. Preview(True) returning 0 means nothing was found for the account, so
    ''' the user is warned and the form closes.
    ''' </summary>
    Private Sub frmDbtrRmdrLettersPreview_Shown(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Cursor = Cursors.AppStarting
        dspPreview.LetterId() = LetterId
        dspPreview.LetterCo() = LetterCo
        With dspPreview
            If .Preview(True) = 0 Then
                MsgBoxTJ(LanriTra.modLanguage.LGS("litNoItemsSelected", "No Items selected for the Account.", modLanguage.TextSuffixes.tsNone), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            End If
        End With
        ' The caption is set late-bound through Sender, which this file allows because it does not
        ' turn Option Strict on.
        Sender.text = dspPreview.FormCaption("")
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Closes whether or not the user cancelled, since UserCancelled is not checked.
    ''' </summary>
    Private Sub dspPreview_UserClose(ByVal UserCancelled As Boolean) Handles dspPreview.UserClose
        Close()
    End Sub
    Private Sub frmDbtrRmdrLettersPreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modAppPublic.SetBackColour(Me, modAppPublic.FMABackColour)
    End Sub
End Class
