Option Strict Off
Option Explicit On
Imports System.Data.OleDb


''' <summary>
''' Holds the lookup views, ledger settings and current asset number for importing grid rows into
''' one asset ledger. Initialise loads the ledger list, setting LedgerNo and calling RefreshLedger
''' loads that ledger's rules and assets, the validation helpers check cell values against cached
''' lists, and SaveData writes every grid row through the table helper objects.
''' </summary>
Public Class clsFMAFAImport

    ''' <summary>
    ''' Chooses which query PopulateDataviews builds; any other value makes it exit without loading
    ''' a view.
    ''' </summary>
    Friend Enum mIndexes
        mAssetLedger = 1
        mAssetMaster = 2
        mAssetTypes = 3
        mCostCentres = 4
        mLocations = 5
        mSuppliers = 6
        mAssetData = 7
    End Enum
    Friend Structure mColumn
        Dim ColName As String
        Dim ColSize As Integer
        Dim RowItem As Integer
        Dim Import As Boolean
        Dim IsDate As Boolean
        Dim isFlex As Boolean
    End Structure
    Friend mColumns() As mColumn
    ''' <summary>
    ''' One adapter per table in the save dataset; SaveData binds each one's commands to the same
    ''' connection and transaction, so all of their writes commit or roll back together.
    ''' </summary>
    Private WithEvents mMasterDataAdapter As New OleDbDataAdapter
    Private WithEvents mParamsDataAdapter As New OleDbDataAdapter
    Private WithEvents mNotesDataAdapter As New OleDbDataAdapter
    Private WithEvents mFlexDataAdapter As New OleDbDataAdapter
    Private WithEvents mLogDataAdapter As New OleDbDataAdapter
    ''' <summary>
    ''' Exists only while SaveData runs. AddToLog writes into its "Log" table, so AddToLog works
    ''' only during a save, after that table has been filled.
    ''' </summary>
    Private mdsData As DataSet = Nothing
    ''' <summary>
    ''' The ledger view is loaded once in Initialise and the master view by RefreshAssets. The type,
    ''' cost centre, location and supplier views are loaded on first use by ValidCode and dropped by
    ''' Reset. GetOrigValue, IsAsset, IsLedger and ValidCode change the RowFilter of these shared
    ''' views.
    ''' </summary>
    Private mdvAssetLedger As DataView
    Private mdvAssetMaster As DataView
    Private mdvAssetTypes As DataView
    Private mdvCostCentres As DataView
    Private mdvLocations As DataView
    Private mdvSuppliers As DataView
    Private mdvAssetData As DataView

    ''' <summary>
    ''' Grid control that supplies cell values, checkbox states and the additional items.
    ''' </summary>
    Friend mParent As ucFADataGrid
    ''' <summary>
    ''' One helper per table, created in Initialise and reused for every save.
    ''' </summary>
    Private mMaster As clsESPANS
    Private mParams As clsESPPAR
    Private mNotes As clsESPAI2
    Private mFlex As clsAssetData2
    Private mLog As clsLogASSETS
    ''' <summary>
    ''' The ledger flags come from RefreshLedger. mblnAssetType makes an empty asset type invalid in
    ''' ValidCode. mblnAutoNumbering together with NewAsset makes SaveData generate asset numbers.
    ''' </summary>
    Private mblnNewAsset As Boolean = False
    Private mblnAssetType As Boolean = False
    Private mblnAssetNotes As Boolean = False
    Private mblnAutoNumbering As Boolean = False
    Private mblnDepreciation As Boolean = False
    Private mintDecimalPlaces As Integer = 0
    ''' <summary>
    ''' Taken from the ledger's TFA_LENGTH and passed to GetFixedAssetNumber.
    ''' </summary>
    Private mintAssetLength As Integer = 0

    Private mstrCompany As String = ""
    Private mstrLedger As String = ""
    ''' <summary>
    ''' The ledger number is part of every master filter and asset key. The asset number is the one
    ''' that AssetKey, IsAsset and GetOrigValue work on, and SaveData overwrites it for each grid
    ''' row.
    ''' </summary>
    Private mstrLedgerNo As String = ""
    Private mstrAssetNo As String = ""
    Private mstrSession As String = ""
    Private mstrMenuNo As String = ""
    Private mstrMethod As String = ""
    Private mstrLife As String = ""
    Private mstrPercent As String = ""

    ''' <summary>
    ''' Holds the most recent query built by PopulateDataviews and is exposed through SQL.
    ''' </summary>
    Private mstrSQL As String = ""
    ''' <summary>
    ''' Open only for the length of one SaveData call.
    ''' </summary>
    Private mConnection As OleDbConnection = Nothing
    Private mTransaction As OleDbTransaction = Nothing


    ''' <summary>
    ''' Must run before any other member, because it creates the helper objects that the other
    ''' members call. Parent is assigned to a ucFADataGrid field, so under Option Strict Off any
    ''' other type fails at run time.
    ''' </summary>
    Public Sub Initialise(ByVal Parent As Object, ByVal Company As String, ByVal DecPlaces As Integer)
        mParent = Parent
        mstrCompany = Company
        mintDecimalPlaces = DecPlaces

        mMaster = New clsESPANS
        mMaster.Initialise(Company, DecPlaces)
        mParams = New clsESPPAR
        mParams.Initialise(Company, "FD")
        mNotes = New clsESPAI2
        mNotes.Initialise(Company)
        mFlex = New clsAssetData2
        mFlex.Initialise(Company)
        mLog = New clsLogASSETS
        ' The log helper takes the session, user and menu number at this point, so every log row
        ' written later carries them.
        mLog.Initialise(Company, gApp.SessionNumber, gApp.CurrentFMAUser.UserID, gApp.CurrentFMAUser.RealName, FMAClient_Interface.GetFMAMenuNumber())

        ' The ledger query filters only on company, so it can run before a ledger number is set.
        PopulateDataviews(mIndexes.mAssetLedger, mdvAssetLedger)
    End Sub

    ''' <summary>
    ''' The current database value for the current asset is looked up first. Value is passed by
    ''' reference, so the mMaster call can change the caller's variable.
    ''' </summary>
    Friend Sub DataReadFromSource(ByVal ColName As String, ByRef Value As Object)
        Dim origValue As String = GetOrigValue(ColName)
        mMaster.DataReadFromSource(MatchWSO(ColName), origValue, Value)
    End Sub

    Friend Function GetSize(ByVal ColName As String) As Integer
        GetSize = mMaster.GetSize(ColName)
    End Function

    ''' <summary>
    ''' Any name not listed is returned unchanged; for example "DATE_ACQUIRED" becomes
    ''' "ACQUISITION_DATE" while "COST_CENTRE" stays as it is.
    ''' </summary>
    Friend Function MatchWSO(ByVal ColName As String) As String
        'matches Imagine column names to their equivalent WSO database fields
        Select Case ColName
            Case "CAPITAL_PROJECT_NUMBER" : MatchWSO = "CAPITAL_PROJECT"
            Case "ASSETS_TYPE" : MatchWSO = "ASSET_TYPE"
            Case "LOCATION_CODE" : MatchWSO = "LOCATION"
            Case "FIXED_ASSET_DESCRIPTION" : MatchWSO = "DESCRIPTION"           'Other category original settings
            Case "FIXED_ASSET_STATUS" : MatchWSO = "STATUS"
            Case "DATE_ACQUIRED" : MatchWSO = "ACQUISITION_DATE"
            Case "SUPPLIER_ACCOUNT_NUMBER" : MatchWSO = "ACCOUNT"
            Case "DEPN_METHOD_A" : MatchWSO = "DEP_METHOD_A"               'Depreciation - Original cost
            Case "DEPN_PERCENTAGE_A" : MatchWSO = "DEP_PERCENTAGE_A"
            Case "DEPN_START_DATE_A" : MatchWSO = "DEP_START_DATE_A"
            Case "DEPN_END_DATE_A" : MatchWSO = "DEP_END_DATE_A"
            Case Else : MatchWSO = ColName
        End Select
    End Function

    ''' <summary>
    ''' Names are checked in their mapped form: "ASSETS_TYPE" fails while its MatchWSO result
    ''' "ASSET_TYPE" passes. Every accepted name sets Import to True except FIXED_ASSET_NUMBER,
    ''' which is valid but gets Import False. A rejected name leaves Import as the caller passed it.
    ''' </summary>
    Friend Function ValidCol(ByVal ColName As String, Optional ByRef Import As Boolean = False) As Boolean
        'validates all proposed column names for existence in the Asset Master layout as of FMA 5.25
        Select Case ColName
            Case "FIXED_ASSET_NUMBER" : Import = ColName <> "FIXED_ASSET_NUMBER" : ValidCol = True
            Case "DESCRIPTION", "ASSET_TYPE", "COST_CENTRE", "LOCATION", "ACQUISITION_DATE" : Import = ColName <> "FIXED_ASSET_NUMBER" : ValidCol = True
            Case "SERIAL_NUMBER", "CAPITAL_PROJECT", "ACCOUNT", "SUPPLIER_NAME" : Import = ColName <> "FIXED_ASSET_NUMBER" : ValidCol = True
            Case "DEP_METHOD_A", "ASSET_LIFE_A", "DEP_PERCENTAGE_A", "DEP_START_DATE_A", "DEP_END_DATE_A" : Import = ColName <> "FIXED_ASSET_NUMBER" : ValidCol = True
            Case "ASSET_TEXT_1", "ASSET_TEXT_2", "ASSET_TEXT_3", "ASSET_TEXT_4", "ASSET_TEXT_5", "ASSET_TEXT_6" : Import = ColName <> "FIXED_ASSET_NUMBER" : ValidCol = True
            Case Else : ValidCol = False
        End Select
    End Function

    ''' <summary>
    ''' Needs LedgerNo to be set first. If the ledger is not found it returns False, and the
    ''' previous ledger settings and master view stay as they were.
    ''' </summary>
    Friend Function RefreshLedger() As Boolean
        'Get details for the selected ledger
        With mdvAssetLedger
            .RowFilter = "ASSET_LEDGER='" & mstrLedgerNo & "'"
            If .Count > 0 Then
                With .Item(0)
                    mstrLedger = CNullStr(.Item("ASSET_LEDGER_NAME").ToString)
                    mstrMethod = CNullStr(.Item("TFA_METHOD_ID").ToString)
                    ' This is a string comparison: "1" or "10" turns depreciation on, while "0" or
                    ' an empty method turns it off.
                    mblnDepreciation = mstrMethod > "0"
                    mstrLife = CNullStr(.Item("TFA_LIFE").ToString)
                    mstrPercent = CNullStr(.Item("TFA_PERCENT").ToString)
                    ' A type flag of "T" makes the asset type compulsory, and a numbering flag of
                    ' "A" turns on automatic numbering.
                    mblnAssetType = (CNullStr(.Item("TFA_TYPE").ToString) = "T")
                    mblnAutoNumbering = (CNullStr(.Item("TFA_AUTONUMBERING").ToString) = "A")
                    mintAssetLength = CNullLng(.Item("TFA_LENGTH"))
                End With
            Else
                Return False
            End If
        End With

        ' The master query embeds the ledger number, so the assets must be reloaded whenever the
        ' ledger changes.
        RefreshAssets()
        Return True
    End Function

    ''' <summary>
    ''' The view is cleared first because PopulateDataviews loads nothing while the view it is given
    ''' is already set.
    ''' </summary>
    Friend Sub RefreshAssets()
        mdvAssetMaster = Nothing
        PopulateDataviews(mIndexes.mAssetMaster, mdvAssetMaster)
    End Sub

    ''' <summary>
    ''' It only fills dv when dv is Nothing, which makes every view a cache until it is cleared.
    ''' Quotes in the company and ledger are doubled before they are placed in the SQL text.
    ''' </summary>
    Private Sub PopulateDataviews(ByRef Index As mIndexes, ByRef dv As DataView)
        If dv Is Nothing Then
            Dim strCompany As String = Replace(mstrCompany, "'", "''")
            Dim strLedgerNo As String = Replace(mstrLedgerNo, "'", "''")

            If Index = mIndexes.mAssetLedger Then
                mstrSQL = "Select TFA_ASSET_LEDGER as ASSET_LEDGER, TFA_DESC AS ASSET_LEDGER_NAME, TFA.* From FMAVIEW.TFA_VIEW_ALL_CO TFA Where TFA_CO = '" & strCompany & "'"
            ElseIf Index = mIndexes.mAssetMaster Then
                ' The prefix is company plus the upper-cased ledger, the same start that AssetKey
                ' builds, so this query returns every asset key in the ledger.
                mstrSQL = "Select * From EUROBS.ESPANS Where ASS_KEY Like '" & strCompany & UCase(strLedgerNo) & "%'"
            ElseIf Index = mIndexes.mAssetTypes Then
                ' Codes are trimmed here so that ValidCode's equality filters match values without
                ' padding.
                mstrSQL = "Select LTrim(RTrim(ASSET_TYPE)) as ASSET_TYPE, ASSET_TYPE_NAME From FMAVIEW.FIXED_ASSET_TYPES Where COMPANY_NUMBER='" & strCompany & "'"
            ElseIf Index = mIndexes.mCostCentres Then
                ' The cost centre code is five characters from position 12 of the key. Rows are
                ' limited to the company and to the listed single-character flags.
                mstrSQL = "Select LTrim(RTrim(Substring(G03_DBKEY,12,5))) as COST_CENTRE, ANALYSIS_CD_NAME as COST_CENTRE_TITLE " & _
                          "From EUROBS.ESPG03D Where Substring(G03_DBKEY,2,3) = '" & strCompany & "' and Substring(ACCOUNT_PLUS,1,1) = '1' AND Substring(ANALYSIS_TYPE_ST,1,1) = 'C'"
            ElseIf Index = mIndexes.mLocations Then
                mstrSQL = "Select LTrim(RTrim(LOCATION)) as LOCATION, LOCATION_NAME From FMAVIEW.FIXED_ASSET_LOCATIONS Where COMPANY_NUMBER='" & strCompany & "'"
            ElseIf Index = mIndexes.mSuppliers Then
                ' The account is seven characters from position 4 of the key. Rows are limited to
                ' keys that start with the company, whose fourth character appears in the ESPPAR
                ' subquery, and whose characters 11 to 12 are '00'.
                mstrSQL = "Select LTrim(RTrim(Substring(G01_DBKey,4,7))) as ACCOUNT, ACCOUNT_NAME " & _
                            "From Eurobs.ESPG01 " & _
                            "Where Substring(G01_DBKey,1,3) = '" & strCompany & "' " & _
                                    "and Substring(G01_DBKey,4,1) In (Select Substring(Par_DBKey,10,1) " & _
                                                                      "From Eurobs.ESPPAR                               " & _
                                                                      "Where Par_DBKey Like '0" & strCompany & "95%'                                " & _
                                                                               "and Substring(Par_Data,1,1) = '2') " & _
                                    "and Substring(G01_DBKey,11,2) = '00'"
            ElseIf Index = mIndexes.mAssetData Then
                mstrSQL = "Select * From EUROBS.ASSET_DATA_2F Where COMPANY='" & strCompany & _
                                "' And ASSET_LEDGER='" & strLedgerNo & _
                                "' And ASSET_FLEX_SEQ>0 And STATUS='1' Order By ASSET_FLEX_SEQ"
            Else : Exit Sub
            End If

            ' The view is returned through the ByRef dv argument, so the caller's field is set
            ' directly.
            dv = GetView(SQLSpecificDB(mstrSQL), False)
        End If
    End Sub

    ''' <summary>
    ''' An empty code counts as valid, except an empty asset type when the ledger requires types.
    ''' Each list is loaded on first use, and any index not handled here returns True.
    ''' </summary>
    Friend Function ValidCode(ByVal Index As mIndexes, ByVal Code As String) As Boolean
        Select Case Index
            Case mIndexes.mAssetTypes
                If Len(Code) > 0 Then
                    If mdvAssetTypes Is Nothing Then
                        PopulateDataviews(mIndexes.mAssetTypes, mdvAssetTypes)
                    End If
                    With mdvAssetTypes
                        .RowFilter = "ASSET_TYPE='" & Replace(Code, "'", "''") & "'"
                        If .Count = 0 Then
                            Return False
                        End If
                    End With
                ElseIf mblnAssetType Then
                    Return False
                End If

            Case mIndexes.mCostCentres
                If Len(Code) > 0 Then
                    If mdvCostCentres Is Nothing Then
                        PopulateDataviews(mIndexes.mCostCentres, mdvCostCentres)
                    End If
                    With mdvCostCentres
                        .RowFilter = "COST_CENTRE='" & Replace(Code, "'", "''") & "'"
                        If .Count = 0 Then
                            Return False
                        End If
                    End With
                End If

            Case mIndexes.mLocations
                If Len(Code) > 0 Then
                    If mdvLocations Is Nothing Then
                        PopulateDataviews(mIndexes.mLocations, mdvLocations)
                    End If
                    With mdvLocations
                        .RowFilter = "LOCATION='" & Replace(Code, "'", "''") & "'"
                        If .Count = 0 Then
                            Return False
                        End If
                    End With
                End If

            Case mIndexes.mSuppliers
                If Len(Code) > 0 Then
                    If mdvSuppliers Is Nothing Then
                        PopulateDataviews(mIndexes.mSuppliers, mdvSuppliers)
                    End If
                    With mdvSuppliers
                        ' Dots are removed before matching, so "12.34567" is checked as "1234567".
                        .RowFilter = "ACCOUNT='" & Replace(Replace(Code, ".", ""), "'", "''") & "'"
                        If .Count = 0 Then
                            Return False
                        End If
                    End With
                End If
        End Select

        Return True
    End Function

    ''' <summary>
    ''' The current asset is found through AssetKey, so the ledger and asset number must already be
    ''' set. It returns Nothing when the asset is absent or the field is null. With On Error Resume
    ''' Next, a failed lookup also ends in Nothing instead of raising an error.
    ''' </summary>
    Private Function GetOrigValue(ByVal ColName As String) As Object
        'Get the original value for the ColName specified and the current asset
        On Error Resume Next
        'get the original value from the dataview for the code specified...
        With mdvAssetMaster
            .RowFilter = "ASS_KEY='" & AssetKey & "'"
            If .Count > 0 Then
                With .Item(0)
                    ColName = MatchWSO(ColName)
                    If Not IsDBNull(.Item(ColName)) Then Return .Item(ColName).ToString
                End With
            End If
        End With

        Return Nothing
    End Function

    ''' <summary>
    ''' IsDate and CDate parse the text with the current culture. Any valid date before 1 January
    ''' 1950 is rejected, while a date in 1950 or later passes.
    ''' </summary>
    Friend Function ValidDate(ByVal Value As String) As Boolean
        If Not IsDate(Value) Then
            Return False
        ElseIf DatePart("yyyy", CDate(Value)) < 1950 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Uses the current ledger and asset number. If the filter fails, the error is skipped and the
    ''' function keeps its default value of False.
    ''' </summary>
    Friend Function IsAsset() As Boolean
        'Return whether Asset already exists
        On Error Resume Next

        With mdvAssetMaster
            .RowFilter = "ASS_KEY='" & AssetKey & "'"
            IsAsset = .Count > 0
        End With
    End Function

    ''' <summary>
    ''' Builds company, upper-case ledger and upper-case asset number, then pads with spaces to nine
    ''' characters and adds "0". For example, company "001", ledger "a" and asset "123" give
    ''' "001A123" followed by six spaces and "0". A number longer than nine characters gives Space a
    ''' negative length, which raises an error.
    ''' </summary>
    Friend ReadOnly Property AssetKey() As String
        Get
            AssetKey = mstrCompany & UCase(mstrLedgerNo) & UCase(mstrAssetNo) & Space(9 - Len(mstrAssetNo)) & "0"
        End Get
    End Property

    ''' <summary>
    ''' Leaves the ledger view filtered to this ledger; RefreshLedger applies its own filter anyway.
    ''' </summary>
    Friend Function IsLedger(ByVal AssetLedger As String) As Boolean
        'Return whether Asset Ledger exists
        On Error Resume Next

        With mdvAssetLedger
            .RowFilter = "ASSET_LEDGER='" & AssetLedger & "'"
            IsLedger = .Count > 0
        End With
    End Function

    Friend Function IsChecked(ByVal ColName As String) As Boolean
        IsChecked = mParent.IsChecked(ColName)
    End Function

    Friend Function TrimValue(ByVal Value As String, ByVal Length As Integer) As String
        TrimValue = mMaster.TrimValue(Value, Length)
    End Function

    Friend Function GetFormat(ByVal ColName As String) As String
        GetFormat = mMaster.GetFormat(ColName)
    End Function

    ''' <summary>
    ''' Clears the lookup lists so that the next ValidCode call reloads them. The ledger settings
    ''' and the master view are kept.
    ''' </summary>
    Friend Sub Reset()
        mblnAssetNotes = False
        mdvAssetTypes = Nothing
        mdvCostCentres = Nothing
        mdvLocations = Nothing
        mdvSuppliers = Nothing
    End Sub

    ''' <summary>
    ''' Only drops references to the lookup views; mdvAssetMaster and the helper objects are not
    ''' released here.
    ''' </summary>
    Friend Sub Close()
        'close all child objects
        If mdvAssetLedger IsNot Nothing Then mdvAssetLedger = Nothing
        If mdvAssetTypes IsNot Nothing Then mdvAssetTypes = Nothing
        If mdvCostCentres IsNot Nothing Then mdvCostCentres = Nothing
        If mdvLocations IsNot Nothing Then mdvLocations = Nothing
        If mdvSuppliers IsNot Nothing Then mdvSuppliers = Nothing
        If mdvAssetData IsNot Nothing Then mdvAssetData = Nothing
    End Sub

