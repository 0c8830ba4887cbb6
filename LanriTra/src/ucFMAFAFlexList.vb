Imports C1.Win.C1FlexGrid

Partial Public Class ucFMAFAFlexList

#Region "Finals, Variables, Property Procedures"

#Region "Events"

    ''' <summary>
    ''' Raised only by btnClose_Click; the host decides how to remove or hide the panel, since the
    ''' control never closes itself.
    ''' </summary>
    Friend Event Closed()
    Friend Event Updated()

#End Region

    ''' <summary>
    ''' Set once by Intialise; when True, Add, Edit and Delete stay disabled, the button bar is
    ''' hidden, and selecting a row never enables Edit or Delete.
    ''' </summary>
    Private mblnEnquiry As Boolean = False
    ''' <summary>
    ''' Set to True after any save or delete that SaveData reports as successful.
    ''' </summary>
    Private mblnUpdated As Boolean = False
    ''' <summary>
    ''' Grid row remembered by Edit and Delete so RefreshGrid can select it again after the reload;
    ''' 0 means no row to restore, and RefreshGrid resets it to 0 after every reload.
    ''' </summary>
    Private mintSelectRow As Integer = 0

#Region "Class Interface Definitions"

    ''' <summary>
    ''' Receives what mClass.SaveData returns; Nothing is treated as success and anything else is
    ''' shown to the user.
    ''' </summary>
    Private mEx As Exception = Nothing        'Holds Returned Error Structure
    ''' <summary>
    ''' Created in Intialise, and every property and handler below uses it, so Intialise must run
    ''' before AssetLedger, AssetFlexId or any button is used.
    ''' </summary>
    Friend mClass As clsFMAFAFlexList

#End Region

    ''' <summary>
    ''' The control's Text is used as the caption of every message box raised here.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return Text
        End Get
    End Property

#Region "Private Codes"

    Private ReadOnly Property IsEnquiry() As Boolean
        Get
            Return mblnEnquiry
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Used only as the company filter of the grid query; its value comes from mClass, which
    ''' received it in Initialise.
    ''' </summary>
    Private ReadOnly Property FMACompany() As String
        Get
            Return mClass.CompanyNo
        End Get
    End Property

    Friend Property AssetLedger() As String
        Get
            Return mClass.AssetLedger
        End Get
        Set(Value As String)
            mClass.AssetLedger = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this reloads the grid at once, so set AssetLedger and FlexText first. The string is
    ''' stored with CInt, so "12" becomes 12, while non-numeric text throws before RefreshGrid runs.
    ''' </summary>
    Friend Property AssetFlexId() As String
        Get
            Return CStr(mClass.AssetFlexId)
        End Get
        Set(Value As String)
            mClass.AssetFlexId = CInt(Value)
            RefreshGrid()
        End Set
    End Property

    ''' <summary>
    ''' Kept in the grid Tag, which RefreshGrid writes into the second header row and ValidData
    ''' quotes in its messages.
    ''' </summary>
    Friend WriteOnly Property FlexText() As String
        Set(ByVal value As String)

            fgData.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' Returns True on success; after an exception it shows a message and returns the default
    ''' False. mClass must exist before the enquiry flag, the colours and the first grid load are
    ''' applied.
    ''' </summary>
    Friend Function Intialise(ByVal CompanyNo As String, ByVal Enquiry As Boolean) As Boolean
        Try
            mClass = New clsFMAFAFlexList
            mClass.Initialise(Me, CompanyNo)

            mblnEnquiry = Enquiry

            SetBackColour(Me, Nothing)

            'MAKE SURE GRIDVIEW SELECTION COLOUR IS CONSISTENT
            fgData.Styles.Alternate.BackColor = FMAGridAltColour(30)
            btnClose.BackColor = FMAGridColour()

            ' The zero height lets Me_Resize stretch the grid down to the bottom edge of the
            ' control.
            If IsEnquiry Then
                btnAdd.Enabled = False
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                pnlBottom.Visible = False
                pnlBottom.Height = 0
            Else
                'SET DIALOGUE BUTTONS
                btnAdd.Text = LGS("cmdAdd", "Add")
                btnEdit.Text = LGS("cmdEdit", "Edit")
                btnDelete.Text = LGS("cmdDelete", "Delete")
                btnSave.Text = LGS("cmdSave", "Save")
                btnCancel.Text = LGS("cmdCancel", "Cancel")
            End If

            ' Starts in browse mode: entry panel hidden, grid enabled, Add, Edit and Delete shown.
            EnableControls(False)
            RefreshGrid()
            Return True
        Catch ex As Exception
            MsgBoxTJ("An error occurred while Loading Form.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , ex)
        End Try
    End Function

    ''' <summary>
    ''' Lays out from the bottom up: the button bar is pinned to the bottom and the grid panel fills
    ''' down to it. Buttons are right-aligned 10 pixels apart, and Save and Cancel take the Edit and
    ''' Delete positions because only one pair is visible at a time; at width 310, Delete lands at
    ''' 210, Edit at 110 and Add at 10.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        With pnlBottom
            .Width = Me.ClientRectangle.Width
            .Top = Me.ClientRectangle.Height - .Height

            btnDelete.Left = .Width - btnDelete.Width - 10
            btnCancel.Left = btnDelete.Left
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnSave.Left = btnEdit.Left
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10
        End With

        With pnlData
            .Width = Me.ClientRectangle.Width
            ' The entry panel sits directly above the button bar.
            .Top = pnlBottom.Top - .Height
        End With

        With pnlGrid
            .Width = Me.ClientRectangle.Width
            ' The grid panel reaches pnlBottom.Top rather than pnlData.Top, so the entry panel
            ' covers the lower part of the grid while it is visible.
            .Height = pnlBottom.Top - .Top
            btnClose.Left = .Width - btnClose.Width
        End With

        With fgData
            .Width = pnlGrid.Width
            .Height = pnlGrid.Height - .Top
        End With
    End Sub

    ''' <summary>
    ''' Reloads every value for the current company, ledger and flex id, sorted by value, shows only
    ''' the value column and restores the selection; returns False if loading fails. Redraw stays
    ''' off during the rebuild so fgData_AfterRowColChange ignores the row changes it causes.
    ''' </summary>
    Private Function RefreshGrid() As Boolean
        RefreshGrid = True

        If Not Me.Cursor = Cursors.WaitCursor Then Me.Cursor = Cursors.WaitCursor
        fgData.Redraw = False
        fgData.Clear(ClearFlags.Style)
        Try
            With fgData

                ' Single quotes in the company and ledger are doubled so that a value such as
                ' O'Neil stays inside its string literal; the flex id is inserted as a number.
                Dim EditView As DataView = GetView(SQLSpecificDB("SELECT ASSET_DATA_2L.* FROM EUROBS.ASSET_DATA_2L WHERE COMPANY = '" _
                & Replace(FMACompany, "'", "''") & "' AND ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "' AND ASSET_FLEX_ID = " & AssetFlexId & " ORDER BY ASSET_FLEX_DATA"), True)
                Application.DoEvents()

                fgData.DataSource = EditView
                Application.DoEvents()

                'LOAD LIST COLUMNS AND SET NAMES
                Dim scol As New CellRange
                Dim n As Integer = 0

                ' The value column is moved to position 0. Its two fixed header rows get a fixed
                ' title in row 0 and the FlexText caption in row 1.
                .Cols("ASSET_FLEX_DATA").Move(n)
                .Cols(n).AllowMerging = True
                .Cols(n).Visible = True
                .Cols(n).TextAlign = TextAlignEnum.LeftCenter
                scol = .GetCellRange(0, n, 0, n)
                scol.Data = "Fixed Assets Flexible Data List"
                scol = .GetCellRange(1, n, 1, n)
                scol.Data = .Tag

                ' The other columns, including ORDAT_SEQUENCE, are hidden but kept, because Edit,
                ' Delete and ValidData read them from the rows.
                For c As Integer = n + 1 To .Cols.Count - 1
                    .Cols(c).Visible = False
                Next c

                .AutoSizeCols()
                .Row = -1
                .Col = -1

                .Redraw = True

                ' After an Add the last row is selected. After an Edit or Delete the remembered
                ' row is restored, capped at the last row: with data rows 2 to 5, deleting row 5
                ' leaves the count at 5, so 5 > 4 and row 4 is selected.
                If mClass.SaveMode = clsFMAFAFlexList.mSaveModes.Add Then
                    .Row = .Rows.Count - 1
                Else
                    If mintSelectRow > 0 Then
                        If mintSelectRow > .Rows.Count - 1 Then
                            ' THIS ALLOWS THE LAST ROW TO BE SELECTED AFTER A DELETION WHERE THE LAST ROW WAS ORIGINALLY SELECTED
                            .Row = .Rows.Count - 1
                        Else
                            .Row = mintSelectRow
                        End If
                    End If
                End If
                mintSelectRow = 0

                ' Resetting SaveMode here leaves the class ready for the next action once a save
                ' has reloaded the grid.
                mClass.SaveMode = clsFMAFAFlexList.mSaveModes.None
                .ShowCell(.Row, .Col)
                Application.DoEvents()

                If .Visible = False Then .Visible = True
            End With
        Catch ex As Exception
            fgData.Redraw = True
            MsgBoxTJ("An error occurred while Loading Data.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , ex)
            RefreshGrid = False
        End Try
        Me.Cursor = Cursors.Default
    End Function

    Private Sub EnableControls(ByVal ForUpdate As Boolean)

        EnableControl(tjtxtFlexData, ForUpdate)
        pnlGrid.Enabled = Not ForUpdate
        pnlData.Visible = ForUpdate

        btnAdd.Visible = Not ForUpdate
        btnEdit.Visible = Not ForUpdate
        btnDelete.Visible = Not ForUpdate
        btnSave.Visible = ForUpdate
        btnCancel.Visible = ForUpdate

    End Sub

#End Region

    Private Sub fgData_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgData.AfterRowColChange
        Try
            Dim mblnSelect As Boolean = False
            With fgData
                ' Skips the changes RefreshGrid triggers while Redraw is off; btnCancel_Click also
                ' calls this handler directly to refill the entry box and the buttons from the
                ' current row.
                If Not .Redraw Then Exit Sub
                ' On a header row, or with no selection (Row -1), mblnSelect stays False, so Edit
                ' and Delete become disabled.
                If fgData.Row >= fgData.Rows.Fixed Then

                    tjtxtFlexData.Text = CNullStr(fgData.Rows(fgData.Row).Item("ASSET_FLEX_DATA"))
                    mblnSelect = Not IsEnquiry
                End If
            End With
            btnEdit.Enabled = mblnSelect
            btnDelete.Enabled = mblnSelect
            Application.DoEvents()
        Catch ex As Exception
            MsgBoxTJ("An error occurred while Loading Row.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , ex)
        End Try

    End Sub

#Region "Grid Events"

    Private Sub fgData_DoubleClick(sender As Object, e As System.EventArgs) Handles fgData.DoubleClick
        With fgData
            ' MouseRow is the row under the pointer, so double-clicking a header does not start an
            ' edit.
            If fgData.MouseRow >= fgData.Rows.Fixed AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, Nothing)
            End If
        End With
    End Sub

    Private Sub fgData_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown
        With fgData
            If e.KeyData = Keys.Delete AndAlso btnDelete.Enabled Then
                btnDelete_Click(btnDelete, Nothing)
            End If
        End With
    End Sub

#End Region

#Region "Button Events"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' ValidData compares this sequence with each row's ORDAT_SEQUENCE, so with 0 every listed
        ' row is checked for a duplicate of the new value.
        mClass.OrdatSequence = 0

        mClass.SaveMode = clsFMAFAFlexList.mSaveModes.Add
        EnableControls(True)

        tjtxtFlexData.Text = ""

        tjtxtFlexData.SetFocus()
        ' Cleared after the text is reset, because setting Text raises TextChanged, which would
        ' otherwise mark an untouched entry as changed.
        mClass.DataChanged = False

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        With fgData

            ' The entry box is not filled here; it already holds the row's value, loaded by
            ' fgData_AfterRowColChange.
            If .Row < .Rows.Fixed Then Exit Sub

            mintSelectRow = .Row
            ' The hidden ORDAT_SEQUENCE identifies the record for SaveData and lets ValidData skip
            ' the row being edited.
            mClass.OrdatSequence = .Rows(.Row).Item("ORDAT_SEQUENCE")

            mClass.SaveMode = clsFMAFAFlexList.mSaveModes.Edit
            EnableControls(True)

            tjtxtFlexData.SetFocus()
            mClass.DataChanged = False
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'IF CANCELLING A POTENTIALLY CHANGED SET, BACK OFF
        If mClass.DataChanged Then
            ' Asked only when TextChanged fired after Add or Edit; the default button is No, and
            ' choosing No keeps the entry open.
            If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want To cancel these changes ?"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then
                tjtxtFlexData.SetFocus()
                Exit Sub
            End If
        End If

        mClass.SaveMode = clsFMAFAFlexList.mSaveModes.None
        EnableControls(False)

        'RESET INPUT CONTROLS
        tjtxtFlexData.Text = ""


        ' REFRESH CURRENT GRID ROW
        fgData_AfterRowColChange(btnCancel, Nothing)

    End Sub

#End Region

#Region "Button Click"

    ''' <summary>
    ''' Order matters: confirm, remember the row and its sequence, set Delete mode, then call
    ''' SaveData. The grid reloads only when SaveData returns Nothing.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click


        Try
            'DELETE A ROW FROM A GRID
            With fgData
                If .Row < .Rows.Fixed Then Exit Sub

                If MsgBoxTJ(LGS("msgDeleteConfirm", "Are you sure you want To delete this item?",, """" & CNullStr(.Rows(.Row).Item("ASSET_FLEX_DATA").ToString.Trim) & """"), MessageBoxButtons.YesNo + MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Title) = DialogResult.No Then Exit Sub

                mintSelectRow = .Row
                mClass.OrdatSequence = .Rows(.Row).Item("ORDAT_SEQUENCE")
                mClass.SaveMode = clsFMAFAFlexList.mSaveModes.Delete
            End With

            mEx = mClass.SaveData()


            If mEx Is Nothing Then
                mblnUpdated = True
                RefreshGrid()

            Else
                MsgBoxTJ("An error occurred while updating " & sender.text & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , mEx)
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , ex)
        End Try

    End Sub

    ''' <summary>
    ''' A validation failure exits before the final lines, so the entry panel stays open for
    ''' correction; any other outcome, including a failed save, returns to browse mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ValidReason As String = ""

        Try
            'SAVE ROW DATA TO DATABASE
            If Not ValidData(ValidReason) Then
                MsgBoxTJ(ValidReason, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                Exit Sub
            End If

            mEx = mClass.SaveData()

            If mEx Is Nothing Then
                mblnUpdated = True
                RefreshGrid()
            Else
                MsgBoxTJ("An error occurred while updating " & sender.text & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , mEx)
            End If

        Catch ex As Exception
            MsgBoxTJ("An error occurred in " & sender.text & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, , ex)
        End Try

        ' On success RefreshGrid has already reset SaveMode; this line covers the failure paths.
        mClass.SaveMode = clsFMAFAFlexList.mSaveModes.None
        EnableControls(False)
        fgData.Focus()
    End Sub

#End Region

    Private Sub tjtxtFlexData_TextChanged(sender As Object, e As EventArgs) Handles tjtxtFlexData.TextChanged
        mClass.DataChanged = True
    End Sub

    ''' <summary>
    ''' Returns True when the text is non-empty and unique; otherwise Msg gets the reason and focus
    ''' returns to the entry box. Both sides are trimmed and upper-cased, so " abc" matches "ABC".
    ''' </summary>
    Private Function ValidData(ByRef Msg As String) As Boolean

        'CHECKS IF ALL MANDATORY FIELDS HAVE BEEN FILLED AND VALIDATES DATA BEFORE A SAVE
        If tjtxtFlexData.Text.Length = 0 Then
            tjtxtFlexData.SetFocus()
            Msg = LGS("msgFieldReqd", "%1 is required.",, """" & fgData.Tag & """")
            Return False
        End If

        With fgData

            For r As Integer = .Rows.Fixed To .Rows.Count - 1
                'IF UNIQUELY WANTED, ENSURE THAT NO ROWS EXIST WITH SAME ITEM FOUND
                If Not mClass.OrdatSequence = .Rows(r).Item("ORDAT_SEQUENCE") Then
                    If tjtxtFlexData.Text.Trim.ToUpper = .Rows(r).Item("ASSET_FLEX_DATA").ToString.Trim.ToUpper Then
                        tjtxtFlexData.SetFocus()
                        Msg = LGS("msgFieldUnique", "%1 must be unique.",, """" & fgData.Tag & """")
                        Return False
                    End If
                End If
            Next r
        End With

        Return True
    End Function

    ''' <summary>
    ''' Reads the entry box through GetCharTrans, so the result is the value being added or edited,
    ''' or that of the row last selected.
    ''' </summary>
    Friend Function GetValue(ColName As String) As String
        Return GetCharTrans(tjtxtFlexData.Text, True)
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent Closed()
    End Sub

End Class
