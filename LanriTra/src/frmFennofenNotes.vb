Imports C1.Win.C1FlexGrid
''' <summary>
''' Edits a single row of FENNOFEN.NOTES and, for address special instructions, the links in
''' FENNOFEN.SPECIAL_INSTRUCTIONS between that note and the company's active addresses. A caller sets
''' NoteType first, because its setter reshapes the form and every later method branches on
''' mNoteType, and then calls Updated to load the note and, for special instructions, the address
''' grid. On save, DataChanged refreshes the two change flags, ValidData checks them, and SaveData
''' writes the note and calls SaveGrid inside one transaction on the shared mDB handler. Editing an
''' existing special instruction creates a new note and makes the old one inactive, so the grid
''' links are moved to the new id. SaveSuccessful reports the final note id.
''' </summary>
Public Class frmFennofenNotes

#Region "Constants and Variables"

  Private Const Table_Name As String = "NOTES"
  Private Const Table_Name2 As String = "SPECIAL_INSTRUCTIONS"

  ''' <summary>
  ''' mblnChanged tracks panel edits and mblnChanged2 tracks grid edits; both are set by DataChanged
  ''' and read by SaveData, so DataChanged must run before a save.
  ''' </summary>
  Private mblnChanged As Boolean = False
  Private mblnChanged2 As Boolean = False
  Private mblnUpdated As Boolean = False
  Private mblnSaving As Boolean = False

  Private mintNoteId As Integer = 0
  ''' <summary>
  ''' Non-zero only during a save that replaces an existing special instruction with a new row; it
  ''' holds the id being made inactive.
  ''' </summary>
  Private mOldNoteId As Integer = 0

  Private mMode As ContactFormOpenMode
  Private mDB As clsFennofenDBHandler

  Private mNoteType As FennofenNoteTypes

  ''' <summary>
  ''' Raised only after a save, with mintNoteId, which for a replaced special instruction is the new
  ''' note's id.
  ''' </summary>
  Public Event SaveSuccessful(Id As Integer)

#End Region
#Region "Form Settings"

  Friend Property NoteType() As FennofenNoteTypes
    Get

      Return mNoteType
    End Get
    Set
      mNoteType = Value

      ' Only address special instructions keep the company checkbox and the grid; every other type
      ' hides them and shrinks the form to a single note box.
      If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
        Me.AccessibleName = LGS("fennofenSpecialInstructions", "Special Instructions")
        Me.lblNote.AccessibleDescription = "fennofenSpecialInstructions"
        Me.MinimumSize = New Size(580, 300)

      Else
        Me.chkCompanyInstruction.Visible = False
        Me.lblAvailableTo.Visible = False
        Me.fgData.Visible = False
        Me.Height = 218
        Me.MinimumSize = New Size(580, Me.Height)
        Me.tjtxtNote.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right

        If NoteTypeIsSAC() = True Then 'Is Special Authority Category
          Me.AccessibleName = LGS("fennofenSpecialAuthCategories", "Special Authorisation Categories")
          Me.lblNote.AccessibleDescription = "fennofenDescription"
          Me.lblShortCode.AccessibleDescription = "fennofenCode"
          ' Authorisation category codes are one upper-case alphanumeric character, and the type
          ' combo is loaded from GetTypesList.
          Me.tjtxtShortCode.MaxLength = 1 : Me.tjtxtShortCode.Width = 20
          Me.tjtxtShortCode.IsAlphaNum = True : Me.tjtxtShortCode.CharacterCasing = CharacterCasing.Upper
          Me.lblType.Visible = True
          Me.tjcboType.LoadCombo("", "", GetTypesList())
          Me.tjcboType.Visible = True
        Else
          Me.AccessibleName = LGS("fennofenStdNarratives", "Standard Narratives")
          Me.lblNote.AccessibleDescription = "fennofenNarrative"
        End If
      End If

      ' The caption reuses the name chosen above; Updated later appends the mode, for example
      ' "Special Instructions - Edit".
      Me.Text = Me.AccessibleName

    End Set
  End Property
  Friend ReadOnly Property ZENVIVIACompany As String
    Get
      Return gApp.CurrentFMAUser.Company.Number
    End Get
  End Property
  Friend ReadOnly Property Title As String
    Get
      Return "ZENVIVIA-Fennofen [" & Me.AccessibleName & "]"
    End Get
  End Property

  Friend Function NoteTypeIsSAC() As Boolean
    ' Any enum value numerically between ntSpecialAuthorisationCode_Supplier and ntSpecialAuthorisationCode_ExpenseType counts, so this test
    ' depends on how those members are ordered.
    Return (mNoteType >= FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier) And (mNoteType <= FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType)
  End Function

  Friend Function GetTypesList() As DataTable
    Dim dtMain As New DataTable
    ' The columns are added without a type, so they hold the integer codes as strings; the combo
    ' is set to treat its values as numeric.
    dtMain.Columns.Add("CODE") : dtMain.Columns.Add("NAME")
    dtMain.Rows.Add(CInt(FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier), LGS("fennofenSupplier", "Supplier"))
    dtMain.Rows.Add(CInt(FennofenNoteTypes.ntSpecialAuthorisationCode_Controlling), LGS("fennofenControlling", "Controlling"))
    dtMain.Rows.Add(CInt(FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType), LGS("fennofenExpenseType", "Expense Type"))
    Return dtMain
  End Function

