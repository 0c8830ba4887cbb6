''' <summary>
''' Holds one company's ledger settings and the currently loaded asset row. The parent control reads
''' them through the properties below. SaveData and DeleteData rebuild the shared connection,
''' transaction and DataSet fields on every call, and hand Me to the helper objects.
''' </summary>
Public Class clsFMAFAMaster

  Dim mblnAssetType As Boolean = False
  Dim mblnAutoNumbering As Boolean = False
  Dim mblnDepreciation As Boolean = False
  Dim mblnNewAsset As Boolean = False
  Dim mblnDataChanged As Boolean = False
  ''' <summary>
  ''' Set from TFA_LENGTH in RefreshLedger. It is how many rightmost digits of the asset number are
  ''' counted, used by ValidToAdd and by auto-numbering in SaveData.
  ''' </summary>
  Dim mintAssetLength As Integer = 0
  Dim mstrCompany As String = ""
  Dim mstrLedgerNo As String = ""
  Dim mstrAssetNo As String = ""
  Dim mstrAccCost As String = ""
  ''' <summary>
  ''' RefreshLedger sets this with every run of seven zeros removed. ValidDelete checks net book
  ''' value only when this account is non-empty.
  ''' </summary>
  Dim mstrAccCumu As String = ""
  Dim mstrAccExpn As String = ""
  Dim mstrMethod As String = ""
  Dim mstrLife As String = ""
  Dim mstrPercent As String = ""
  Dim mstrFormula As String = ""
  ''' <summary>
  ''' Set from T94_PROCESSING_CYCLE. When it is "P" and the formula is not a quarter code,
  ''' DefaultStartDate reads period end dates instead of calendar months.
  ''' </summary>
  Dim mstrCycle As String = ""
  ''' <summary>
  ''' Last year close as a yyyyMMdd string, so ValidDelete can compare it as text with eight-digit
  ''' posting dates. It stays empty when the column is not a date, and then the posting checks are
  ''' skipped.
  ''' </summary>
  Dim mstrEndLY As String = ""
  ''' <summary>
  ''' Initialise and RefreshLedger clear this when they finish normally. If a query throws, it still
  ''' holds that query's text, which LastSQL exposes.
  ''' </summary>
  Dim mstrLastSQL As String = ""
  ''' <summary>
  ''' Every ledger row whose TFA_CO starts with the company code. RefreshLedger narrows it with a
  ''' RowFilter that stays on the view.
  ''' </summary>
  Dim mdvAssetLedger As DataView = Nothing
  ''' <summary>
  ''' The ESPANS rows for the current key, reloaded each time AssetNo is set.
  ''' </summary>
  Dim mdvAssetMaster As DataView = Nothing
  Dim mdvAssetNotes As DataView = Nothing
  ''' <summary>
  ''' Loaded on the first DefaultStartDate call in a "P" cycle, then kept for the life of this
  ''' object, so later changes to T87 are not seen.
  ''' </summary>
  Dim mdvT87 As DataView = Nothing
  ''' <summary>
  ''' SaveData and DeleteData replace the connection and transaction on each call. Every adapter
  ''' command is built against both, so all writes share one commit or rollback.
  ''' </summary>
  Dim mConnection As OleDb.OleDbConnection = Nothing
  Dim mTransaction As OleDb.OleDbTransaction = Nothing
  Dim WithEvents mMasterDataAdapter As New OleDb.OleDbDataAdapter
  Dim WithEvents mParamsDataAdapter As New OleDb.OleDbDataAdapter
  Dim WithEvents mNotesDataAdapter As New OleDb.OleDbDataAdapter
  Dim WithEvents mFlexDataAdapter As New OleDb.OleDbDataAdapter
  Dim WithEvents mLogDataAdapter As New OleDb.OleDbDataAdapter
  ''' <summary>
  ''' A new DataSet per save or delete, holding the Params, Master, Notes, Flex and Log tables.
  ''' AddToLog writes into its Log table.
  ''' </summary>
  Dim mdsData As DataSet = Nothing
  Dim mParent As ucFMAFAMaster
  Dim mMaster As clsESPANS
  Dim mParams As clsESPPAR
  Dim mNotes As clsESPAI2
  Dim mFlex As clsAssetData2
  Dim mLog As clsLogASSETS

  ''' <summary>
  ''' Must run before any other member. It creates the helper objects, loads the ledger list, reads
  ''' the processing cycle, last year close and start date formula, and writes the default channel
  ''' label on the parent.
  ''' </summary>
  Friend Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal DecPlaces As Integer, ByVal MenuNo As String)

    Dim dvTemp As DataView = Nothing

    mParent = Parent
    mstrCompany = Company

    mMaster = New clsESPANS
    mMaster.Initialise(Company, DecPlaces)
    mParams = New clsESPPAR
    mParams.Initialise(Company, "FD")

    mNotes = New clsESPAI2
    mNotes.Initialise(Company)

    mFlex = New clsAssetData2
    mFlex.Initialise(Company)

    mLog = New clsLogASSETS
    mLog.Initialise(Company, gApp.SessionNumber, gApp.CurrentFMAUser.UserID, gApp.CurrentFMAUser.RealName, MenuNo)

    ' LIKE with a trailing % keeps every TFA_CO that begins with the company code. Doubling quotes
    ' keeps a quote in the code from ending the string.
    mstrLastSQL = "SELECT * FROM FMAVIEW.TFA_VIEW_ALL_CO WHERE TFA_CO LIKE '" & Replace(mstrCompany, "'", "''") & "%'"
    mdvAssetLedger = GetView(SQLSpecificDB(mstrLastSQL))

    mstrLastSQL = "SELECT * FROM FMAVIEW.T94_VIEW WHERE T94_CO='" & Replace(mstrCompany, "'", "''") & "'"
    dvTemp = GetView(SQLSpecificDB(mstrLastSQL))
    If dvTemp.Count > 0 Then
      With dvTemp(0)
        mstrCycle = Trim(CNullStr(.Item("T94_PROCESSING_CYCLE")))
        If IsDate(.Item("T94_Last_Year_Close")) Then mstrEndLY = Format(.Item("T94_Last_Year_Close"), "yyyyMMdd")
      End With
    End If

    mstrLastSQL = "SELECT * FROM FMAVIEW.TF1_VIEW_ALL_CO WHERE TF1_CO='" & Replace(mstrCompany, "'", "''") & "'"
    dvTemp = GetView(SQLSpecificDB(mstrLastSQL))
    If dvTemp.Count > 0 Then
      With dvTemp(0)
        'Default Dep Channel
        mParent.lblDepChannel_1.Text = "(A) " & CNullStr(.Item("TF1_DESCRIPTION")).Trim
        ' The formula codes handled by DefaultStartDate are Q, Q+, A, A+, P and P+.
        mstrFormula = CNullStr(.Item("TF1_START_DATE_FORMULA")).Trim
      End With
    End If

    mstrLastSQL = ""

  End Sub

  Friend ReadOnly Property LastSQL As String
    Get
      Return mstrLastSQL
    End Get
  End Property

  ''' <summary>
  ''' The setter copies the flag into mMaster as well, so the helper's insert and update logic
  ''' agrees with SaveData's branches.
  ''' </summary>
  Friend Property NewAsset As Boolean
    Get
      Return mblnNewAsset
    End Get
    Set(ByVal value As Boolean)
      mblnNewAsset = value
      mMaster.mblnNewAsset = value
    End Set
  End Property
  ''' <summary>
  ''' Pads the asset number to nine characters and adds company, upper-cased ledger and a trailing
  ''' "0". For example, company "01", ledger "ab" and asset "123" give "01AB" &amp; "123" &amp; six
  ''' spaces &amp; "0". AssetExists, SaveData and DeleteData build the same shape and must stay in
  ''' step.
  ''' </summary>
  Friend ReadOnly Property AssKey As String
    Get
      Dim strTemp As String
      strTemp = Left(mstrAssetNo & Space(8), 9)
      strTemp = mstrCompany & UCase(mstrLedgerNo) & strTemp & "0"
      Return strTemp
    End Get
  End Property
  ''' <summary>
  ''' Set LedgerNo first, because AssKey uses it. The setter loads the master row for the key. If
  ''' none is found, the asset number is cleared, yet notes and flexible data are still refreshed
  ''' with the key rebuilt from the empty number.
  ''' </summary>
  Friend Property AssetNo As String
    Get
      Return mstrAssetNo
    End Get
    Set(ByVal value As String)
      Dim strSQL As String
      mstrAssetNo = value
      strSQL = "SELECT * FROM EUROBS.ESPANS WHERE ASS_KEY = '" & Replace(AssKey, "'", "''") & "'"
      mdvAssetMaster = GetView(SQLSpecificDB(strSQL), True)
      If mdvAssetMaster.Count = 0 Then
        mstrAssetNo = ""
      ElseIf CNullStr(mdvAssetMaster.Item(0).Item("DEP_METHOD_A")) > "0" Then
        mParent.ShowDeprication(True)
      Else
        mParent.ShowDeprication(mblnDepreciation)
      End If
      mParent.ucFANotes.RefreshData(AssKey, strSQL)
      If (mParent.FAFlexible IsNot Nothing) Then
        mParent.FAFlexible.RefreshData(AssKey, strSQL)
      End If
    End Set
  End Property
  Friend Property LedgerNo As String
    Get
      Return mstrLedgerNo
    End Get
    Set(ByVal value As String)
      mstrLedgerNo = value
      ' Reloads ledger-wide settings and tab visibility every time the ledger changes.
      RefreshLedger()
    End Set
  End Property
  Friend ReadOnly Property AssetType As Boolean
    Get
      Return mblnAssetType
    End Get
  End Property
  Friend ReadOnly Property AutoNumbering As Boolean
    Get
      Return mblnAutoNumbering
    End Get
  End Property
  Friend ReadOnly Property AssetLength As Integer
    Get
      Return mintAssetLength
    End Get
  End Property
  Friend ReadOnly Property AssetNotes As DataView
    Get
      Return mdvAssetNotes
    End Get
  End Property
  Friend ReadOnly Property Depreciation As Boolean
    Get
      Return mblnDepreciation
    End Get
  End Property
  Friend ReadOnly Property Method As String
    Get
      Return mstrMethod
    End Get
  End Property
  Friend ReadOnly Property Life As String
    Get
      Return mstrLife
    End Get
  End Property
  Friend ReadOnly Property Percent As String
    Get
      Return mstrPercent
    End Get
  End Property
  Friend ReadOnly Property DataChanged As Boolean
    Get
      Return mblnDataChanged
    End Get
  End Property

  ''' <summary>
  ''' Builds the same key as AssKey but from the given value, and upper-cases the whole key. So
  ''' "abc" is found as "ABC", while AssKey upper-cases only the ledger part.
  ''' </summary>
  Friend Function AssetExists(ByVal value As String) As Boolean
    value = Left(value & Space(8), 9)
    value = mstrCompany & UCase(mstrLedgerNo) & value & "0"
    mstrLastSQL = "SELECT COUNT(*) FROM EUROBS.ESPANS WHERE ASS_KEY = '" & Replace(value.ToUpper, "'", "''") & "'"
    Return CDbl(GetField(SQLSpecificDB(mstrLastSQL))) > 0
  End Function

  ''' <summary>
  ''' Always moves the parent to the first tab. If no ledger row matches, it exits and keeps the
  ''' previous ledger's settings.
  ''' </summary>
  Private Sub RefreshLedger()

    mParent.c1tabData.SelectedIndex = 0

    mdvAssetLedger.RowFilter = "TFA_ASSET_LEDGER='" & Replace(mstrLedgerNo, "'", "''") & "'"
    If mdvAssetLedger.Count = 0 Then Exit Sub
    With mdvAssetLedger.Item(0)
      mstrAccCost = Replace(CNullStr(.Item("TFA_ASSET_COST_CONTROL_ACCOUNT")), "0000000", "")
      mstrAccCumu = Replace(CNullStr(.Item("TFA_BALANCE_SHEET_DEP_ACCOUNT")), "0000000", "")
      mstrAccExpn = Replace(CNullStr(.Item("TFA_EXPENSE_DEP_ACCOUNT")), "0000000", "")
      mstrLife = CNullStr(.Item("TFA_LIFE"))
      mstrPercent = CNullStr(.Item("TFA_PERCENT"))
      mstrMethod = CNullStr(.Item("TFA_METHOD_ID"))
      ' A method of "0" means no depreciation for the ledger; any other value turns it on.
      mblnDepreciation = (mstrMethod <> "0")
      mParent.ShowDeprication(mblnDepreciation)

      mblnAssetType = (CNullStr(.Item("TFA_TYPE")) = "T")
      mblnAutoNumbering = (CNullStr(.Item("TFA_AUTONUMBERING")) = "A")
      mintAssetLength = CNullLng(.Item("TFA_LENGTH"))
      'Asset Flex Data
      mstrLastSQL = "SELECT COUNT(*) FROM EUROBS.ASSET_DATA_2F" &
            " WHERE COMPANY='" & Replace(mstrCompany, "'", "''") & "' AND ASSET_LEDGER='" & Replace(mstrLedgerNo, "'", "''") & "' AND ASSET_FLEX_SEQ>0"
      ' Counts the flexible field definitions with a sequence above zero for this ledger. Tab 3 is
      ' shown, after InitFlexibleData, only when there is at least one.
      If CInt(GetField(mstrLastSQL)) > 0 Then
        Call mParent.InitFlexibleData()
        mParent.c1TabDataPage(3).TabVisible = True
      Else
        mParent.c1TabDataPage(3).TabVisible = False
      End If
      If (mParent.FAFlexible IsNot Nothing) Then
        ' The flexible control receives the count query text along with company and ledger.
        mParent.FAFlexible.ReloadData(mstrCompany, mstrLedgerNo, mstrLastSQL)
      End If

    End With
    mstrLastSQL = ""

  End Sub

  ''' <summary>
  ''' Returns "" for a new asset or when no master row is loaded, so comparisons with the original
  ''' value treat a new asset as blank.
  ''' </summary>
  Friend Function GetOrigValue(ByVal ColName As String) As String
    Dim strTemp As String = ""
    If (Not NewAsset) AndAlso mdvAssetMaster.Count > 0 Then
      strTemp = CNullStr(mdvAssetMaster.Item(0).Item(ColName))
    End If
    Return strTemp
  End Function
  Friend Function GetValue(ByVal ColName As String) As String
    Return mParent.GetValue(ColName)
  End Function
  Friend Function GetSize(ByVal ColName As String) As String
    Return mMaster.GetSize(ColName)
  End Function
  Friend Function GetFormat(ByVal ColName As String) As String
    Return mMaster.GetFormat(ColName)
  End Function
  ''' <summary>
  ''' Rejects anything that is not a date and any year before 1950, so a date in 1949 returns False.
  ''' </summary>
  Friend Function ValidDate(ByVal Value As String) As Boolean
    If Not IsDate(Value) Then
      Return False
    ElseIf DateAndTime.DatePart("yyyy", CDate(Value)) < 1950 Then
      Return False
    Else
      Return True
    End If
  End Function
  Friend Function GetNote(ByVal Index As Integer) As String
    Return mParent.ucFANotes.GetNote(Index)
  End Function
  ''' <summary>
  ''' Returns 0 when the flexible control has not been created. The Flex accessors below use
  ''' FAFlexible directly, so they need it to exist.
  ''' </summary>
  Friend Function AdditionalItemsCount() As Integer
    If (mParent.FAFlexible IsNot Nothing) Then
      Return mParent.FAFlexible.AdditionalItemsCount
    Else
      Return 0
    End If
  End Function
  Friend Function GetFlexName(ByVal Index As Integer) As String
    Return mParent.FAFlexible.GetFlexName(Index)
  End Function
  Friend Function GetFlexType(ByVal Index As Integer) As ucWSODataSets.DataTypes
    Return mParent.FAFlexible.GetFlexType(Index)
  End Function
  Friend Function GetFlexId(ByVal Index As Integer) As Integer
    Return mParent.FAFlexible.GetFlexId(Index)
  End Function
  Friend Function GetLength(ByVal Index As Integer) As Integer
    Return mParent.FAFlexible.GetLength(Index)
  End Function
  Friend Function GetDecPls(ByVal Index As Integer) As Integer
    Return mParent.FAFlexible.GetDecPls(Index)
  End Function
  Friend Function GetFlexValue(ByVal ColName As String) As String
    Return mParent.FAFlexible.GetValue(ColName)
  End Function
  Friend Function GetFlexIndex(ByVal ColName As String) As Integer
    Return mParent.FAFlexible.GetIndex(ColName)
  End Function
  ''' <summary>
  ''' Clears the helper's per-column change tracking together with DataChanged. ColChanged sets both
  ''' back.
  ''' </summary>
  Friend Sub ResetCols()
    mMaster.ResetCols(Nothing)
    mblnDataChanged = False
  End Sub

  Friend Sub ColChanged(ByVal ColName As String)
    mMaster.ColChanged(ColName)
    mblnDataChanged = True
  End Sub

  Friend Function IsColChanged(ByVal ColName As String) As Boolean
    Return mMaster.IsColChanged(ColName)
  End Function

  ''' <summary>
  ''' Returns Nothing on success or the caught exception. It fills all tables inside one
  ''' transaction, then settles the asset number and lets the helpers apply edits to the DataTables,
  ''' passing Me so they can call back into this class. Adapters are then pushed in the order
  ''' Params, Master, Notes, Flex, Log before the commit.
  ''' </summary>
  Friend Function SaveData() As Exception
    Dim blnOpen As Boolean = False
    Dim blnDataSet As Boolean = False
    Dim blnBegin As Boolean = False
    Dim strKey As String = ""
    Try
      SaveData = Nothing
      mConnection = New OleDb.OleDbConnection(ConnectionString)
      mConnection.Open() : blnOpen = True
      ' These flags record how far setup got, so that rollback and cleanup touch only what was
      ' created.
      mTransaction = mConnection.BeginTransaction : blnBegin = True
      mdsData = New DataSet : blnDataSet = True

      'Update SQL Commands for Params
      If NewAsset And mblnAutoNumbering Then
        mParamsDataAdapter.SelectCommand = mParams.SelectCmd(mConnection, mTransaction, LedgerNo)
        mParamsDataAdapter.InsertCommand = mParams.InsertCmd(mConnection, mTransaction, LedgerNo)
        mParamsDataAdapter.UpdateCommand = mParams.UpdateCmd(mConnection, mTransaction, LedgerNo)
        mParamsDataAdapter.Fill(mdsData, "Params")
      End If
      'Update SQL Commands for Master
      If NewAsset Then
        ' Clears column change tracking for a new asset before its commands are built.
        mMaster.ResetCols(Nothing)
      End If
      mMasterDataAdapter.SelectCommand = mMaster.SelectCmd(mConnection, mTransaction, LedgerNo, AssetNo)
      mMasterDataAdapter.InsertCommand = mMaster.InsertCmd(mConnection, mTransaction)
      mMasterDataAdapter.UpdateCommand = mMaster.UpdateCmd(mConnection, mTransaction)
      mMasterDataAdapter.Fill(mdsData, "Master")
      'Update SQL Commands for Notes
      mNotesDataAdapter.SelectCommand = mNotes.SelectCmd(mConnection, mTransaction, LedgerNo, AssetNo)
      mNotesDataAdapter.InsertCommand = mNotes.InsertCmd(mConnection, mTransaction)
      mNotesDataAdapter.UpdateCommand = mNotes.UpdateCmd(mConnection, mTransaction)
      mNotesDataAdapter.DeleteCommand = mNotes.DeleteCmd(mConnection, mTransaction)
      mNotesDataAdapter.Fill(mdsData, "Notes")
      'Update SQL Commands for Flex
      mFlexDataAdapter.SelectCommand = mFlex.SelectCmd(mConnection, mTransaction, LedgerNo, AssetNo)
      mFlexDataAdapter.InsertCommand = mFlex.InsertCmd(mConnection, mTransaction)
      mFlexDataAdapter.UpdateCommand = mFlex.UpdateCmd(mConnection, mTransaction)
      mFlexDataAdapter.DeleteCommand = mFlex.DeleteCmd(mConnection, mTransaction)
      mFlexDataAdapter.Fill(mdsData, "Flex")

      mLogDataAdapter.SelectCommand = mLog.SelectCmd(mConnection, mTransaction, LedgerNo)
      mLogDataAdapter.InsertCommand = mLog.InsertCmd(mConnection, mTransaction)
      mLogDataAdapter.Fill(mdsData, "Log")

      ' A new asset gets its number from the Params table or from the parent's ASS_KEY field,
      ' upper-cased. The field keeps the number even if the save fails later.
      If NewAsset Then
        If mblnAutoNumbering Then
          mstrAssetNo = mParams.GetFixedAssetNumber(mdsData.Tables("Params"), AssetLength, LedgerNo)
        Else
          mstrAssetNo = mParent.GetValue("ASS_KEY").ToUpper
        End If
      End If
      ' Same key layout as AssKey, built from the number just settled.
      strKey = Left(mstrAssetNo & Space(8), 9)
      strKey = mstrCompany & UCase(mstrLedgerNo) & strKey & "0"
      If NewAsset Then
        'Update the Master Record
        If mMaster.InsertAsset(Me, mdsData.Tables("Master"), strKey) Then
        End If
      Else
        'Update existing record
        mMaster.UpdateChanges(Me, mdsData.Tables("Master"), strKey)
      End If
      'Update Data changes
      mNotes.UpdateChanges(Me, mdsData.Tables("Notes"), strKey)
      mFlex.UpdateChanges(Me, mdsData.Tables("Flex"), strKey)
      ' The counter row goes first, then the master, notes, flexible data and finally the log rows
      ' queued through AddToLog.
      If NewAsset And mblnAutoNumbering Then mParamsDataAdapter.Update(mdsData.Tables("Params"))
      mMasterDataAdapter.Update(mdsData.Tables("Master"))
      mNotesDataAdapter.Update(mdsData.Tables("Notes"))
      mFlexDataAdapter.Update(mdsData.Tables("Flex"))
      'Write have changed LOG records
      mLogDataAdapter.Update(mdsData.Tables("Log"))

      ' Reached only when every update succeeded; any exception above skips it and rolls back
      ' instead.
      mTransaction.Commit()
    Catch ex As Exception
      SaveData = ex
      If blnBegin Then mTransaction.Rollback()
    End Try
    ' Placed after the Try, so this cleanup runs on both success and a caught failure.
    If blnDataSet Then mdsData.Dispose()
    If blnOpen Then mConnection.Close()
    If blnOpen Then mConnection.Dispose()
    ' Lets the form process pending messages before the result goes back.
    System.Windows.Forms.Application.DoEvents()
    Return SaveData
  End Function

  ''' <summary>
  ''' Works like SaveData but only deletes, returning Nothing or the caught exception. The master
  ''' helper decides whether the record may go; notes and flexible rows are marked only when it
  ''' returns True. The adapter updates run regardless of that result and DeleteHistory only when it
  ''' returns True, all in one transaction.
  ''' </summary>
  Friend Function DeleteData() As Exception
    Dim blnOpen As Boolean = False
    Dim blnDataSet As Boolean = False
    Dim blnBegin As Boolean = False
    Dim strKey As String = ""
    Dim blnDeleted As Boolean = False
    Try
      DeleteData = Nothing
      mConnection = New OleDb.OleDbConnection(ConnectionString)
      mConnection.Open() : blnOpen = True
      mTransaction = mConnection.BeginTransaction : blnBegin = True
      mdsData = New DataSet : blnDataSet = True

      'Delete SQL Commands for Master
      mMasterDataAdapter.SelectCommand = mMaster.SelectCmd(mConnection, mTransaction, LedgerNo, AssetNo)
      mMasterDataAdapter.DeleteCommand = mMaster.DeleteCmd(mConnection, mTransaction)
      mMasterDataAdapter.Fill(mdsData, "Master")
      'Delete SQL Commands for Notes
      mNotesDataAdapter.SelectCommand = mNotes.SelectCmd(mConnection, mTransaction, LedgerNo, AssetNo)
      mNotesDataAdapter.DeleteCommand = mNotes.DeleteCmd(mConnection, mTransaction)
      mNotesDataAdapter.Fill(mdsData, "Notes")
      'Delete SQL Commands for Flex
      mFlexDataAdapter.SelectCommand = mFlex.SelectCmd(mConnection, mTransaction, LedgerNo, AssetNo)
      mFlexDataAdapter.DeleteCommand = mFlex.DeleteCmd(mConnection, mTransaction)
      mFlexDataAdapter.Fill(mdsData, "Flex")
      'Delete SQL Commands for Log
      mLogDataAdapter.SelectCommand = mLog.SelectCmd(mConnection, mTransaction, LedgerNo)
      ' The log adapter gets only an insert command, so only newly added log rows are written.
      mLogDataAdapter.InsertCommand = mLog.InsertCmd(mConnection, mTransaction)
      mLogDataAdapter.Fill(mdsData, "Log")

      strKey = Left(mstrAssetNo & Space(8), 9)
      strKey = mstrCompany & UCase(mstrLedgerNo) & strKey & "0"
      blnDeleted = mMaster.DeleteData(Me, mdsData.Tables("Master"), strKey)
      If blnDeleted Then
        'Delete the Notes and Flex Data
        mNotes.DeleteData(mdsData.Tables("Notes"), strKey)
        mFlex.DeleteData(mdsData.Tables("Flex"), strKey)
      End If
      'Update Data changes
      mMasterDataAdapter.Update(mdsData.Tables("Master"))
      mNotesDataAdapter.Update(mdsData.Tables("Notes"))
      mFlexDataAdapter.Update(mdsData.Tables("Flex"))

      'Write have changed LOG records
      mLogDataAdapter.Update(mdsData.Tables("Log"))
      ' Runs after the adapter updates but before the commit, so history removal rolls back
      ' together with the rest.
      If blnDeleted Then mMaster.DeleteHistory(Nothing, mConnection, mTransaction, strKey)

      mTransaction.Commit()
    Catch ex As Exception
      DeleteData = ex
      If blnBegin Then mTransaction.Rollback()
    End Try
    If blnDataSet Then mdsData.Dispose()
    If blnOpen Then mConnection.Close()
    If blnOpen Then mConnection.Dispose()
    System.Windows.Forms.Application.DoEvents()
    Return DeleteData
  End Function
  ''' <summary>
  ''' Reads the "FD" parameter row for this company and ledger. It matches PAR_DBKEY characters 2–4
  ''' to the company, 5–6 to "FD" and 8–10 to the ledger. Returns True, leaving Msg untouched, when
  ''' no row exists.
  ''' </summary>
  Friend Function ValidToAdd(ByRef Msg As String) As Boolean
    Dim dvParams As DataView = Nothing
    Dim strMSG As String = ""

    mstrLastSQL = "Select PAR_DATA From EUROBS.ESPPAR" &
                  " Where Substring(PAR_DBKEY,2,3)='" & Replace(mstrCompany, "'", "''") & "'" &
                  " And Substring(PAR_DBKEY,8,3)='" & Replace(LedgerNo, "'", "''") & "'" &
                  " And Substring(PAR_DBKEY,5,2)='FD'"
    dvParams = GetView(SQLSpecificDB(mstrLastSQL))
    If dvParams.Count > 0 Then
      strMSG = Left(CNullStr(dvParams.Table.Rows(0).Item("PAR_DATA")), 9)
      ' The first nine characters are the stored number. With AssetLength 5, a stored "000099999"
      ' ends in "99999", so the ledger counts as full.
      If IsNumericTJ(strMSG) AndAlso Right(strMSG, AssetLength) = Right("999999999", AssetLength) Then
        Msg = LGS("W53-ASSET-FULL", "Asset Ledger full (T.FD)")
        Return False
      End If
    End If
    Return True
  End Function
  ''' <summary>
  ''' Needs a loaded master row, because it reads Item(0). Checks run in order and the first failure
  ''' sets Msg. Status comes from the parent's current value, not from the stored row.
  ''' </summary>
  Friend Function ValidDelete(ByRef Msg As String) As Boolean
    Dim strLastDep As String = ""
    Dim strLastPost As String = ""
    Dim strMSG As String = ""

    With mdvAssetMaster.Item(0)
      If CDbl(GetValue("STATUS")) <> 2 Then
        strMSG = LGS("W53-NO-DEL-NOT-CLOSED", "Asset cannot be deleted until it has been ""closed""")
      ElseIf CNullDec(.Item("TOTAL_COST")) <> 0 _
      Or (Len(mstrAccCumu) > 0 And CNullDec(.Item("NET_BOOK_VALUE_A")) <> 0) Then
        strMSG = LGS("W53-NO-DEL-REASONS-2", "Asset not deleted due to existing balances")
      ElseIf mstrEndLY.Length > 0 Then
        'Check Balances and Postings
        strLastPost = Replace(CNullStr(.Item("DATE_LAST_POST")), "00000000", "")
        strLastDep = Replace(CNullStr(.Item("DEP_DATE_A")), "00000000", "")
        If Len(strLastPost) > 0 Then
          If strLastPost > mstrEndLY Then
            strMSG = LGS("W53-NO-DEL-REASONS-3", "Asset not deleted due to bookings this year")
          End If
        ElseIf Len(strLastDep) > 0 AndAlso strLastDep > mstrEndLY Then
          strMSG = LGS("W53-NO-DEL-REASONS-3", "Asset not deleted due to bookings this year")
        End If
      End If

    End With
    If Len(strMSG) > 0 Then
      Msg = strMSG
      Return False
    Else
      Return True
    End If
  End Function
  ''' <summary>
  ''' True when total cost and net book value differ, for example cost 1000 and book value 800.
  ''' False when no master view was ever loaded.
  ''' </summary>
  Friend Function DepreciationStarted() As Boolean
    If mdvAssetMaster IsNot Nothing AndAlso mdvAssetMaster.Count > 0 Then
      With mdvAssetMaster.Item(0)
        If CNullDec(.Item("TOTAL_COST")) <> CNullDec(.Item("NET_BOOK_VALUE_A")) Then
          Return True
        End If
      End With
    End If
    Return False
  End Function
  ''' <summary>
  ''' Turns Value into a default start date using the ledger formula and writes it to the parent's
  ''' start field. When the life is above zero, it also sets the end date.
  ''' </summary>
  Friend Sub DefaultStartDate(ByVal Index As Integer, ByVal Value As Object)
    Dim dtSaved As Date
    Dim dtPeriod As Date
    Dim strPeriod As String
    Dim strYear As String
    Dim dv As DataView
    Dim dt As DataTable
    Dim I As Integer

    If Trim(mstrFormula) = "Q" Then
      ' quarter start month same format as min date
      If DatePart("m", Value) < 4 Then
        Value = DateSerial(DatePart("yyyy", Value), 1, 1)
      ElseIf DatePart("m", Value) < 7 Then
        Value = DateSerial(DatePart("yyyy", Value), 4, 1)
      ElseIf DatePart("m", Value) < 10 Then
        Value = DateSerial(DatePart("yyyy", Value), 7, 1)
      Else
        Value = DateSerial(DatePart("yyyy", Value), 10, 1)
      End If
    ElseIf Trim(mstrFormula) = "Q+" Then
      ' next quarter start month
      If DatePart("m", Value) < 4 Then
        Value = DateSerial(DatePart("yyyy", Value), 4, 1)
      ElseIf DatePart("m", Value) < 7 Then
        Value = DateSerial(DatePart("yyyy", Value), 7, 1)
      ElseIf DatePart("m", Value) < 10 Then
        Value = DateSerial(DatePart("yyyy", Value), 10, 1)
      Else
        Value = DateSerial(DatePart("yyyy", Value) + 1, 1, 1)
      End If
    ElseIf mstrCycle = "P" Then
      If mdvT87 Is Nothing Then
        mstrLastSQL = "SELECT * FROM FMAVIEW.T87_VIEW_ALL_CO Where T87_CO='" & Replace(mstrCompany, "'", "''") & "'"
        mdvT87 = GetView(SQLSpecificDB(mstrLastSQL))
        mdvT87.Sort = "T87_KEY"
        System.Windows.Forms.Application.DoEvents()
        mstrLastSQL = ""
      End If
      dv = mdvT87
      If Trim(mstrFormula) = "A" Then
        ' A looks for key two-digit year & "00", so 2024 gives "2400"; A+ gives "2500".
        dv.RowFilter = "T87_KEY='" & Right(DatePart("yyyy", Value), 2) & "00" & "'"
      ElseIf Trim(mstrFormula) = "A+" Then
        dv.RowFilter = "T87_KEY='" & Right(DatePart("yyyy", Value) + 1, 2) & "00" & "'"
      Else
        dv.RowFilter = ""
      End If
      dt = mdvT87.Table
      If dv.Count > 0 Then
        ' A date in the first period has no earlier period end; P then starts on its month's first.
        dtSaved = DateSerial(DatePart("yyyy", Value), DatePart("m", Value), 1)
        For I = 0 To dv.Count - 1
          ' Period ends are DDMMYY text; years below 50 become 20xx, others 19xx. For example,
          ' "300624" gives 30 June 2024 and "310199" gives 31 January 1999.
          strPeriod = Trim(CNullStr(dv(I).Item("T87_PERIOD_END_DMY")))
          If CInt(Right(strPeriod, 2)) < 50 Then strYear = "20" Else strYear = "19"
          strYear = strYear & Right(strPeriod, 2)
          dtPeriod = DateSerial(CInt(strYear),
                                CInt(Mid(strPeriod, 3, 2)),
                                CInt(Left(strPeriod, 2)))
          ' A and A+ take the first row read.
          If Left(mstrFormula, 1) = "A" Then
            Value = dtPeriod
            Exit For
          ElseIf dtPeriod >= Value Then
            If Trim(mstrFormula) = "P+" Then
              Value = DateAdd("d", 1, dtPeriod)
              Exit For
            ElseIf Trim(mstrFormula) = "P" Then
              Value = dtSaved
              Exit For
            End If
            Exit For
          End If
          If Trim(mstrFormula) = "P" Then dtSaved = DateAdd("d", 1, dtPeriod)
        Next I
      End If
    Else
      ' periodic (next month start) and annual formulae same format as min date
      Select Case Trim(mstrFormula)
        Case "A"
          Value = DateSerial(DatePart("yyyy", Value), 1, 1)
        Case "A+"
          Value = DateSerial(DatePart("yyyy", Value) + 1, 1, 1)
        Case "P"
          Value = DateSerial(DatePart("yyyy", Value),
                             DatePart("m", Value), 1)
        Case "P+"
          If DatePart("m", Value) = 12 Then
            Value = DateSerial(DatePart("yyyy", Value) + 1, 1, 1)
          Else
            Value = DateSerial(DatePart("yyyy", Value), DatePart("m", Value) + 1, 1)
          End If
      End Select
    End If
    ' The end date is the start plus the life in years, less one day. A start of 1 Sep 2024 with a
    ' life of 5 ends 31 Aug 2029. With no life above zero, the end field is left as it was.
    With mParent
      .tjdatDepStart(Index).Value = Value
      If .tjnumDepLife(Index).Value IsNot Nothing Then
        If CNullInt64(.tjnumDepLife(Index).Value) > 0 Then
          .tjdatDepEnd(Index).Value = DateAdd("d", -1,
                                         DateAdd("yyyy", .tjnumDepLife(Index).Value, .tjdatDepStart(Index).Value))
        End If
      End If
    End With
  End Sub

  ''' <summary>
  ''' Appends to the Log table of mdsData. It is usable only while SaveData or DeleteData has that
  ''' DataSet filled and before its log adapter update.
  ''' </summary>
  Friend Sub AddToLog(ByVal LogType As clsLogASSETS.LogTypes, ByVal LogMethod As clsLogASSETS.LogMethods, ByVal AssetNo As String, Optional DataFlex As String = "0", Optional DataField As String = "", Optional DataType As String = "", Optional ValueFrom As Object = Nothing, Optional ValueTo As Object = Nothing)
    Call mLog.AddToLog(mdsData.Tables("Log"), LogType, LogMethod, AssetNo, DataFlex, DataField, DataType, ValueFrom, ValueTo)
  End Sub

End Class
