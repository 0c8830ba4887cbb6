''' <summary>
''' Data layer of one ucFMAAnalysisCodeTabs grid of the analysis code master (ANMAST): automatic
''' allocations (EUROBS.ESPG03A), reallocations (REALLOCF), their rules (REALLOCT) and business
''' management/coordination units (ESPG03U, sub-keys M and K), chosen by the parent's RecordType.
''' GetDataView hands the grids their rows; SaveData writes the rows the user added (sequence 0),
''' marked deleted (negative sequence) or changed, in one transaction with the change log
''' (clsLogANALYSIS). Percentages are stored as six digits scaled by 1000.
''' </summary>
Public Class clsFMAAnalysisCodeTabs
  Inherits clsFMADataLayer

  Dim mstrCompany As String = ""
  Dim mstrDBKey As String = ""
  ''' <summary>
  ''' Reallocation cycle as the rules keys hold it ("0" and the cycle) and the from account (seven
  ''' digits, 9999999 for all others) of the reallocation the rules belong to.
  ''' </summary>
  Dim mstrCycle As String = ""
  Dim mstrFromAccount As String = ""
  Dim mstrThisYear As String = ""
  ''' <summary>
  ''' The views last handed to the grids, by grid index; the grids edit their rows.
  ''' </summary>
  Dim mdvData(2) As DataView
  Dim WithEvents mDataAdapter As New OleDb.OleDbDataAdapter
  Dim mParent As ucFMAAnalysisCodeTabs
  Dim WithEvents mAlloc As clsESPG03A
  Dim WithEvents mRealloc As clsREALLOCF
  Dim WithEvents mRules As clsREALLOCT
  Dim WithEvents mUnits As clsESPG03U
  Dim mLog As clsLogANALYSIS

  Friend Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal MenuNo As String)
    mParent = Parent
    mstrCompany = Company
    mAlloc = New clsESPG03A
    mAlloc.Initialise(Company)
    mRealloc = New clsREALLOCF
    mRealloc.Initialise(Company)
    mRules = New clsREALLOCT
    mRules.Initialise(Company)
    mUnits = New clsESPG03U
    mUnits.Initialise(Company, If(mParent.RecordType = ucFMAAnalysisCodeTabs.mRecordTypes.BCU, clsESPG03U.RecordTypeBCU, clsESPG03U.RecordTypeBMU))
    mLog = New clsLogANALYSIS
    mLog.Initialise(Company, gApp.SessionNumber, gApp.CurrentFMAUser.UserID, gApp.CurrentFMAUser.RealName, MenuNo)
    mstrThisYear = CNullStr(GetField(SQLSpecificDB("SELECT T94_THIS_YEAR FROM FMAVIEW.T94_VIEW WHERE T94_CO = '" & Replace(mstrCompany, "'", "''") & "'"))).Trim
  End Sub

  Friend WriteOnly Property Cycle As String
    Set(ByVal value As String)
      mstrCycle = If(CNullStr(value).Trim.Length > 0, "0" & CNullStr(value).Trim, "")
    End Set
  End Property

  Friend WriteOnly Property FromAccount As String
    Set(ByVal value As String)
      mstrFromAccount = AccountKey(value)
    End Set
  End Property

  ''' <summary>
  ''' The financial years the unit percentages are kept for (T.94 this year, then the two before).
  ''' </summary>
  Friend ReadOnly Property ThisYear As String
    Get
      Return mstrThisYear
    End Get
  End Property
  Friend ReadOnly Property LastYear As String
    Get
      If Not IsNumericTJ(mstrThisYear) Then Return ""
      Return CStr(CDbl(mstrThisYear) - 1)
    End Get
  End Property
  Friend ReadOnly Property PrevYear As String
    Get
      If Not IsNumericTJ(mstrThisYear) Then Return ""
      Return CStr(CDbl(mstrThisYear) - 2)
    End Get
  End Property

  ''' <summary>
  ''' Rows of the grid Index (1 or 2 for the reallocation grids in edit mode, 0 otherwise) for the
  ''' code key DBKey; an empty key keeps the last one.
  ''' </summary>
  Friend Function GetDataView(ByVal DBKey As String, ByVal Index As Integer) As Object
    Dim dv As DataView
    If DBKey.Length > 0 Then mstrDBKey = DBKey
    Select Case mParent.RecordType
      Case ucFMAAnalysisCodeTabs.mRecordTypes.Alloc
        dv = mAlloc.GetDataView(mstrDBKey, mParent.IsEnquiry)
      Case ucFMAAnalysisCodeTabs.mRecordTypes.Realloc
        dv = mRealloc.GetDataView(mstrDBKey, Index, mParent.IsEnquiry)
      Case ucFMAAnalysisCodeTabs.mRecordTypes.Rules
        dv = mRules.GetDataView(mstrDBKey, mstrCycle, mstrFromAccount)
      Case Else
        dv = mUnits.GetDataView(mstrDBKey)
    End Select
    mdvData(Math.Max(Index, 1)) = dv
    Return dv
  End Function

  ''' <summary>
  ''' Seven-digit account of a grid account ("1.234567"); empty, ALL, OTHERS or SAME give 9999999.
  ''' </summary>
  Private Function AccountKey(ByVal Account As Object) As String
    Dim strAccount As String = CNullStr(Account).Replace(".", "").Trim
    If strAccount.Length = 0 OrElse Not IsNumeric(strAccount) Then Return "9999999"
    Return Right("0000000" & strAccount, 7)
  End Function

  Private Function CodeKey(ByVal Code As Object) As String
    Return Right(Space(12) & CNullStr(Code).Trim, 12)
  End Function

  Private Function Percent(ByVal Value As Object) As String
    Return Right("000000" & CStr(CLng(CNullDec(Value) * 1000)), 6)
  End Function

  Private ReadOnly Property LogFile As clsLogANALYSIS.LogFiles
    Get
      Dim intFile As Integer
      If mParent.IsCostCentre Then
        intFile = clsLogANALYSIS.LogFiles.CostCentre
      ElseIf mParent.IsProject Then
        intFile = clsLogANALYSIS.LogFiles.Project
      Else
        intFile = clsLogANALYSIS.LogFiles.ACode
      End If
      Select Case mParent.RecordType
        Case ucFMAAnalysisCodeTabs.mRecordTypes.BCU : intFile += 1
        Case ucFMAAnalysisCodeTabs.mRecordTypes.BMU : intFile += 2
        Case ucFMAAnalysisCodeTabs.mRecordTypes.Alloc : intFile += 3
        Case ucFMAAnalysisCodeTabs.mRecordTypes.Realloc : intFile += 4
        Case ucFMAAnalysisCodeTabs.mRecordTypes.Rules : intFile += 5
      End Select
      Return CType(intFile, clsLogANALYSIS.LogFiles)
    End Get
  End Property

  ''' <summary>
  ''' The grid rows to write: every row of the views handed out, but rows deleted from the view.
  ''' </summary>
  Private Function GridRows() As List(Of DataRow)
    Dim lst As New List(Of DataRow)
    For intGrid As Integer = 1 To 2
      If mdvData(intGrid) IsNot Nothing Then
        For Each dr As DataRow In mdvData(intGrid).Table.Rows
          If dr.RowState <> DataRowState.Deleted AndAlso dr.RowState <> DataRowState.Detached Then lst.Add(dr)
        Next
      End If
    Next
    Return lst
  End Function

  ''' <summary>
  ''' Writes the grids' additions, deletions and changes in one transaction; returns Nothing or the
  ''' exception.
  ''' </summary>
  Friend Function SaveData() As Exception
    Dim dt As DataTable
    Dim intSeq As Integer
    Dim strKey2 As String
    Return WriteData(mLog, Sub()
      Select Case mParent.RecordType
        Case ucFMAAnalysisCodeTabs.mRecordTypes.Alloc
          mDataAdapter.SelectCommand = mAlloc.SelectCmd(mConnection, mTransaction, mstrDBKey)
          mDataAdapter.InsertCommand = mAlloc.InsertCmd(mConnection, mTransaction)
          mDataAdapter.UpdateCommand = mAlloc.UpdateCmd(mConnection, mTransaction)
          mDataAdapter.DeleteCommand = mAlloc.DeleteCmd(mConnection, mTransaction)
        Case ucFMAAnalysisCodeTabs.mRecordTypes.Realloc
          mDataAdapter.SelectCommand = mRealloc.SelectCmd(mConnection, mTransaction, mstrDBKey)
          mDataAdapter.InsertCommand = mRealloc.InsertCmd(mConnection, mTransaction)
          mDataAdapter.UpdateCommand = mRealloc.UpdateCmd(mConnection, mTransaction)
          mDataAdapter.DeleteCommand = mRealloc.DeleteCmd(mConnection, mTransaction)
        Case ucFMAAnalysisCodeTabs.mRecordTypes.Rules
          mDataAdapter.SelectCommand = mRules.SelectCmd(mConnection, mTransaction, mstrDBKey, mstrCycle, mstrFromAccount)
          mDataAdapter.InsertCommand = mRules.InsertCmd(mConnection, mTransaction)
          mDataAdapter.UpdateCommand = mRules.UpdateCmd(mConnection, mTransaction)
          mDataAdapter.DeleteCommand = mRules.DeleteCmd(mConnection, mTransaction)
        Case Else
          mDataAdapter.SelectCommand = mUnits.SelectCmd(mConnection, mTransaction, mstrDBKey)
          mDataAdapter.InsertCommand = mUnits.InsertCmd(mConnection, mTransaction)
          mDataAdapter.UpdateCommand = mUnits.UpdateCmd(mConnection, mTransaction)
          mDataAdapter.DeleteCommand = mUnits.DeleteCmd(mConnection, mTransaction)
      End Select
      mDataAdapter.Fill(mdsData, "Data")
      dt = mdsData.Tables("Data")

      For Each dr As DataRow In GridRows()
        intSeq = CNullInt(dr.Item("ORDAT_SEQUENCE"))
        Select Case mParent.RecordType
          Case ucFMAAnalysisCodeTabs.mRecordTypes.Alloc
            strKey2 = AccountKey(dr.Item("ACCOUNT_NO")) & CodeKey(dr.Item("ANALYSIS_CODE")) & " "
            If intSeq < 0 Then
              mAlloc.DeleteData(dt, -intSeq)
            ElseIf intSeq = 0 Then
              If CNullStr(dr.Item("ACCOUNT_NO")).Length > 0 Or CNullStr(dr.Item("ANALYSIS_CODE")).Length > 0 Then mAlloc.InsertData(dt, mstrDBKey, strKey2, Percent(dr.Item("TO_PERCENT")))
            ElseIf dr.RowState = DataRowState.Modified Then
              mAlloc.UpdateData(dt, intSeq, Percent(dr.Item("TO_PERCENT")))
            End If
          Case ucFMAAnalysisCodeTabs.mRecordTypes.Realloc
            strKey2 = "0" & CNullStr(dr.Item("CYCLE")).Trim & AccountKey(dr.Item("FROM_ACCOUNT")) & " "
            Dim strLink As String = If(CNullStr(dr.Item("ANALYSIS_CODE")).Trim.Length > 0, mstrCompany & CodeKey(dr.Item("ANALYSIS_CODE")), "000")
            If intSeq < 0 Then
              mRealloc.DeleteData(mConnection, mTransaction, dt, -intSeq)
            ElseIf intSeq = 0 Then
              If CNullStr(dr.Item("CYCLE")).Trim.Length > 0 Then mRealloc.InsertData(dt, mstrDBKey, strKey2, AccountKey(dr.Item("TO_ACCOUNT")), AccountKey(dr.Item("ACCOUNT_IN")), AccountKey(dr.Item("ACCOUNT_OUT")), strLink)
            ElseIf dr.RowState = DataRowState.Modified Then
              mRealloc.UpdateData(mConnection, mTransaction, dt, intSeq, mstrDBKey, strKey2, AccountKey(dr.Item("TO_ACCOUNT")), AccountKey(dr.Item("ACCOUNT_IN")), AccountKey(dr.Item("ACCOUNT_OUT")), strLink)
            End If
          Case ucFMAAnalysisCodeTabs.mRecordTypes.Rules
            strKey2 = mstrCycle & mstrFromAccount & "000" & CodeKey(dr.Item("ANALYSIS_CODE"))
            If intSeq < 0 Then
              mRules.DeleteData(dt, -intSeq)
            ElseIf intSeq = 0 Then
              If CNullStr(dr.Item("ANALYSIS_CODE")).Trim.Length > 0 Then mRules.InsertData(dt, mstrDBKey, strKey2, Percent(dr.Item("REAL_PERCENT")))
            ElseIf dr.RowState = DataRowState.Modified Then
              mRules.UpdateData(dt, intSeq, Percent(dr.Item("REAL_PERCENT")))
            End If
          Case Else
            Dim blnBCU As Boolean = (mParent.RecordType = ucFMAAnalysisCodeTabs.mRecordTypes.BCU)
            Dim strTY As String = If(blnBCU, Percent(dr.Item("PERCENT_TY")), "")
            Dim strLY As String = If(blnBCU, Percent(dr.Item("PERCENT_LY")), "")
            Dim strPY As String = If(blnBCU, Percent(dr.Item("PERCENT_PY")), "")
            If intSeq < 0 Then
              mUnits.DeleteData(dt, -intSeq)
            ElseIf intSeq = 0 Then
              If CNullStr(dr.Item("G03U_UNIT")).Trim.Length > 0 Then mUnits.InsertData(dt, mstrDBKey, CNullStr(dr.Item("G03U_UNIT")).Trim, strTY, strLY, strPY)
            ElseIf dr.RowState = DataRowState.Modified Then
              mUnits.UpdateData(dt, intSeq, strTY, strLY, strPY)
            End If
        End Select
      Next

      mDataAdapter.Update(dt)
    End Sub)
  End Function

  Private Sub Table_AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal DBKey2 As String, ByVal ValueFrom As Object, ByVal ValueTo As Object) Handles mAlloc.AddToLog, mRealloc.AddToLog, mRules.AddToLog, mUnits.AddToLog
    mLog.AddToLog(mdsData.Tables("Log"), LogType, LogFile, mParent.AnalysisCode, mdatUpdated, ValueFrom, ValueTo, DBKey2)
  End Sub

End Class
