''' <summary>
''' Hosts the reminder-letter template editor control and passes its events on to callers. Set
''' CopyFromLetterId, CopyFromLetterCo and G01SQL before showing the form. On Shown the copy source
''' goes to the control's Initialise, then the SQL is handed over, and a failed Initialise closes
''' the form. Closing asks the control first unless the application is auto-closing.
''' </summary>
Public Class frmDebtorRemindersTemplates

    ''' <summary>
    ''' Handlers receive the company ByRef, so a handler that changes it writes the new value back
    ''' through LetterCo into the control.
    ''' </summary>
    Public Event CopyToNewTemplate(ByRef strCompany As String, ByVal strLetterId As String)

    Private mstrG01SQL As String
    ''' <summary>
    ''' When the caller sets no copy source, Initialise receives these defaults: -1 and an empty
    ''' company.
    ''' </summary>
    Private miCopyFromLetterId As Integer = -1
    Private mstrCopyFromLetterCo As String = ""

    Friend Property G01SQL() As String
        Get
            Return mstrG01SQL
        End Get
        Set(ByVal value As String)
            mstrG01SQL = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is stored here; the control owns the current letter id and company.
    ''' </summary>
    Friend Property LetterId() As Integer
        Get
            Return ucRmdrLtrsParameters.LetterId
        End Get
        Set(ByVal value As Integer)
            ucRmdrLtrsParameters.LetterId = value
        End Set
    End Property
    Friend Property LetterCo() As String
        Get
            Return ucRmdrLtrsParameters.LetterCo
        End Get
        Set(ByVal value As String)
            ucRmdrLtrsParameters.LetterCo = value
        End Set
    End Property
    Friend Property CopyFromLetterId() As Integer
        Get
            Return miCopyFromLetterId
        End Get
        Set(ByVal value As Integer)
            miCopyFromLetterId = value
        End Set
    End Property
    Friend Property CopyFromLetterCo() As String
        Get
            Return mstrCopyFromLetterCo
        End Get
        Set(ByVal value As String)
            mstrCopyFromLetterCo = value
        End Set
    End Property

    Private Sub frmDebtorRemindersTemplates_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub frmDebtorRemindersTemplates_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not FMAClient_Interface.IsFMAAutoClose Then
            ' Cancels when the close reason is None; the control's RequestCloseForm can still veto
            ' any other reason, and auto-close skips both checks.
            e.Cancel = e.CloseReason = CloseReason.None
            If Not Me.ucRmdrLtrsParameters.RequestCloseForm Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub frmRmdrLtrsFormat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBackColour(Me, FMABackColour)
    End Sub

    Private Sub frmRmdrLtrsFormat_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        If Not Me.ucRmdrLtrsParameters.Initialise(Me.miCopyFromLetterId, Me.CopyFromLetterCo) Then Me.Close()
        Me.ucRmdrLtrsParameters.G01SQL = Me.G01SQL

    End Sub

    Private Sub ucRmdrLtrsParameters_CopyToNewTemplate() Handles ucRmdrLtrsParameters.CopyToNewTemplate
        RaiseEvent CopyToNewTemplate(Me.LetterCo, CStr(Me.LetterId))
    End Sub
    Private Sub ucRmdrLtrsParameters_UserClose() Handles ucRmdrLtrsParameters.UserClose
        Me.Close()
    End Sub
End Class
