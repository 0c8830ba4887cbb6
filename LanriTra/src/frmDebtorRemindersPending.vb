Option Strict On

Imports System.Windows.Forms
Imports LanriTra.modAppPublic
Imports LanriTra.modStatusStrip
Imports LanriTra.modLanguage
Imports LanriTra.modParameters
Imports System.ComponentModel
Imports Microsoft.Win32
Imports TJParameters_NET46.clsParameters
Public Class frmDebtorRemindersPending

    Public Event GetAccount(ByVal Row As Integer)

    ''' <summary>
    ''' Escape closes the form through btnEscape only while the control allows it, because clearing
    ''' CancelButton stops the form from routing the Esc key to it.
    ''' </summary>
    Private Sub UcDbtrRmdrOpenItems_EscapeAllowed(value As Boolean) Handles UcDbtrRmdrOpenItems.EscapeAllowed
        If value Then
            Me.CancelButton = UcDbtrRmdrOpenItems.btnEscape
        Else
            Me.CancelButton = Nothing
        End If
    End Sub
    Private Sub UcDbtrRmdrOpenItems_EscapeClicked() Handles UcDbtrRmdrOpenItems.EscapeClicked
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns the size the control asks for into a minimum outer size for the form. For example, on
    ''' a 640 x 280 form with the strip 624 wide at Top 228 and 22 high, a request of 600 x 180
    ''' gives a width of 600 + 16 = 616 and a height of 180 + 29 + 22 + 30 = 261.
    ''' </summary>
    Private Sub UcDbtrRmdrOpenItems_ResizeForm(width As Integer, height As Integer) Handles UcDbtrRmdrOpenItems.ResizeForm
        width += BoardersWidth
        height += UcDbtrRmdrOpenItems.Top + stsInfo.Height + BoardersHeight
        Me.MinimumSize = New System.Drawing.Size(width, height)
    End Sub

    ''' <summary>
    ''' Items(0) is tsslTotal and Items(1) is tsslRecordCount, following the AddRange order in the
    ''' designer. A Nothing argument leaves that label unchanged.
    ''' </summary>
    Friend Sub UcDbtrRmdrOpenItems_StatusInfo(Optional ByRef text As String = Nothing, Optional ByRef Total As String = Nothing) Handles UcDbtrRmdrOpenItems.StatusInfo
        If Not Total Is Nothing Then stsInfo.Items(0).Text = Total
        If Not text Is Nothing Then stsInfo.Items(1).Text = text
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        UcDbtrRmdrOpenItems.Activated()
    End Sub

    ''' <summary>
    ''' RegSaveWindow runs before Dispose because it reads the control's RegistryKey and the form's
    ''' current bounds.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        UcDbtrRmdrOpenItems.FormClosed()
        RegSaveWindow()
        Me.Dispose()
    End Sub

    Private Sub frmDebtorRemindersPending_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modAppPublic.SetBackColour(Me, modAppPublic.FMABackColour)
        ' Runs after SetBackColour. With no stored values, the form keeps its position and takes
        ' its MinimumSize.
        RegLoadWindow()
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Skipped while minimized. Otherwise the list takes the header's width and stretches down
        ' to the top of the status strip.
        If Not (Me.WindowState = FormWindowState.Minimized) Then
            With UcDbtrRmdrOpenItems
                .SetBounds(.Left, .Top, UcTJContlsFormHeader.Width, stsInfo.Top - .Top)
            End With
        End If
    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        UcDbtrRmdrOpenItems.Focus()
        Me.BringToFront()
    End Sub
    Private Sub RegSaveWindow()
        Dim RegistryKey As String

        RegistryKey = UcDbtrRmdrOpenItems.RegistryKey
        With My.Computer.Registry
            ' Saves only in the Normal state, so maximized or minimized bounds never overwrite the
            ' last normal ones.
            If Me.WindowState = FormWindowState.Normal Then
                .SetValue(RegistryKey, "WinLeft", Me.Left, RegistryValueKind.DWord)
                .SetValue(RegistryKey, "WinTop", Me.Top, RegistryValueKind.DWord)
                .SetValue(RegistryKey, "WinWidth", Me.Width, RegistryValueKind.DWord)
                .SetValue(RegistryKey, "WinHeight", Me.Height, RegistryValueKind.DWord)
            End If
        End With
    End Sub
    Private Sub RegLoadWindow()
        Dim RegistryKey As String
        Dim InitialBounds As Rectangle

        RegistryKey = UcDbtrRmdrOpenItems.RegistryKey
        With My.Computer.Registry
            ' Holds the bounds from before the registry values are applied and passes them to
            ' PositionFormOnScreen.
            InitialBounds = New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)
            Me.Left = CInt(If(.GetValue(RegistryKey, "WinLeft", Me.Left), Me.Left))
            Me.Top = CInt(If(.GetValue(RegistryKey, "WinTop", Me.Top), Me.Top))
            Me.Width = CInt(If(.GetValue(RegistryKey, "WinWidth", Me.MinimumSize.Width), Me.MinimumSize.Width))
            Me.Height = CInt(If(.GetValue(RegistryKey, "WinHeight", Me.MinimumSize.Height), Me.MinimumSize.Height))
            PositionFormOnScreen(Me, InitialBounds)
        End With
    End Sub
    Private ReadOnly Property MaximumWidth() As Integer
        Get
            MaximumWidth = My.Computer.Screen.Bounds.Width
        End Get
    End Property
    Private ReadOnly Property BoardersWidth() As Integer
        Get
            ' The StatusStrip docks to the bottom by default and spans the client width, so the
            ' difference is the frame's width.
            BoardersWidth = Me.Width - Me.stsInfo.Width
        End Get
    End Property
    Private ReadOnly Property BoardersHeight() As Integer
        Get
            ' stsInfo.Top is in client coordinates, so this is the form's outer height minus its
            ' client height: the title bar plus the frame.
            BoardersHeight = Me.Height - stsInfo.Top - stsInfo.Height
        End Get
    End Property

    Friend WriteOnly Property AccountExcluded() As Boolean
        Set(ByVal Value As Boolean)
            UcDbtrRmdrOpenItems.AccountExcluded = Value
        End Set
    End Property

    Friend Property AccountNo() As String
        Get
            Return UcDbtrRmdrOpenItems.AccountNo()
        End Get
        Set(ByVal Value As String)
            UcDbtrRmdrOpenItems.AccountNo() = Value
        End Set
    End Property

    Friend Property Currency() As String
        Get
            Currency = UcDbtrRmdrOpenItems.Currency
        End Get
        Set(ByVal Value As String)
            UcDbtrRmdrOpenItems.Currency = Value
        End Set
    End Property

    Friend Function RefreshData(ByVal SQL As String) As Boolean
        RefreshData = UcDbtrRmdrOpenItems.RefreshData(SQL)
    End Function
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        Me.CancelButton = UcDbtrRmdrOpenItems.btnEscape
        If Not Me.DesignMode Then
            ' A size of 0,0 means the form has no maximum size.
            Me.MaximumSize = New System.Drawing.Size(0, 0)
            Me.Text = UcDbtrRmdrOpenItems.Text
        End If
    End Sub
    Public Event TotalChanged(ByVal Total As Decimal, ByVal Items As Integer)
    ''' <summary>
    ''' Shows the total as, for example, Total EUR 1,234.50 for 1234.5. Zero shows as 0.00. The
    ''' unchanged values are then passed on through TotalChanged.
    ''' </summary>
    Private Sub UcDbtrRmdrOpenItems_Total(ByVal Total As Decimal, ByVal Items As Integer) Handles UcDbtrRmdrOpenItems.Total
        UcDbtrRmdrOpenItems_StatusInfo(Total:=LGS("litTotalFormHeading", "Total") & " " & Currency & " " & Format(Total, "##,##0.00"))
        RaiseEvent TotalChanged(Total, Items)
    End Sub
End Class
