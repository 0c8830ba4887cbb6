''' <summary>
''' Data layer of ucFMAAnalysisCodeMaster (ANMAST): the header (title and status) of one cost
''' centre, project or A-code in EUROBS.ESPG03D, through clsESPG03D, with the change log in
''' QUAVAREX.LOG_ANALYSIS (clsLogANALYSIS). A code's key is "0", the company and the code
''' right-aligned in twelve characters, so a cost centre is key characters 12-16, a project 10-16
''' and an A-code 5-16. Setting AnalysisCode loads the code into the parent's fields and tabs.
''' </summary>
Public Class clsFMAAnalysisCodeMaster
  Inherits clsFMADataLayer

  Dim mstrCompany As String = ""
  Dim mstrAnalysisType As String = ""
  Dim mstrAnalysisCode As String = ""
  Dim mblnNewCode As Boolean = False
  ''' <summary>
  ''' The stored header row of the loaded code, empty when none is loaded.
  ''' </summary>
  Dim mdvHeader As DataView = Nothing
  Dim WithEvents mMasterDataAdapter As New OleDb.OleDbDataAdapter
  Dim mParent As ucFMAAnalysisCodeMaster
  Dim WithEvents mHeader As clsESPG03D
  Dim mLog As clsLogANALYSIS

  Friend Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal DecPlaces As Integer, ByVal MenuNo As String)
    mParent = Parent
    mstrCompany = Company
    mHeader = New clsESPG03D
    mHeader.Initialise(Company)
    mLog = New clsLogANALYSIS
    mLog.Initialise(Company, gApp.SessionNumber, gApp.CurrentFMAUser.UserID, gApp.CurrentFMAUser.RealName, MenuNo)
  End Sub

  ''' <summary>
  ''' "C" cost centre, "P" project, "A" A-code (ANMAST's second parameter character); it is also
  ''' the first character of ANALYSIS_TYPE_ST.
  ''' </summary>
  Friend WriteOnly Property AnalysisType As String
    Set(ByVal value As String)
      mstrAnalysisType = CNullStr(value).Trim.ToUpper
      mdvHeader = mHeader.GetDataView("", mstrAnalysisType)
      ' The screen shows the lookup box of this type (its designer MaxLength limits the code)
      ' with the title and status, read-only until New Code or Amend, and a new code may be added.
      With mParent
        .tjtxtCostCentre.Visible = IsCostCentre
        .tjtxtProject.Visible = IsProject
        .tjtxtACode.Visible = IsACode
        .tjtxtAnalysisName.Visible = True
        .tjcboStatus.Visible = True
        EnableControl(.tjtxtAnalysisName, False)
        EnableControl(.tjcboStatus, False)
        .btnAdd.Enabled = True
      End With
    End Set
  End Property

  Friend ReadOnly Property IsCostCentre As Boolean
    Get
      Return mstrAnalysisType = "C"
    End Get
  End Property
  Friend ReadOnly Property IsProject As Boolean
    Get
      Return mstrAnalysisType = "P"
    End Get
  End Property
  Friend ReadOnly Property IsACode As Boolean
    Get
      Return mstrAnalysisType = "A"
    End Get
  End Property

  Friend Property NewCode As Boolean
    Get
      Return mblnNewCode
    End Get
    Set(ByVal value As Boolean)
      mblnNewCode = value
    End Set
  End Property

  ''' <summary>
  ''' Setting the code loads it (RefreshAnalysisCode).
  ''' </summary>
  Friend Property AnalysisCode As String
    Get
      Return mstrAnalysisCode
    End Get
    Set(ByVal value As String)
      mstrAnalysisCode = CNullStr(value).Trim
      RefreshAnalysisCode()
    End Set
  End Property

  Friend ReadOnly Property AnalysisKey As String
    Get
      Return GetKey(mstrAnalysisCode)
    End Get
  End Property

  Private Function GetKey(ByVal Code As String) As String
    Return "0" & mstrCompany & Right(Space(12) & Code.Trim, 12)
  End Function

  Private ReadOnly Property LogFile As clsLogANALYSIS.LogFiles
    Get
      If IsCostCentre Then
        Return clsLogANALYSIS.LogFiles.CostCentre
      ElseIf IsProject Then
        Return clsLogANALYSIS.LogFiles.Project
      Else
        Return clsLogANALYSIS.LogFiles.ACode
      End If
    End Get
  End Property

  Friend Function CodeExists(ByVal Code As String) As Boolean
    Return mHeader.CodeExists(GetKey(Code))
  End Function

  ''' <summary>
  ''' Loads the stored header of AnalysisCode into the parent's title and status (each control's
  ''' Tag keeps the stored value), enables Amend and Delete and loads the tabs when it exists, and
  ''' clears them otherwise.
  ''' </summary>
  Friend Sub RefreshAnalysisCode()
    If mstrAnalysisCode.Length > 0 Then
      mdvHeader = mHeader.GetDataView(AnalysisKey, mstrAnalysisType)
    Else
      mdvHeader = mHeader.GetDataView("", mstrAnalysisType)
    End If
    With mParent
      If mdvHeader.Count > 0 Then
        .tjtxtAnalysisName.Text = CNullStr(mdvHeader.Item(0).Item("ANALYSIS_CD_NAME")).Trim
        .tjcboStatus.SelectedValue = CNullStr(mdvHeader.Item(0).Item("STATUS")).Trim
      Else
        .tjtxtAnalysisName.Text = ""
        .tjcboStatus.SelectedValue = Nothing
      End If
      .tjtxtAnalysisName.Tag = .tjtxtAnalysisName.Text
      .tjcboStatus.Tag = .tjcboStatus.SelectedValue
      .btnEdit.Enabled = mdvHeader.Count > 0
      .btnDelete.Enabled = mdvHeader.Count > 0
      .c1tabData.Visible = mdvHeader.Count > 0
      If mdvHeader.Count > 0 Then
        .ucAlloc.RefreshData(AnalysisKey)
        .ucRealloc.RefreshData(AnalysisKey)
        .ucBMU.RefreshData(AnalysisKey)
        .ucBCU.RefreshData(AnalysisKey)
      End If
    End With
  End Sub

  ''' <summary>
  ''' A code can be deleted only while no posting and no nominal account uses it.
  ''' </summary>
  Friend Function ValidDelete(ByRef Msg As String) As Boolean
    Dim strCode As String = Replace(mstrAnalysisCode, "'", "''")
    If mdvHeader Is Nothing OrElse mdvHeader.Count = 0 Then
      Msg = LGS("msgFieldNonexistent", "Nonexistent %1.", TextSuffixes.tsNone, mParent.lblAnalysisCode.Text.Replace(":", ""))
      Return False
    End If
    If CDbl(GetField(SQLSpecificDB("SELECT COUNT(*) FROM EUROBS.ACCOUNT_HISTORY WHERE SUBSTR(COMPANY_ACCOUNT,1,3) = '" & Replace(mstrCompany, "'", "''") & "' AND TRIM(ANALYSIS_CODE) = '" & strCode & "'"))) > 0 Then
      Msg = LGS("W57-NO-DEL-POSTINGS", "Analysis code not deleted due to existing postings")
      Return False
    End If
    If CDbl(GetField(SQLSpecificDB("SELECT COUNT(*) FROM EUROBS.ESPG01N WHERE SUBSTR(G01_DBKEY,1,3) = '" & Replace(mstrCompany, "'", "''") & "' AND TRIM(ANALYSIS_CODE) = '" & strCode & "'"))) > 0 Then
      Msg = LGS("W57-NO-DEL-ACCOUNTS", "Analysis code not deleted, it is used by nominal accounts")
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Row sequence of the loaded header, which the update and delete commands match on.
  ''' </summary>
  Private ReadOnly Property OrdatSequence As Integer
    Get
      If mdvHeader Is Nothing OrElse mdvHeader.Count = 0 Then Return -1
      Return CNullInt(mdvHeader.Item(0).Item("ORDAT_SEQUENCE"))
    End Get
  End Property

  ''' <summary>
  ''' Adds the new code, or writes the changed title and status, in one transaction; returns
  ''' Nothing or the exception.
  ''' </summary>
  Friend Function SaveData() As Exception
    Dim strFrom As String = ""
    Dim strName As String = ""
    Dim strStatus As String = ""
    Dim strCode As String = ""
    Return WriteData(mLog, Sub()
      mParent.GetValue("ANALYSIS_CD_NAME", strFrom, strName)
      mParent.GetValue("STATUS", strFrom, strStatus)
      If mblnNewCode Then
        mParent.GetValue("ANALYSIS_CODE", strFrom, strCode)
        mstrAnalysisCode = strCode.Trim
        mMasterDataAdapter.SelectCommand = mHeader.SelectCmd(mConnection, mTransaction)
        mMasterDataAdapter.InsertCommand = mHeader.InsertCmd(mConnection, mTransaction)
        mMasterDataAdapter.Fill(mdsData, "Master")
        mHeader.InsertData(mdsData.Tables("Master"), AnalysisKey, strName, strStatus)
      Else
        mMasterDataAdapter.SelectCommand = mHeader.SelectCmd(mConnection, mTransaction, OrdatSequence)
        mMasterDataAdapter.UpdateCommand = mHeader.UpdateCmd(mConnection, mTransaction)
        mMasterDataAdapter.Fill(mdsData, "Master")
        mHeader.UpdateData(mdsData.Tables("Master"), strName, strStatus)
      End If
      mMasterDataAdapter.Update(mdsData.Tables("Master"))
    End Sub)
  End Function

  ''' <summary>
  ''' Deletes the loaded code with its allocations, reallocations and units in one transaction;
  ''' returns Nothing or the exception.
  ''' </summary>
  Friend Function DeleteData() As Exception
    Dim strMessage As String = ""
    Return WriteData(mLog, Sub()
      mMasterDataAdapter.SelectCommand = mHeader.SelectCmd(mConnection, mTransaction, OrdatSequence)
      mMasterDataAdapter.DeleteCommand = mHeader.DeleteCmd(mConnection, mTransaction)
      mMasterDataAdapter.Fill(mdsData, "Master")
      mHeader.DeleteData(mdsData.Tables("Master"))
      mMasterDataAdapter.Update(mdsData.Tables("Master"))
      mHeader.DeleteRelatedData(strMessage, mConnection, mTransaction, AnalysisKey)
      If strMessage.Length > 0 Then Throw New Exception(strMessage)
    End Sub)
  End Function

  Private Sub mHeader_AddToLog(ByVal LogType As clsLogANALYSIS.LogTypes, ByVal ColName As String, ByVal ValueFrom As Object, ByVal ValueTo As Object) Handles mHeader.AddToLog
    mLog.AddToLog(mdsData.Tables("Log"), LogType, LogFile, mstrAnalysisCode, mdatUpdated, ValueFrom, ValueTo, ColName)
  End Sub

End Class
