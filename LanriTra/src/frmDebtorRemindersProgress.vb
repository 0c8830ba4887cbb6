Public Class frmDebtorRemindersProgress

    Private mLetterId As Integer = -1
    Private mLetterCo As String = ""
    ''' <summary>
    ''' Stays False unless the panel raises CreationComplete with True, so a caller reading
    ''' LettersCompleted after the dialog closes gets False if production never reported completion.
    ''' </summary>
    Private mblnLettersCompleted As Boolean = False

    '----------

    Friend Property G01SQL() As String
        Get
            Return UcDbtrRmdrLettersProdDocs.G01SQL
        End Get
        Set(ByVal value As String)
            ' Held only by the panel and not copied into this form, so the getter returns whatever
            ' the panel currently holds.
            UcDbtrRmdrLettersProdDocs.G01SQL = value
        End Set
    End Property

    '----------

    Friend Property LetterId() As Integer
        Get
            Return UcDbtrRmdrLettersProdDocs.LetterId
        End Get
        Set(ByVal value As Integer)
            UcDbtrRmdrLettersProdDocs.LetterId = value
        End Set
    End Property

    '----------

    Friend Property LetterCo() As String
        Get
            Return UcDbtrRmdrLettersProdDocs.LetterCo
        End Get
        Set(ByVal value As String)
            UcDbtrRmdrLettersProdDocs.LetterCo = value
        End Set
    End Property

    '----------

    Friend ReadOnly Property LettersCompleted() As Boolean
        Get
            Return mblnLettersCompleted
        End Get
    End Property

    '----------

    Private Sub frmDebtorRemindersProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBackColour(Me, FMABackColour)
        ' Sender is this form, so the title bar takes the panel's caption when the form loads.
        sender.text = UcDbtrRmdrLettersProdDocs.FormCaption

    End Sub

    '----------

    Private Sub frmDebtorRemindersProgress_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        UcDbtrRmdrLettersProdDocs.Left = 0
        UcDbtrRmdrLettersProdDocs.Top = 0
        ' Keeps the panel filling the whole client area whenever the dialog is resized.
        UcDbtrRmdrLettersProdDocs.Width = Me.ClientRectangle.Width
        UcDbtrRmdrLettersProdDocs.Height = Me.ClientRectangle.Height

    End Sub

    '----------

    Private Sub frmDebtorRemindersProgress_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Production starts inside Shown, so it begins only after the dialog is on screen, and the
        ' busy cursor covers the Initialise call.
        Me.Cursor = Cursors.AppStarting

        UcDbtrRmdrLettersProdDocs.Initialise()

        Me.Cursor = Cursors.Default

    End Sub

    '----------

    Private Sub UcDbtrRmdrLettersProdDocs_CreationComplete(ByVal Completed As Boolean) Handles UcDbtrRmdrLettersProdDocs.CreationComplete

        ' Records the panel's result so that LettersCompleted can report it to the caller.
        mblnLettersCompleted = Completed

    End Sub

    '----------

End Class
