Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports LanriTra.modDatabase
Imports LanriTra.modLanguage

''' <summary>
''' Saves the list values of one flexible field in ASSET_DATA_2L, scoped by company, AssetLedger and
''' AssetFlexId. Initialise must run before SaveData, because SaveData uses the clsAssetData2L
''' helper that Initialise creates.
''' </summary>
Public Class clsFMAFAFlexList

    Friend Enum mSaveModes
        None
        Add
        Edit
        Delete
    End Enum


    Private mSaveMode As mSaveModes
    Private mParent As ucFMAFAFlexList
    Private mFlexL As clsAssetData2L
    Private mConnection As OleDbConnection
    Private mTransaction As OleDbTransaction
    Private WithEvents mFlexDataFAdapter As OleDbDataAdapter
    Private WithEvents mFlexDataLAdapter As OleDbDataAdapter
    Private mdsData As DataSet
    Private mblnDataChanged As Boolean
    Private mintAssetFlexId As Integer
    Private mintOrdatSequence As Integer
    Private mstrCompanyNo As String
    Private mstrAssetLedger As String

    Sub New()
        mSaveMode = mSaveModes.None
        mParent = Nothing
        mFlexL = Nothing
        mConnection = Nothing
        mTransaction = Nothing
        mFlexDataFAdapter = New OleDbDataAdapter
        mFlexDataLAdapter = New OleDbDataAdapter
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
            ' Unlike the field definition class, setting the mode here does not touch the helper.
            mSaveMode = Value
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

    Friend Function Initialise(ByVal Parent As Object, ByVal Company As String) As Boolean
        mParent = CType(Parent, ucFMAFAFlexList)
        CompanyNo = Company
        mFlexL = New clsAssetData2L
        ' The helper gets this object and the company; a new helper replaces any earlier one.
        mFlexL.Initialise(Me, Company)

    End Function

    Friend Function SaveData() As Exception
        ' Each flag is set only after its resource exists, so the cleanup rolls back, disposes or
        ' closes only what was created.
        Dim blnCloseCon As Boolean = False
        Dim blnDispose As Boolean = False
        Dim blnRollBack As Boolean = False
        Dim objExcpt As Exception

        Try 'Handle errors by passing them back to the calling procedure
            objExcpt = Nothing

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

            'DEFINE THE SELECT COMMAND
            mFlexDataFAdapter.SelectCommand = mFlexL.SelectCmd(mConnection, mTransaction, AssetLedger, AssetFlexId)

            'DEFINE UPDATE/INSERT COMMAND
            If (SaveMode = mSaveModes.Add) Then
                ' Only the command for the current mode is assigned; the adapter lives as long as
                ' this object, so commands from an earlier save stay attached.
                mFlexDataFAdapter.InsertCommand() = mFlexL.InsertCmd(mConnection, mTransaction)
            ElseIf (SaveMode = mSaveModes.Edit) Then
                mFlexDataFAdapter.UpdateCommand = mFlexL.UpdateCmd(mConnection, mTransaction, OrdatSequence)
            ElseIf (SaveMode = mSaveModes.Delete) Then
                mFlexDataFAdapter.DeleteCommand = mFlexL.DeleteCmd(mConnection, mTransaction, OrdatSequence)
            End If

            'FILL DATASET FROM THE DATABASE
            mFlexDataFAdapter.Fill(mdsData, "AssetData2L")

            'UPDATE THE DATASET WITH DATA TO BE SAVED
            If (SaveMode = mSaveModes.Add) Then
                ' The helper changes the filled table in memory, and the Update below sends only
                ' the rows it added, changed or marked deleted.
                If (mFlexL.InsertData(mdsData.Tables("AssetData2L"), AssetFlexId)) Then
                End If
            ElseIf (SaveMode = mSaveModes.Edit) Then
                If (mFlexL.UpdateData(mdsData.Tables("AssetData2L"), OrdatSequence)) Then
                End If
            ElseIf (SaveMode = mSaveModes.Delete) Then
                mFlexL.DeleteData(mdsData.Tables("AssetData2L"), OrdatSequence)
            End If

            'DO THE UPDATE
            mFlexDataFAdapter.Update(mdsData.Tables("AssetData2L"))

            'COMMIT THE TRANSACTION
            mTransaction.Commit()

        Catch ex As Exception
            ' Errors are returned, not thrown: Nothing means the save committed.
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

    Friend Function GetValue(ByVal ColName As String) As String

        ' Reads the current on-screen value of a column from the parent ucFMAFAFlexList control.
        Return mParent.GetValue(ColName)

    End Function

End Class
