Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

#Region "Controls"

#End Region

#Region "User Control Properties and Methods"

#Region "Events"

#End Region

#Region "Windows Reg Key"

    ''' <summary>
    ''' The path sits under HKEY_CURRENT_USER, so any settings kept there are per Windows user;
    ''' other code reads it through RegistryKey.
    ''' </summary>
    Private Const Registry_Key As String = "HKEY_CURRENT_USER\SOFTWARE\VELMENEX Systems\FMA Apps\DbtrRmdr\Selection"

#End Region

#Region "Private variables"

#End Region

#Region "Sub Forms"

    ''' <summary>
    ''' Declared WithEvents so that handlers can bind to events from these sub forms.
    ''' </summary>
    Private WithEvents FMASearch As frmFMASearch
    Private WithEvents RemPending As frmDebtorRemindersPending
    Private WithEvents RemProgress As frmDebtorRemindersProgress

#End Region

#Region "Properties"

    ''' <summary>
    ''' Five grid rows tall when the letters panel is shown, for example a first-row display height
    ''' of 20 gives 100; this needs the grid to have at least one row.
    ''' </summary>
    Friend ReadOnly Property ExpandedHeight() As Integer
        Get
            If pnlGridLetters.Visible = False Then Return 0
            Return fgData.Rows(0).HeightDisplay * 5
        End Get
    End Property

    Friend ReadOnly Property RegistryKey() As String
        Get
            Return Registry_Key
        End Get
    End Property

    Friend Property LetterId() As Integer
        Get
            Return mintLetterId
        End Get
        Set(ByVal Value As Integer)
            mintLetterId = Value
        End Set
    End Property

    ''' <summary>
    ''' With no parent form or no description, the code is looked up for the "REMINDER" function;
    ''' otherwise the description must hold at least three characters, because Substring(0, 3)
    ''' throws on shorter text.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            ' if opened from a menu option, use the access description to store the company code
            If Me.ParentForm Is Nothing OrElse Me.ParentForm.AccessibleDescription Is Nothing Then
                Return FMAClient_Interface.GetFMACompanyForFMAFunction("REMINDER")
            Else
                Return Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
        End Get
    End Property

    Friend Property LetterInProgress() As Boolean
        Get
            Return mblnInProgress
        End Get
        Set(ByVal Value As Boolean)
            mblnInProgress = Value
        End Set
    End Property

    Friend Property LetterName() As String
        Get
            Return mstrLetterName
        End Get
        Set(ByVal Value As String)
            mstrLetterName = Value
        End Set
    End Property

    ' for displaying on screens etc
    Friend ReadOnly Property FormCaption() As String
        Get
            ' Each LGS call is given an English fallback for its text key.
            Return GetFormCaption(LGS("litReminderLetters", "Reminder Letters"), LGS("litRemindersSelection", "Reminders Selection"))
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The letter list is loaded before the date handlers run, and the grid container is moved last
    ''' so the host is resized to the final layout.
    ''' </summary>
    Friend Sub InitialiseControl()
        ' set the date fields and the letter list
        RefreshLetters(False)
        ' The click handlers are called directly with Nothing as the event arguments, so they must
        ' not read them.
        chkFromDate_Click(Me, Nothing)
        chkUptoDate_Click(Me, Nothing)
        With pnlGridContain
            ' Only the top changes here; left, width and height stay as they are.
            .SetBounds(.Left, 290, .Width, .Height)
            ' Top is read after SetBounds, so the host receives 820 and 290.
            RaiseEvent ResizeForm(820, .Top)
        End With
    End Sub

#End Region

End Class
