Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports LanriTra.modLanguage

''' <summary>
''' Holds one flexible field definition row of ASSET_DATA_2F, picked by OrdatSequence, plus the
''' company, ledger and flex id that scope its list values in ASSET_DATA_2L. Initialise must run
''' before SaveMode is set or SaveData is called, because both use the clsAssetData2F helper that
''' Initialise creates.
''' </summary>
Public Class clsFMAFAFlexData
    Friend Enum mSaveModes
        None
        Add
        Edit
        Delete
    End Enum

    ''' <summary>
    ''' Chooses which adapter command SaveData builds and which change it makes to the filled table;
    ''' with None no command is built and no row is changed, so Update has nothing to send.
    ''' </summary>
    Private mSaveMode As mSaveModes
    ''' <summary>
    ''' Rows read by LoadData; GetOrigValue reads only the first row of this view.
    ''' </summary>
    Private mdvAssetDataF As DataView
    Private mParent As ucFMAFAFlexData
    Private mFlexF As clsAssetData2F
    Private mConnection As OleDbConnection
    Private mTransaction As OleDbTransaction
    Private WithEvents mFlexDataAdapter As OleDbDataAdapter
    Private mdsData As DataSet
    ''' <summary>
    ''' Set by ColChanged and cleared by ResetCols, so it tells whether any column was edited since
    ''' the last reset.
    ''' </summary>
    Private mblnDataChanged As Boolean
    Private mintAssetFlexId As Integer
    Private mintOrdatSequence As Integer
    Private mstrCompanyNo As String
    Private mstrAssetLedger As String

    Sub New()
        mSaveMode = mSaveModes.None
        mdvAssetDataF = Nothing
        mParent = Nothing
        mFlexF = Nothing
        mConnection = Nothing
        mTransaction = Nothing
        mFlexDataAdapter = New OleDbDataAdapter
        mdsData = Nothing
        mblnDataChanged = False
        mintAssetFlexId = 0
        mintOrdatSequence = 0
        mstrCompanyNo = ""
        mstrAssetLedger = ""
    End Sub

    Friend Property SaveMode() As mSaveModes
        Get
            Return mSaveMode
        End Get
        Set(ByVal Value As mSaveModes)
            mSaveMode = Value
            ' Keeps the helper's add flag in step with the mode; mFlexF is created in Initialise,
            ' so setting the mode before that call throws a NullReferenceException.
            mFlexF.mblnAddNew = (SaveMode = mSaveModes.Add)
        End Set
    End Property

    Friend Property CompanyNo() As String
        Get
            Return mstrCompanyNo
        End Get
        Set(ByVal Value As String)
            mstrCompanyNo = Value
        End Set
    End Property

    Friend Property AssetLedger() As String
        Get
            Return mstrAssetLedger
        End Get
        Set(ByVal Value As String)
            mstrAssetLedger = Value
        End Set
    End Property

    Friend Property AssetFlexId() As Integer
        Get
            Return mintAssetFlexId
        End Get
        Set(ByVal Value As Integer)
            mintAssetFlexId = Value
        End Set
    End Property

    Friend Property OrdatSequence() As Integer
        Get
            Return mintOrdatSequence
        End Get
        Set(ByVal Value As Integer)
            mintOrdatSequence = Value
        End Set
    End Property

    Friend Property DataChanged() As Boolean
        Get
            Return mblnDataChanged
        End Get
        Set(ByVal Value As Boolean)
            mblnDataChanged = Value
        End Set
    End Property

    Friend Sub Initialise(ByVal Parent As Object, ByVal Company As String)
        mParent = CType(Parent, ucFMAFAFlexData)
        CompanyNo = Company
        mFlexF = New clsAssetData2F
        ' The helper gets this object and the company, so it is created fresh on every Initialise
        ' call.
        mFlexF.Initialise(Me, Company)
    End Sub

    Friend Sub ResetCols()
        mFlexF.ResetCols()
        mblnDataChanged = False
    End Sub

    Friend Sub ColChanged(ByVal ColName As String)
        mFlexF.ColChanged(ColName)
        mblnDataChanged = True
    End Sub

    Friend Function SaveData() As Exception
        ' Each flag is set only after its resource exists, so the cleanup after the Try rolls
        ' back, disposes or closes only what was actually created.
        Dim blnCloseCon As Boolean = False
        Dim blnDispose As Boolean = False
        Dim blnRollBack As Boolean = False
        Dim objExcpt As Exception

        Try 'Handle errors by passing them back to the calling procedure
            objExcpt = Nothing

            ' In Add mode the new id is read before the connection below is opened, so CompanyNo
            ' and AssetLedger must already hold the target scope.
            If (SaveMode = mSaveModes.Add) Then
                'GET NEXT ASSET_FLEX_ID
                AssetFlexId = GetNextFlexId()
            End If

            'OPEN CONNECTION TO THE DATABASE
            mConnection = New OleDbConnection(ConnectionString)
            mConnection.Open()
            blnCloseCon = True

            'BEGIN TRANSACTION
            mTransaction = mConnection.BeginTransaction
            blnRollBack = True

            'CREATE DATASET OBJECT
            mdsData = New DataSet
            blnDispose = True

            ' The add flag is applied again from the current mode just before the commands are
            ' built.
            mFlexF.mblnAddNew = (SaveMode = mSaveModes.Add)


            ' In Add mode the helper's columns go back to their defaults before the new row is
            ' built from them.
            If (SaveMode = mSaveModes.Add) Then
                'Set default values
                mFlexF.ResetCols()
            End If
            'DEFINE THE SELECT COMMAND
            mFlexDataAdapter.SelectCommand = mFlexF.SelectCmd(mConnection, mTransaction, OrdatSequence)

            'DEFINE UPDATE/INSERT COMMAND
            If (SaveMode = mSaveModes.Add) Then
                ' Only the command for the current mode is assigned; the adapter lives as long as
                ' this object, so commands set by an earlier save stay attached.
                mFlexDataAdapter.InsertCommand() = mFlexF.InsertCmd(mConnection, mTransaction)
            ElseIf (SaveMode = mSaveModes.Edit) Then
                mFlexDataAdapter.UpdateCommand = mFlexF.UpdateCmd(mConnection, mTransaction, OrdatSequence)
            ElseIf (SaveMode = mSaveModes.Delete) Then
                mFlexDataAdapter.DeleteCommand = mFlexF.DeleteCmd(mConnection, mTransaction, OrdatSequence)
            End If

            'FILL DATASET FROM THE DATABASE
            mFlexDataAdapter.Fill(mdsData, "AssetData2F")

            'UPDATE THE DATASET WITH DATA TO BE SAVED
            If (SaveMode = mSaveModes.Add) Then
                ' The helper changes the filled table in memory; Update then sends each added,
                ' modified or deleted row through the matching command inside the transaction.
                If (mFlexF.InsertData(mdsData.Tables("AssetData2F"), AssetFlexId)) Then
                End If
            ElseIf (SaveMode = mSaveModes.Edit) Then
                If (mFlexF.UpdateData(mdsData.Tables("AssetData2F"), OrdatSequence, 0)) Then
                End If
            ElseIf (SaveMode = mSaveModes.Delete) Then
                mFlexF.DeleteData(mdsData.Tables("AssetData2F"), OrdatSequence)
            End If

            'DO THE UPDATE
            mFlexDataAdapter.Update(mdsData.Tables("AssetData2F"))

            ' Deleting a field also removes its list values on the same connection and
            ' transaction, so the definition and its values commit or roll back together.
            If (SaveMode = mSaveModes.Delete) Then
                'Delete list data
                DeleteListData()

            End If

            'COMMIT THE TRANSACTION
            mTransaction.Commit()

        Catch ex As Exception
            ' Errors are returned, not thrown: the caller gets Nothing on success, or the
            ' exception after any open transaction was rolled back.
            objExcpt = ex
            If (blnRollBack) Then
                mTransaction.Rollback()
            End If
        End Try

        ' This cleanup runs after both success and failure.
        If (blnDispose) Then
            'DISPOSE OF THE DATASET OBJECT
            mdsData.Dispose()
        End If

        If (blnCloseCon) Then
            'CLOSE THE DATABASE CONNECTION
            mConnection.Close()
        End If

        If (blnCloseCon) Then
            'DESTROY THE CONNECTION OBJECT
            mConnection.Dispose()
        End If

        'DO THE UPDATE ON SCREEN
        Application.DoEvents()

        Return objExcpt

    End Function

    Friend Sub LoadCombo(ByVal ctl As ucTJCombo)
        Dim rsAssets As DataView = Nothing
        Dim rsTable As DataTable = Nothing
        Dim strSQL As String = ""

        ' The type list is built from constant SELECTs joined by UNION, giving codes C, N, D and L
        ' for Text, Number, Date and List; on the HOST_HPUX host each constant SELECT needs FROM
        ' DUAL, so every part gets one.
        If (ctl.Name = "tjcboFlexType") Then

            strSQL = "SELECT 'C' as CODE, 'Text' as NAME"
            If (gApp.HostType = HostTypes.HOST_HPUX) Then
                strSQL &= " FROM DUAL"
            End If
            strSQL &= " UNION SELECT 'N' as CODE, 'Number' as NAME"
            If (gApp.HostType = HostTypes.HOST_HPUX) Then
                strSQL &= " FROM DUAL"
            End If
            strSQL &= " UNION SELECT 'D' as CODE, 'Date' as NAME"
            If (gApp.HostType = HostTypes.HOST_HPUX) Then
                strSQL &= " FROM DUAL"
            End If
            strSQL &= " UNION SELECT 'L' as CODE, 'List' as NAME"
            If (gApp.HostType = HostTypes.HOST_HPUX) Then
                strSQL &= " FROM DUAL"
            End If

        ElseIf (ctl.Name = "tjcboStatus") Then

            ' Status codes 1 and 0 take their names from LGS, falling back to Active and Inactive;
            ' single quotes in the translated text are doubled so they stay inside the SQL
            ' literal.
            strSQL = "SELECT '1' as CODE,'" & Replace(LGS("litFMAStatusActive", "Active", TextSuffixes.tsNone, "", "", False, False, Nothing), "'", "''") & "' as NAME"
            If (gApp.HostType = HostTypes.HOST_HPUX) Then
                strSQL &= " FROM DUAL"
            End If
            strSQL &= " UNION SELECT '0' as CODE,'" & Replace(LGS("litFMAStatusInactive", "Inactive", TextSuffixes.tsNone, "", "", False, False, Nothing), "'", "''") & "' as NAME"
            If (gApp.HostType = HostTypes.HOST_HPUX) Then
                strSQL &= " FROM DUAL"
            End If

        End If

        ' The finished SQL is adapted by SQLSpecificDB, and its rows fill the combo for the
        ' current company.
        rsAssets = GetView(SQLSpecificDB(strSQL), False)
        rsTable = rsAssets.Table()
        ctl.LoadCombo(CompanyNo, "", rsTable)

    End Sub

    Friend Sub LoadData()
        Dim strSQL As String = "SELECT * "
        strSQL &= "FROM EUROBS.ASSET_DATA_2F "
        ' OrdatSequence must be set first; the company, ledger and flex id are then taken from the
        ' stored row, so later queries use the saved scope rather than earlier values.
        strSQL &= "WHERE ORDAT_SEQUENCE = " & OrdatSequence
        mdvAssetDataF = GetView(SQLSpecificDB(strSQL), True)

        CompanyNo = GetOrigValue("COMPANY")
        AssetLedger = GetOrigValue("ASSET_LEDGER")
        AssetFlexId = CInt(Val(GetOrigValue("ASSET_FLEX_ID")))

    End Sub

    ''' <summary>
    ''' Uses mConnection and mTransaction, so it must run while SaveData's transaction is open; it
    ''' removes every ASSET_DATA_2L row of this company, ledger and flex id.
    ''' </summary>
    Friend Sub DeleteListData()
        Dim strSQL As String = ""
        Dim strError As String = Nothing
        strSQL = "DELETE FROM EUROBS.ASSET_DATA_2L WHERE COMPANY = '" & Replace(CompanyNo, "'", "''") & "'"
        strSQL &= " AND ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "'"
        strSQL &= " AND ASSET_FLEX_ID = '" & AssetFlexId & "'"

        strSQL = SQLSpecificDB(strSQL)

        ExecuteSQL(strSQL, strError, mConnection, mTransaction)

    End Sub

    Private Function GetNextFlexId() As Integer
        Dim strSQL As String = ""

        ' Example: if the highest id in this company and ledger is 7, the next id is 8.
        strSQL = "SELECT MAX(ASSET_FLEX_ID) FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = '" & Replace(CompanyNo, "'", "''") & "'"
        strSQL &= " AND ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "'"

        Return 1 + CNullInt(GetField(SQLSpecificDB(strSQL), False))

    End Function

    Friend Function GetNextSequence() As Integer
        Dim strSQL As String = ""

        ' Counts only active (STATUS = 1) definitions with a non-null ASSET_FLEX_SEQ, so three
        ' active fields give 4.
        strSQL = "SELECT COUNT(ASSET_FLEX_SEQ) FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = '" & Replace(CompanyNo, "'", "''") & "'"
        strSQL &= " AND ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "' AND STATUS = 1"

        Return 1 + CNullInt(GetField(SQLSpecificDB(strSQL), False))

    End Function

    Friend Function GetOrdatSequence() As Integer
        Dim strSQL As String = ""

        ' Returns the highest ORDAT_SEQUENCE for the company across all ledgers, with nothing
        ' added.
        strSQL = "SELECT MAX(ORDAT_SEQUENCE) FROM EUROBS.ASSET_DATA_2F WHERE COMPANY = '" & Replace(CompanyNo, "'", "''") & "'"

        Return CNullInt(GetField(SQLSpecificDB(strSQL), False))

    End Function

    Friend Function FlexibleAssetHasData(Optional ByVal IncludeListData As Boolean = False) As Boolean
        Dim strSQL As String = ""

        FlexibleAssetHasData = False

        ' Asset keys are matched by prefix, e.g. company 01 and ledger FA give LIKE '01FA%'; any
        ' asset row using this flex id makes the result True.
        strSQL = "SELECT COUNT(ASS_KEY) FROM EUROBS.ASSET_DATA_2 WHERE ASS_KEY LIKE '" & Replace(CompanyNo & AssetLedger, "'", "''") & "%' AND ASSET_FLEX_ID = " & AssetFlexId

        FlexibleAssetHasData = (CDbl(GetField(SQLSpecificDB(strSQL), False)) > 0)

        ' With IncludeListData, list values stored for the field count too, so True means assets
        ' or list values exist.
        If (IncludeListData) Then
            strSQL = "SELECT COUNT(COMPANY) FROM EUROBS.ASSET_DATA_2L WHERE COMPANY = '" & Replace(CompanyNo, "'", "''") & "' AND ASSET_LEDGER = '" & Replace(AssetLedger, "'", "''") & "' AND ASSET_FLEX_ID = " & AssetFlexId
            FlexibleAssetHasData = FlexibleAssetHasData Or (CDbl(GetField(SQLSpecificDB(strSQL), False)) > 0)
        End If

    End Function

    Friend Function GetValue(ByVal ColName As String) As String

        ' Reads the current on-screen value of a column from the parent ucFMAFAFlexData control.
        Return mParent.GetValue(ColName)

    End Function

    Friend Function GetOrigValue(ByVal ColName As String) As String
        Dim strReturn As String = ""
        ' Gives an empty string when LoadData found no row; otherwise the column of the first row,
        ' passed through CNullStr.
        If (mdvAssetDataF.Count > 0) Then
            strReturn = CNullStr(mdvAssetDataF.Item(0)(ColName))
        End If
        Return strReturn
    End Function

End Class
