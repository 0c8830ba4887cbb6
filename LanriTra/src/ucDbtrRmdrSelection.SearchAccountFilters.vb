Option Explicit On
Imports C1.Win
Imports Microsoft.VisualBasic
Imports GrapeCity.ActiveReports
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports TJCharacterTranslation.clsTranslate

Partial Public Class ucDbtrRmdrSelection
    Inherits System.Windows.Forms.UserControl

    Public Enum RemSelFields
        Accounts = 0
        Ledger
        CrType
        Reporting
        AdminCode
        SelectorA
        SelectorB
        Language

        FromDate = 10
        UptoDate
        Overdue
        PrevRem
        RemDays
        NoRem
    End Enum

#Region "Search Account Filters"

#Region "Events"
    Public Delegate Sub CaptionRightEventHandler(ByVal value As String)

    Public Delegate Sub EscapeAllowedEventHandler(ByVal value As Boolean)
    Public Delegate Sub EscapeClickedEventHandler()

    Public Delegate Sub FindNowClickedEventHandler()
    Public Delegate Sub BackToLettersClickedEventHandler()
    Public Delegate Sub NewSearchClickedEventHandler()

    Public Delegate Sub ResizeFormEventHandler(ByVal width As Integer, ByVal height As Integer)

    Public Delegate Sub StatusInfoEventHandler(ByVal text As String)

#End Region


    ''' <summary>
    ''' Combos for a group are found by name on the panel: the top-level combo is named after the
    ''' group alone, and its levels are the group name plus 1 to the group's highest index. Each
    ''' Find(...).First throws if any of these names is missing.
    ''' </summary>
    Private Sub ShowHileControlGroupElements(ByVal ControlGroupName As String)
        Dim i As Integer
        Dim cbo As C1.Win.C1List.C1Combo
        Dim MaxIndex As Integer = ControlGroupMaxIndex(ControlGroupName)

        ' Walks from the deepest level up, so a deeper combo's visibility is settled before the
        ' shallower level checks it at the Visible test below.
        For i = MaxIndex To 1 Step -1

            cbo = CType(Me.pnlSearchAccountFilters.Controls.Find(ControlGroupName & i, True).First, C1.Win.C1List.C1Combo)
            ' A level with no data source is hidden even when a level above it has a selection.
            If cbo.DataSource Is Nothing Then
                cbo.Visible = False
            Else
                If cbo.SelectedIndex >= 0 Then
                    cbo.Visible = True
                Else
                    If i = 1 Then
                        Dim Toplevelcbo As C1.Win.C1List.C1Combo
                        Toplevelcbo = CType(Me.pnlSearchAccountFilters.Controls.Find(ControlGroupName, True).First, C1.Win.C1List.C1Combo)
                        ' Level 1 needs a top-level index above 0, so the top combo's first entry
                        ' (index 0) keeps level 1 hidden, while index 2 shows it.
                        cbo.Visible = (Toplevelcbo.SelectedIndex > 0)

                    Else
                        Dim PrevLevelcbo As C1.Win.C1List.C1Combo
                        PrevLevelcbo = CType(Me.pnlSearchAccountFilters.Controls.Find(ControlGroupName & CType(i - 1, String), True).First, C1.Win.C1List.C1Combo)
                        If i = MaxIndex Then
                            ' The deepest level appears as soon as the level above has any
                            ' selection, including index 0.
                            cbo.Visible = (PrevLevelcbo.SelectedIndex > -1)

                        Else
                            ' A middle level stays visible when the level below it is visible, so
                            ' no gap opens in the chain. With three levels and only level 2
                            ' selected, level 3 shows and level 2 stays shown.
                            If CType(Me.pnlSearchAccountFilters.Controls.Find(ControlGroupName & CType(i + 1, String), True).First, C1.Win.C1List.C1Combo).Visible Then
                                cbo.Visible = True
                            Else
                                cbo.Visible = (PrevLevelcbo.SelectedIndex > -1)
                            End If

                        End If

                    End If
                End If
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' A Nothing value leaves the reminder-days combo unchanged. DBNull or non-blank text enables
    ''' it. Only a blank or whitespace string clears and disables it.
    ''' </summary>
    Private Sub c1cboPreviousReminderNo_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c1cboPreviousReminderNo.SelectedValueChanged
        With Me.c1cboPreviousReminderNo
            If Not .SelectedValue Is Nothing Then

                If IsDBNull(.SelectedValue) OrElse (.SelectedValue).ToString().Trim().Length > 0 Then

                    Me.c1cboReminderDays.Enabled = True

                Else

                    ' The value is cleared before the combo is disabled, so a disabled combo never
                    ' keeps an earlier days value.
                    Me.c1cboReminderDays.SelectedValue = System.DBNull.Value
                    Me.c1cboReminderDays.Enabled = False

                End If

            End If

        End With
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        ' When the help call returns True, this method returns True without calling the base
        ' handler. Otherwise the base result is returned.
        If Not hlpREMINDER.ProcessCmdKeyForHelp(keyData, Me.ParentForm, "", "", gApp.FMADevMode) Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return True

    End Function

End Class
