Imports TJUI1.modAppPublic
Imports TJUI1.modLanguage

''' <summary>
''' Collects a new password twice and hands it to the caller through events rather than a return
''' value. After creating the form, the caller should call Initialised, which localises the texts,
''' masks both boxes and focuses the first one. btnOK_Click validates the entries, raises
''' SaveSuccessful with the trimmed password and closes the form. Every close also raises
''' CancelClose from the Closing handler, so a successful OK is followed by CancelClose, and the
''' Cancel button raises CancelClose twice.
''' </summary>
Public Class frmFennofenUserPassword

#Region "Constants"
#End Region

#Region "Events/Delegates"
    Public Event SaveSuccessful(ByVal Pwd As String)
    Public Event CancelClose()
#End Region

#Region "Properties"
    Friend ReadOnly Property Title() As String
        Get
            ' With AccessibleName "Password" this gives "ZENVIVIA-Fennofen [Password]".
            Return "ZENVIVIA-Fennofen [" & Me.AccessibleName & "]"
        End Get
    End Property
#End Region

#Region "Subroutines & Functions"

    Friend Sub Initialised()
        Try
            SetBackColour(Me, Nothing)
            Me.Text = LGS("fennofenUserFennofen", "Fennofen User", TextSuffixes.tsNone, "", "", False, False, Nothing) & " " & LGS("fennofenPassword", "Password", TextSuffixes.tsNone, "", "", False, False, Nothing)

            Fennofen_SetLabels(Me.pnlPassword, TextSuffixes.tsColon)

            ' Both boxes are created with IsPassword False, so masking is switched on only when
            ' Initialised runs.
            tjtxtPassword_2.IsPassword = True
            tjtxtPassword_1.IsPassword = True
            tjtxtPassword_1.SetFocus()
        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise", TextSuffixes.tsNone, "", "", False, False, Nothing), _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            ' The text is trimmed first, so an entry of only spaces counts as empty.
            If Len(Trim(tjtxtPassword_1.Text)) = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblPassword_1.Text.Replace(":", ""), "", False, False, Nothing), _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                tjtxtPassword_1.SetFocus()
                Exit Sub
            End If
            ' Length counts the trimmed text, so " ab c " becomes "ab c", which has 4 characters
            ' and passes.
            If Len(Trim(tjtxtPassword_1.Text)) < 4 Then
                MsgBoxTJ(LGS("MsgFieldTooShort", "%1 must contain at least %2 characters.", TextSuffixes.tsNone, lblPassword_1.Text.Replace(":", ""), "4", False, False, Nothing), _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                tjtxtPassword_1.SetFocus()
                Exit Sub
            End If
            If Len(Trim(tjtxtPassword_2.Text)) = 0 Then
                MsgBoxTJ(LGS("msgFieldReqd", "%1 is required.", TextSuffixes.tsNone, lblPassword_2.Text.Replace(":", ""), "", False, False, Nothing), _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                tjtxtPassword_2.SetFocus()
                Exit Sub
            End If

            ' CompareMethod.Binary respects case, so "Abcd" and "abcd" do not match; the value
            ' sent on is always taken from the first box.
            If StrComp(Trim(tjtxtPassword_1.Text), Trim(tjtxtPassword_2.Text), CompareMethod.Binary) <> 0 Then
                MsgBoxTJ(LGS("MsgFieldToMatchField", "%1 must be the same as %2.", TextSuffixes.tsNone, lblPassword_1.Text.Replace(":", ""), lblPassword_2.Text.Replace(":", ""), False, False, Nothing), _
               MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Text, 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                tjtxtPassword_2.SetFocus()
                Exit Sub
            End If


            ' Handlers receive the trimmed first entry, not the raw text.
            RaiseEvent SaveSuccessful(tjtxtPassword_1.Text.Trim)

            Me.Close()
        Catch ex As Exception
            ' sender is bound late to read the button caption, and any "&" access-key marker is
            ' removed from it.
            MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0L, "", ex, CType(-1, MessageBoxDefaultButton))
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent CancelClose()
        Me.Close()
    End Sub
    Private Sub frmFennofenUserPassword_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' This runs on every close, including the closes called by the OK and Cancel handlers.
        RaiseEvent CancelClose()
    End Sub
#End Region
End Class