#End Region
#Region "Initialise Form"

  ''' <summary>
  ''' NoteId is ByRef and receives mintNoteId at the end, which is still the value that was passed
  ''' in. Each iStep marks how far initialisation got, and the catch block attaches it to the error
  ''' report.
  ''' </summary>
  Friend Sub Updated(Mode As ContactFormOpenMode, ByRef NoteId As Integer)

    Dim iStep As Integer = 0
    Dim strSQL As String = ""
    Dim dtView As DataTable

    Try
      SetBackColour(Me)
      mDB = New clsFennofenDBHandler : iStep = 1
      mMode = Mode : mintNoteId = NoteId : iStep = 2

      Fennofen_SetLabels(pnlData, TextSuffixes.tsColon) : Fennofen_SetLabels(pnlButtons, TextSuffixes.tsColon)
      iStep = 3

      If mMode = ContactFormOpenMode.cfomEnquiry Then
        Me.AccessibleName &= " Enquiry" : Me.Text &= " - " & LGS("fennofenEnquiry", "Enquiry")
        AcceptButton = Nothing : btnSave.Visible = False : btnCancel.Text = LGS("cmdClose", "Close")
        Fennofen_DisablePanel(pnlData, False)

      ElseIf mMode = ContactFormOpenMode.cfomAdd Then
        Me.AccessibleName &= " Add" : Me.Text &= " - " & LGS("fennofenAdd", "Add")

      ElseIf mMode = ContactFormOpenMode.cfomEdit Then
        Me.AccessibleName &= " Edit" : Me.Text &= " - " & LGS("fennofenEdit", "Edit")
        ' An authorisation category's code cannot be changed once saved.
        If NoteTypeIsSAC() Then Me.tjtxtShortCode.ReadOnly = True

      End If

      ' Enquiry and edit load the existing row; Fennofen_SetControls fills the panel controls,
      ' presumably matching them by AccessibleName to the columns of the row.
      If mMode <> ContactFormOpenMode.cfomAdd Then
        iStep = 4 : strSQL = "Select * From FENNOFEN.NOTES Where Note_ID = ?"
        mDB.ResetData() : mDB.SetData("@Note_ID", NoteId)
        dtView = mDB.GetView(strSQL).ToTable
        If dtView IsNot Nothing AndAlso dtView.Rows.Count > 0 Then
          iStep = 5 : Fennofen_SetControls(pnlData, dtView)

          iStep = 6
          If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
            ' The stored type is the company-wide or the per-address special instruction; the
            ' checkbox shows which one. Its Tag keeps the loaded state, presumably so change
            ' detection can compare against it.
            If dtView.Rows(0).Item("NOTE_TYPE") = FennofenNoteTypes.ntCompanySpecialInstructions Then
              Me.chkCompanyInstruction.Checked = True
            Else
              Me.chkCompanyInstruction.Checked = False
            End If
            Me.chkCompanyInstruction.Tag = Me.chkCompanyInstruction.Checked
          End If

        End If
      Else
        iStep = 7 : Fennofen_SetControls(pnlData, Nothing)
      End If

      If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
        ' If another active company-wide instruction exists for this company, the checkbox is
        ' disabled. This keeps at most one such note per company apart from the one being edited.
        iStep = 8 : strSQL = "Select Count(*) From FENNOFEN.NOTES Where Note_Type = ? And Status = ? And Company = ? And Note_ID <> ?"
        mDB.ResetData() : mDB.SetData("@Note_Type", FennofenNoteTypes.ntCompanySpecialInstructions)
        mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive) : mDB.SetData("@Company", Me.ZENVIVIACompany)
        mDB.SetData("@Note_ID", NoteId)
        If mDB.GetField(strSQL) > 0 Then
          Me.chkCompanyInstruction.Enabled = False
        End If

        iStep = 9 : RefreshGrid()
      End If

      ' In a single-line If, the Else covers both statements after it, so a read-only short code
      ' loses its tab stop and focus goes to the note.
      iStep = 10 : If Not tjtxtShortCode.ReadOnly Then tjtxtShortCode.SetFocus() Else Me.tjtxtShortCode.TabStop = False : tjtxtNote.SetFocus()
      iStep = 11 : NoteId = Me.mintNoteId

    Catch ex As Exception
      ex.Data.Add("TJ_Mode", mMode)
      If NoteId > 0 Then ex.Data.Add("TJ_Id", NoteId)
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & iStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
    End Try

  End Sub

#End Region
#Region "Control Events"

  Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    ' Saving sets mblnUpdated before Close, so only Cancel or closing the window with unsaved
    ' changes brings up this prompt.
    If (Not mblnUpdated AndAlso DataChanged()) Then
      If MsgBoxTJ(LGS("msgCancelConfirm", "Are you sure you want To cancel these changes ?"),
                  MessageBoxButtons.YesNo Or MessageBoxDefaultButton.Button2, MessageBoxIcon.Exclamation, Me.Title) = Windows.Forms.DialogResult.No Then
        e.Cancel = True
      End If
    End If

  End Sub

  Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

    Dim iStep As Integer = 0
    If mblnSaving Then Exit Sub
    mblnSaving = True
    Try
      ' Or does not short-circuit, so DataChanged always runs here and refreshes the flags
      ' SaveData reads. In add mode the save goes ahead even when DataChanged reports nothing.
      If Me.DataChanged() Or mMode = ContactFormOpenMode.cfomAdd Then  'changed I know, but must force add mode 'cos data may be the same as some thing else!!
        If Not ValidData(iStep) Then Exit Sub
        If Not SaveData() Then Exit Sub
      End If

      ' This is also reached when nothing changed in edit mode, so the event fires with the
      ' unchanged id.
      mblnUpdated = True
      RaiseEvent SaveSuccessful(Me.mintNoteId)
      Me.Close()

    Catch ex As Exception
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      MsgBoxTJ("An error occurred in " & sender.text.ToString.Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
    Finally
      mblnSaving = False
    End Try

  End Sub

#End Region
#Region "Validate Form"

  ''' <summary>
  ''' iStep is ByRef so that btnSave_Click can report which check was running if one throws. It is
  ''' set to 0 only when every check passes.
  ''' </summary>
  Private Function ValidData(ByRef iStep As Integer) As Boolean

    iStep = 1

    If tjtxtShortCode.Text.Trim.Length = 0 Then
      MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblShortCode.Text.Replace(":", "")), _
               MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
      tjtxtShortCode.SetFocus()
      Return False

    Else

      iStep = 2
      ' The check is case-insensitive. For example, "ab12" clashes with an active "AB12" of the
      ' same note type in the same company.
      If (UniqueShortCode(tjtxtShortCode.Text.Trim) = False) Then
        tjtxtShortCode.SetFocus()
        Return False
      End If

      If NoteTypeIsSAC() Then
        ' A selected value of 0 is treated as no type chosen.
        If tjcboType.SelectedValue = 0 Then
          iStep = 3 : MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblType.Text.Replace(":", "")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
          tjcboType.SetFocus()
          Return False
        End If
      End If

      iStep = 4
      If tjtxtNote.Text.Trim.Length = 0 Then
        MsgBoxTJ(LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblNote.Text.Replace(":", "")), _
                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
        tjtxtNote.SetFocus()
        Return False

      Else
        iStep = 0
        Return True

      End If

    End If

  End Function

  Private Function UniqueShortCode(ShortCode As String) As Boolean

    Dim strSQL As String = ""

    ' The ? markers are positional, so the SetData calls below must stay in the same order as the
    ' clauses: company, code, note type (non-SAC only), status, then note id.
    strSQL = "SELECT COUNT(SHORT_CODE) FROM FENNOFEN.NOTES WHERE COMPANY = ? AND UPPER(SHORT_CODE) = ? AND "

    If NoteTypeIsSAC() Then
      ' Authorisation codes must be unique across all three category types together, not within
      ' each type.
      strSQL &= " NOTE_TYPE IN (" & FennofenNoteTypes.ntSpecialAuthorisationCode_Supplier & "," & FennofenNoteTypes.ntSpecialAuthorisationCode_Controlling & "," & FennofenNoteTypes.ntSpecialAuthorisationCode_ExpenseType & ") "
    Else
      strSQL &= " NOTE_TYPE = ?"
    End If

    strSQL &= " And STATUS = ?"
    mDB.ResetData()
    mDB.SetData("@Company", Me.ZENVIVIACompany)
    mDB.SetData("@Short_Code", DBString(ShortCode.ToUpper))
    If Not (NoteTypeIsSAC()) Then
      mDB.SetData("@NoteType", Me.mNoteType)
    End If
    mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

    ' When editing, the note's own row is left out, so saving it unchanged does not count as a
    ' clash.
    If mintNoteId > 0 Then
      strSQL &= " AND NOTE_ID <> ?"
      mDB.SetData("@Note_ID", mintNoteId)
    End If

    If mDB.GetField(strSQL) > 0 Then
      MsgBoxTJ(LGS("msgFieldUnique", "%1 must be unique.", TextSuffixes.tsNone, Me.lblShortCode.Text.Replace(":", "")), _
               MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title)
      Return False

    Else
      Return True

    End If

  End Function

#End Region
#Region "Save Data and Grid"

  ''' <summary>
  ''' A new handler is created for each save, and SaveGrid uses the same mDB, so the note and link
  ''' writes commit or roll back together.
  ''' </summary>
  Private Function SaveData() As Boolean

    Dim iStep As Integer = 0
    Dim iUpdateId As Integer = 0
    Dim strSQL As String = ""
    Dim ntNoteType As FennofenNoteTypes
    Dim iPrevNoteId As Integer = mintNoteId
    Dim iPrevOldNoteId As Integer = mOldNoteId

    mDB = New clsFennofenDBHandler
    Try
      iStep = 1
      mDB.Begin()

      iStep = 10 : If mblnChanged Then

        iStep = 2 : mDB.ResetData()
        ' The column written is taken from each control's AccessibleName (SHORT_CODE, NOTE,
        ' NOTE_TYPE in the designer), so renaming those changes what is saved.
        iStep = 3 : With Me.tjtxtShortCode : mDB.SetData(.AccessibleName, .Text) : End With
        iStep = 4 : With Me.tjtxtNote : mDB.SetData(.AccessibleName, .Text) : End With

        If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
          iStep = 5 : With Me.chkCompanyInstruction
            If Me.chkCompanyInstruction.Checked = True Then
              ntNoteType = FennofenNoteTypes.ntCompanySpecialInstructions
            Else
              ntNoteType = FennofenNoteTypes.ntAddressSpecialInstructions
            End If
            mDB.SetData(.AccessibleName, ntNoteType)
          End With

          'this is a bit of a fudge, mblncanged will be false if it goes this far if no changes have been made...
          'so if this is an existing special instruction then you need to delete it(set status to inactive) and add a new one, this is because we need an updateid, since its going to be deleted
          'they must have pressed save, but no changes so don't actually want to delete, add and then re-add, messing with the history for no purpose, especially as im not prepared to do it for the standard Narratives...
          iStep = 6
          ' For example, editing note 12 sets mOldNoteId to 12 and mintNoteId to 0. A new row is
          ' inserted, note 12 is made inactive below, and the grid links move to the new id.
          If mintNoteId > 0 Then '"existing edit"
            mOldNoteId = mintNoteId
            mintNoteId = 0
          End If

        ElseIf NoteTypeIsSAC() Then
          With Me.tjcboType : mDB.SetData(.AccessibleName, .SelectedValue) : End With

        End If

        If mintNoteId = 0 Then
          iStep = 7
          ' Narratives get NOTE_TYPE only on insert; the other two kinds set it above on every
          ' save.
          If mNoteType <> FennofenNoteTypes.ntAddressSpecialInstructions AndAlso Not NoteTypeIsSAC() Then
            mDB.SetData("NOTE_TYPE", mNoteType)
          End If
          mDB.SetData("COMPANY", ZENVIVIACompany)
          mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)

          If mOldNoteId = 0 Then
            iStep = 8 : iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultNew)

          Else
            iStep = 9 : iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mOldNoteId)

          End If

        Else
          iStep = 10 : iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mintNoteId)  'due to the change in special instructions

        End If

        mDB.SetData("UPDATE_ID", iUpdateId)
        iStep = 11 : mDB.UpdateData(Table_Name, mintNoteId)

        Application.DoEvents()

        ' With mintNoteId still 0, the row was just inserted, so the generated key becomes the
        ' note's id from here on.
        iStep = 12 : If mintNoteId = 0 Then mintNoteId = mDB.NewKeyId

        If mOldNoteId > 0 Then  'just update_id, nom_key needed
          iStep = 13 : iUpdateId = mDB.GetUpdateId(Table_Name, UpdateLogTypes.ultModified, mOldNoteId)
          iStep = 14 : strSQL = "Update FENNOFEN.NOTES Set Status = ?, Update_Id = ? Where Note_Id = ?"
          mDB.ResetData() : mDB.SetData("@Status", FennofenStatuses.stFENNOFENInactive)
          mDB.SetData("@Update_Id", iUpdateId) : mDB.SetData("@Note_ID", mOldNoteId)
          mDB.UpdateSQL(strSQL)
          ' Forcing the grid save makes every existing link move from the old note to the new one,
          ' even when no checkbox changed.
          mblnChanged2 = True
        End If

      End If

      If mblnChanged2 Then
        iStep = 15 : If Not SaveGrid(2) Then mintNoteId = iPrevNoteId : mOldNoteId = iPrevOldNoteId : Return False
      End If

      ' Also reached when neither flag is set, which just commits an empty transaction.
      iStep = 16 : mDB.Commit() : Return True

    Catch ex As Exception
      mDB.Rollback()
      If Me.mintNoteId > 0 Then ex.Data.Add("TJ_Id", mintNoteId)
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      If mDB IsNot Nothing Then mDB.SetExData(ex)
      MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
      mintNoteId = iPrevNoteId : mOldNoteId = iPrevOldNoteId
    End Try

    Application.DoEvents()

  End Function

  ''' <summary>
  ''' Row state comes from two sources: Update_Id, which is non-null when RefreshGrid found a stored
  ''' link, and the check in column Col. Checked without a link inserts one with a new update id.
  ''' Checked with a link is rewritten under the new note only while a note is being replaced. Any
  ''' other check state with a link deletes the link and logs the deletion.
  ''' </summary>
  Private Function SaveGrid(Optional Col As Integer = 2) As Boolean

    Dim iStep As Integer = 0
    Dim iRow As Integer = 0
    Dim iAddressId As Integer
    Dim strSql As String = ""
    Dim iUpdateId As Integer

    Try
      With Me.fgData
        For iRow = .Rows.Fixed To .Rows.Count - 1

          iStep = 1
          iAddressId = .Rows(iRow).Item("Address_Id")
          strSql = ""

          If .GetCellCheck(iRow, Col) = CheckEnum.Checked Then
            iStep = 2
            If IsDBNull(.Rows(iRow).Item("Update_Id")) Then

              iStep = 3 : iUpdateId = mDB.GetUpdateId(Table_Name2, UpdateLogTypes.ultNew, mintNoteId, CStr(iAddressId))
              iStep = 4 : strSql = "INSERT INTO FENNOFEN.SPECIAL_INSTRUCTIONS (NOTE_ID, ADDRESS_ID, UPDATE_ID) "
              ' The COUNT guard makes the insert do nothing if that note and address pair already
              ' exists.
              strSql &= "Select ?,?,? Where (Select COUNT(*) From FENNOFEN.SPECIAL_INSTRUCTIONS Where NOTE_ID=? And ADDRESS_ID=?)=0"
              mDB.ResetData()
              mDB.SetData("@Note_ID", mintNoteId) : mDB.SetData("@Address_Id", iAddressId) : mDB.SetData("@Update_Id", iUpdateId)
              mDB.SetData("@Note_ID2", mintNoteId) : mDB.SetData("@Address_Id2", iAddressId)

            ElseIf mOldNoteId > 0 Then 'due to the change in special instructions

              ' This delete runs straight away, so that the insert built next can reuse the same
              ' update id once the link is repointed to mintNoteId.
              iStep = 5 : strSql = "DELETE FROM FENNOFEN.SPECIAL_INSTRUCTIONS WHERE UPDATE_ID = ?"
              mDB.ResetData() : mDB.SetData("@Update_Id", .Rows(iRow).Item("Update_Id"))
              mDB.UpdateSQL(strSql)

              iStep = 6 : strSql = "INSERT INTO FENNOFEN.SPECIAL_INSTRUCTIONS (NOTE_ID, ADDRESS_ID, UPDATE_ID) "
              strSql &= "Select ?,?,? Where (Select COUNT(*) From FENNOFEN.SPECIAL_INSTRUCTIONS Where NOTE_ID=? And ADDRESS_ID=?)=0"
              mDB.ResetData()
              mDB.SetData("@Note_ID", mintNoteId) : mDB.SetData("@Address_Id", iAddressId) : mDB.SetData("@Update_Id", .Rows(iRow).Item("Update_Id"))
              mDB.SetData("@Note_ID2", mintNoteId) : mDB.SetData("@Address_Id2", iAddressId)

            End If

          Else
            If Not IsDBNull(.Rows(iRow).Item("Update_Id")) Then
              ' Called for its logging of the deletion; the returned id is not used.
              iStep = 7 : mDB.GetUpdateId(Table_Name2, UpdateLogTypes.ultDeleted, mintNoteId, CStr(iAddressId))
              iStep = 8 : strSql = "DELETE FROM FENNOFEN.SPECIAL_INSTRUCTIONS WHERE UPDATE_ID = ?"
              mDB.ResetData()
              mDB.SetData("@Update_Id", .Rows(iRow).Item("Update_Id"))
            End If

          End If

          ' Rows whose stored link and check already agree leave strSql empty and write nothing.
          If strSql.Length > 0 Then
            iStep = 9 : mDB.UpdateSQL(strSql)
          End If

          iAddressId = 0

        Next
      End With

      Return True

    Catch ex As Exception
      mDB.Rollback()
      If mintNoteId > 0 Then ex.Data.Add("TJ_Id", mintNoteId)
      If iAddressId > 0 Then ex.Data.Add("TJ_Id2", iAddressId)
      If iRow > 0 Then ex.Data.Add("TJ_Row", iRow)
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      If mDB IsNot Nothing Then mDB.SetExData(ex)
      MsgBoxTJ(LGS("msgFailSave", "Unable to save data"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
    End Try

  End Function

#End Region
#Region "Data Changed"

  Private Function DataChanged() As Boolean

    ' Each call overwrites both flags, so they always reflect the form at the time of the call
    ' rather than accumulating.
    mblnChanged = Fennofen_DataChanged(pnlData)
    If mNoteType = FennofenNoteTypes.ntAddressSpecialInstructions Then
      mblnChanged2 = GridChanged(2)
    End If

    Return If(mblnChanged, True, mblnChanged2)

  End Function

  ''' <summary>
  ''' For example, a row with no Update_Id that is now Checked, or a row with an Update_Id that is
  ''' now Unchecked, counts as a change. A Grayed cell counts as no change in either case.
  ''' </summary>
  Private Function GridChanged(Optional Col As Integer = 2) As Boolean

    With fgData
      For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
        If IsDBNull(.Rows(iRow).Item("Update_Id")) Then
          If .GetCellCheck(iRow, Col) = CheckEnum.Checked Then Return True
        Else
          If .GetCellCheck(iRow, Col) = CheckEnum.Unchecked Then Return True
        End If
      Next
    End With
    Return False

  End Function

#End Region
#Region "Refresh Grid"

  Private Function RefreshGrid() As Boolean

    Dim iStep As Integer = 0
    Dim strSQL As String = ""
    Dim dv As DataView
    Dim strCol As String = ""
    Dim cr As CellRange = Nothing

    Try
      iStep = 1
      ' The left join makes Update_Id non-null only for addresses already linked to this note.
      ' Associated is a null placeholder for the check box, and the hard-coded column 2 elsewhere
      ' relies on it being the third selected column.
      strSQL = "Select AD.Address_Id, SI.Update_Id, Null as Associated, AD.Address_Name From FENNOFEN.ADDRESSES AD " & _
               "Left Join FENNOFEN.SPECIAL_INSTRUCTIONS SI ON AD.Address_Id = SI.Address_Id And SI.Note_Id = ? " & _
               "Where AD.Type = ? And AD.Status = ? And AD.Company = ?"
      mDB.ResetData()
      mDB.SetData("@Note_Id", mintNoteId)
      mDB.SetData("@Type", FennofenAddressTypes.atCompany)
      mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
      mDB.SetData("@Company", ZENVIVIACompany)

      iStep = 2 : dv = mDB.GetView(strSQL)

      iStep = 3
      If dv.ToTable.Rows.Count > 0 Then
        dv.Sort = "[Address_Name] Asc"
      End If

      With Me.fgData
        iStep = 4
        ' Drawing is suspended while the grid is rebound and styled, and turned back on at the end
        ' of this block.
        .Redraw = False
        .DataSource = dv
        Application.DoEvents()
        .SelectionMode = SelectionModeEnum.Cell

        iStep = 5 : strCol = "Address_Id" : .Cols(strCol).Visible = False
        strCol = "Update_Id" : .Cols(strCol).Visible = False
        strCol = "Associated" : .Cols(.Cols(strCol).Index).TextAlign = TextAlignEnum.CenterCenter
        .Cols(.Cols(strCol).Index).ImageAlign = ImageAlignEnum.CenterCenter
        ' Row 0 is the header, so its cells are overwritten with translated captions.
        cr = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
        cr.Data = LGS("fennofenUseAt", "Use At")

        strCol = "Address_Name"
        cr = .GetCellRange(0, .Cols(strCol).Index, 0, .Cols(strCol).Index)
        cr.Data = LGS("fennofenLocation", "Location")

        strCol = ""
        iStep = 6
        For iRow As Integer = .Rows.Fixed To .Rows.Count - 1
          ' For a company-wide instruction every row is Grayed. SwitchCellCheck only toggles
          ' Checked and Unchecked, so grayed rows cannot be ticked.
          If chkCompanyInstruction.Checked Then
            .SetCellCheck(iRow, 2, CheckEnum.Grayed)
          Else
            If Not IsDBNull(.Rows(iRow).Item("Update_Id")) Then
              .SetCellCheck(iRow, 2, CheckEnum.Checked)
            Else
              .SetCellCheck(iRow, 2, CheckEnum.Unchecked)
            End If
          End If
        Next

        iStep = 7
        .AutoSizeRows() : .AutoSizeCols()
        .Row = .Rows.Fixed : .Col = 0 : .Redraw = True : .ShowCell(.Rows.Fixed, .Col)

        Application.DoEvents()
      End With

    Catch ex As Exception
      If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)
      If strCol.Length > 0 Then ex.Data.Add("TJ_ColKey", strCol)
      MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), _
               MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me.Title, , , ex)
    End Try

  End Function

#End Region
#Region "Flex Grid Events"

  Private Sub fgData_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fgData.MouseDown

    If mMode <> ContactFormOpenMode.cfomEnquiry Then
      With fgData
        ' Row 0 is the header, and only the check column responds; enquiry mode ignores clicks.
        If (.MouseRow > 0) And (.MouseCol = 2) Then
          If e.Button = MouseButtons.Left Then
            SwitchCellCheck(.MouseRow, 2)
          End If
        End If
      End With
    End If

  End Sub

  Private Sub fgData_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles fgData.KeyDown

    If mMode <> ContactFormOpenMode.cfomEnquiry Then
      With fgData
        If (.Row > 0) And (.Col = 2) Then
          ' The Space key toggles the check so the grid can be used without a mouse, with the same
          ' row and column limits as a click.
          If e.KeyCode = Keys.Space Then
            SwitchCellCheck(.Row, 2)
          End If
        End If
      End With
    End If

  End Sub

  Private Sub SwitchCellCheck(Row As Integer, Optional Col As Integer = 2)

    With Me.fgData
      ' Any state other than Checked or Unchecked, such as Grayed, is left as it is.
      If .GetCellCheck(Row, Col) = CheckEnum.Unchecked Then
        .SetCellCheck(Row, Col, CheckEnum.Checked)
      ElseIf .GetCellCheck(Row, Col) = CheckEnum.Checked Then
        .SetCellCheck(Row, Col, CheckEnum.Unchecked)
      End If
    End With

  End Sub

#End Region
#Region "Cancel"

  ''' <summary>
  ''' Closing here goes through Me_FormClosing, which asks for confirmation if there are unsaved
  ''' changes.
  ''' </summary>
  Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

#End Region

End Class