#Region " Properties "

    Friend ReadOnly Property SQL() As String
        Get
            SQL = mstrSQL
        End Get
    End Property

    Friend Property AssetNo() As String
        Get
            AssetNo = mstrAssetNo
        End Get
        Set(ByVal Value As String)
            mstrAssetNo = Value
        End Set
    End Property

    Friend Property LedgerNo() As String
        Get
            LedgerNo = mstrLedgerNo
        End Get
        Set(ByVal Value As String)
            mstrLedgerNo = Value
        End Set
    End Property

    Friend Property Ledger() As String
        Get
            Ledger = mstrLedger
        End Get
        Set(ByVal Value As String)
            mstrLedger = Value
        End Set
    End Property

    Friend ReadOnly Property AssetLength() As Integer
        Get
            AssetLength = mintAssetLength
        End Get
    End Property

    ''' <summary>
    ''' The value is copied into mMaster as well, so the master helper works in the same mode. It
    ''' must be set before SaveData, which chooses between ImportAsset and ImportChanges on this
    ''' flag.
    ''' </summary>
    Friend Property NewAsset() As Boolean
        Get
            NewAsset = mblnNewAsset
        End Get
        Set(ByVal Value As Boolean)
            mblnNewAsset = Value
            mMaster.mblnNewAsset = Value
        End Set
    End Property

    Friend Property AssetNotes() As Boolean
        Get
            AssetNotes = mblnAssetNotes
        End Get
        Set(ByVal Value As Boolean)
            mblnAssetNotes = Value
        End Set
    End Property

    Friend ReadOnly Property AutoNumbering() As Boolean
        Get
            AutoNumbering = mblnAutoNumbering
        End Get
    End Property

    Friend ReadOnly Property AssetType() As Boolean
        Get
            AssetType = mblnAssetType
        End Get
    End Property

    Friend ReadOnly Property Depreciation() As Boolean
        Get
            Depreciation = mblnDepreciation
        End Get
    End Property

    Friend ReadOnly Property AdditionalItemsCount As Integer
        Get
            AdditionalItemsCount = mParent.AdditionalItemsCount
        End Get
    End Property

    Friend Function AdditionalItem(ByVal Index As Integer) As ucFMAFAImport.mItem
        AdditionalItem = mParent.AdditionalItem(Index)
    End Function

    ''' <summary>
    ''' Forwards every ByRef output from the grid, so callers receive the row item, size, text and
    ''' check states as well as the value.
    ''' </summary>
    Friend Function GetValue(ByVal ColName As String, ByVal Row As Integer, Optional ByRef RowItem As Integer = Nothing, Optional ByRef ColSize As Integer = Nothing, Optional ByRef ColText As String = "", Optional ByRef Checked As Boolean = False, Optional ByRef Cleared As Boolean = False) As String
        GetValue = mParent.GetValue(ColName, Row, RowItem, ColSize, ColText, Checked, Cleared)
    End Function

#End Region

#Region " Database "

    ''' <summary>
    ''' Writes the whole grid in a single transaction. It fills each table for the ledger, applies
    ''' every row in memory, updates the tables, updates names and commits. Any exception rolls back
    ''' every change, puts the message in Msg and makes the function return False. Updated is only
    ''' added to, so after a rollback it still holds the rows counted before the failure.
    ''' </summary>
    Friend Function SaveData(ByRef Updated As Integer, ByRef Msg As String) As Boolean
        Dim blnConn As Boolean = False
        Dim blnDataSet As Boolean = False
        Dim blnTrans As Boolean = False
        Dim blnData As Boolean = False
        Dim blnSaved As Boolean = False
        Dim strKey As String = ""
        Dim strUser As String = ""

        Try
            'establish connection
            mConnection = New OleDbConnection(ConnectionString)
            mConnection.Open()
            blnConn = True

            'start transaction
            mTransaction = mConnection.BeginTransaction
            blnTrans = True


            'prepare data tables
            mdsData = New DataSet
            blnDataSet = True

            'set up select and update commands
            If NewAsset And mblnAutoNumbering Then
                mParamsDataAdapter.SelectCommand = mParams.SelectCmd(mConnection, mTransaction, LedgerNo)
                mParamsDataAdapter.InsertCommand = mParams.InsertCmd(mConnection, mTransaction, LedgerNo)
                mParamsDataAdapter.UpdateCommand = mParams.UpdateCmd(mConnection, mTransaction, LedgerNo)
                mParamsDataAdapter.Fill(mdsData, "Params")
            End If
            ' Receives this object before the master commands are built.
            mMaster.ResetCols(Me)
            mMasterDataAdapter.SelectCommand = mMaster.SelectCmd(mConnection, mTransaction, LedgerNo, "")
            mMasterDataAdapter.InsertCommand = mMaster.InsertCmd(mConnection, mTransaction)
            mMasterDataAdapter.UpdateCommand = mMaster.UpdateCmd(mConnection, mTransaction)
            mMasterDataAdapter.Fill(mdsData, "Master")
            mNotesDataAdapter.SelectCommand = mNotes.SelectCmd(mConnection, mTransaction, LedgerNo, "")
            mNotesDataAdapter.InsertCommand = mNotes.InsertCmd(mConnection, mTransaction)
            mNotesDataAdapter.UpdateCommand = mNotes.UpdateCmd(mConnection, mTransaction)
            mNotesDataAdapter.DeleteCommand = mNotes.DeleteCmd(mConnection, mTransaction)
            mNotesDataAdapter.Fill(mdsData, "Notes")
            mFlexDataAdapter.SelectCommand = mFlex.SelectCmd(mConnection, mTransaction, LedgerNo, "")
            mFlexDataAdapter.InsertCommand = mFlex.InsertCmd(mConnection, mTransaction)
            mFlexDataAdapter.UpdateCommand = mFlex.UpdateCmd(mConnection, mTransaction)
            mFlexDataAdapter.DeleteCommand = mFlex.DeleteCmd(mConnection, mTransaction)
            mFlexDataAdapter.Fill(mdsData, "Flex")
            mLogDataAdapter.SelectCommand = mLog.SelectCmd(mConnection, mTransaction, LedgerNo)
            mLogDataAdapter.InsertCommand = mLog.InsertCmd(mConnection, mTransaction)
            ' The log table is filled before the row loop so that AddToLog can add rows to it
            ' while rows are imported.
            mLogDataAdapter.Fill(mdsData, "Log")

            With mParent.c1FlexGrid
                ' Starts after the grid's fixed header rows; each remaining row is one asset.
                For n As Integer = .Rows.Fixed To .Rows.Count - 1
                    blnSaved = False

                    'set fixed asset number
                    If NewAsset And mblnAutoNumbering Then
                        mstrAssetNo = mParams.GetFixedAssetNumber(mdsData.Tables("Params"), AssetLength, LedgerNo)
                        mParent.SetItem(n, 1, mstrAssetNo)
                    Else
                        mstrAssetNo = mParent.GetValue("FIXED_ASSET_NUMBER", n)
                    End If

                    ' The number is padded or cut to nine characters: "123" becomes "123" plus six
                    ' spaces. This matches AssetKey for numbers up to nine characters, while
                    ' longer numbers are cut off here.
                    strKey = Left(mstrAssetNo & Space(8), 9)
                    strKey = mstrCompany & UCase(mstrLedgerNo) & strKey & "0"

                    If NewAsset Then
                        If mMaster.ImportAsset(Me, mdsData.Tables("Master"), strKey, n) Then blnSaved = True
                    Else
                        If mMaster.ImportChanges(Me, mdsData.Tables("Master"), strKey, n) Then blnSaved = True
                    End If

                    ' Notes are imported only when the caller set AssetNotes, and extra fields
                    ' only when the grid shows additional columns.
                    If AssetNotes Then
                        If mNotes.ImportData(Me, mdsData.Tables("Notes"), strKey, n) Then blnSaved = True
                    End If

                    If mParent.ShowAdditionalColumns Then
                        If mFlex.ImportData(Me, mdsData.Tables("Flex"), strKey, n) Then blnSaved = True
                    End If

                    ' A row counts once, however many helpers report a change for it.
                    If blnSaved Then Updated += 1
                Next n
            End With

            'update tables
            If NewAsset And mblnAutoNumbering Then mParamsDataAdapter.Update(mdsData.Tables("Params"))
            mMasterDataAdapter.Update(mdsData.Tables("Master"))
            mNotesDataAdapter.Update(mdsData.Tables("Notes"))
            mFlexDataAdapter.Update(mdsData.Tables("Flex"))
            mLogDataAdapter.Update(mdsData.Tables("Log"))

            'check to see if asset names exist, or create them if not
            mMaster.UpdateNames(strUser, mConnection, mTransaction)
            ' The result flag is set only after a successful commit.
            mTransaction.Commit()
            blnData = True

        Catch ex As Exception
            gTrace.TraceException(ex)
            Msg = ex.Message
            ' Rollback runs only if the transaction was started; a failure to open the connection
            ' leaves nothing to roll back.
            If blnTrans Then mTransaction.Rollback()
        End Try

        ' Runs after both success and failure, because it sits after the Try block.
        If blnDataSet Then mdsData.Dispose()
        If blnConn Then mConnection.Close()
        If blnConn Then mConnection.Dispose()
        ' Lets the user interface process pending messages before control returns.
        Application.DoEvents()

        Return blnData
    End Function

    ''' <summary>
    ''' Adds a row to the Log table of the save in progress, and mLogDataAdapter.Update later writes
    ''' it in the same transaction. DataFlex defaults to "0" when no flex item is given.
    ''' </summary>
    Friend Sub AddToLog(ByVal LogType As clsLogASSETS.LogTypes, ByVal LogMethod As clsLogASSETS.LogMethods, ByVal AssetNo As String, Optional ByVal DataFlex As String = "0", Optional ByVal DataField As String = "", Optional ByVal DataType As String = "", Optional ByVal ValueFrom As Object = Nothing, Optional ByVal ValueTo As Object = Nothing)
        mLog.AddToLog(mdsData.Tables("Log"), LogType, LogMethod, AssetNo, DataFlex, DataField, DataType, ValueFrom, ValueTo)
    End Sub

#End Region

End Class
