Public Class clsFennofenUser

    'User Specific Properties
    Private mstrZENVIVIAUserId As String
    Private mstrCompany As String
    Private mstrHomeCountry As String
    Private mstrRealName As String
    Private mstrCompanyName As String
    Private mstrCompanyAddr As String
    Private mLanguage As FMALanguages
    ''' <summary>
    ''' Holds the active user row read by SetUser; the read-only properties and UserCanMaintain take
    ''' their values from its first row and fall back when it is empty.
    ''' </summary>
    Private mdvUser As New DataView
    Private mUserType As FENNOFENUserType
    Private mDB As clsFennofenDBHandler

    Public Const ClassId = "64c808dd-57c9-4241-8470-e0ff67a27ff5"
    Public Const InterfaceId = "4f4ad927-0866-4921-acb1-6e1e4ff92a60"
    Public Const EventsId = "7f2dfc93-6901-4b98-bba0-54bf55e1e96a"

    Public Enum FENNOFENUserType
        utEnquiry = 0
        utControl = 1
        utNormal = 2
    End Enum
    Public Enum UserMaintenance
        umUserSecurity = 0
        umSuppliers_Edit = 1
        umSuppliers_Reg = 2
        umBuyers_Edit = 3
        umBuyers_Reg = 4
        umItems_Edit = 5
        umItems_Approve_Prices = 20
        umLocations_Edit = 7
        umControl = 9
        umExpenseTypes_Edit = 10
        umSpecialInstructions_Edit = 12
        umNarratives_Edit = 14
        umUsers_Edit = 16
        umUsers_AddRemove = 17
        umPlaceOrders = 18
        umFulfilOrders = 19
        umMarkOrdersAsLapsed = 21
        umMatchInvoices = 22
    End Enum

    ''' <summary>
    ''' Returns the USER_ID of the loaded row, or 0 when SetUser found no active row.
    ''' </summary>
    Friend ReadOnly Property Id() As Integer
        Get
            With mdvUser
                If .Count > 0 Then
                    Id = .Item(0).Item("USER_ID")
                Else
                    Return 0
                End If
            End With
        End Get
    End Property
    Friend ReadOnly Property UserCostCentre() As String
        Get
            With mdvUser
                If .Count > 0 Then
                    UserCostCentre = CNullStr(.Item(0).Item("Cost_Centre"))
                Else
                    Return ""
                End If
            End With
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 when no user row is loaded.
    ''' </summary>
    Friend ReadOnly Property UserBuysForLocationId() As Integer
        Get
            With mdvUser
                If .Count > 0 Then
                    UserBuysForLocationId = CNullInt(.Item(0).Item("BUYS_FOR_ADDRESS_ID"))
                Else
                    Return 0
                End If
            End With
        End Get
    End Property
    Friend Property UserType() As FENNOFENUserType
        Get
            Return mUserType
        End Get
        Set(ByVal value As FENNOFENUserType)
            mUserType = value
        End Set
    End Property
    Friend Property Language() As FMALanguages
        Get
            Return mLanguage
        End Get
        Set(ByVal value As FMALanguages)
            mLanguage = value
        End Set
    End Property
    ''' <summary>
    ''' Looks the country up once per company and caches it. Needs SetCompany to have set the cached
    ''' value to an empty string, and SetUser to have created mDB, before the first read.
    ''' </summary>
    Friend ReadOnly Property HomeCountry() As String
        Get
            If mstrHomeCountry.Length = 0 Then
                mDB.ResetData()
                ' The key is the company number followed by nine zeros, so company "01" gives
                ' "01000000000".
                mDB.SetData("@G01_DBKey", mstrCompany & "000000000")
                mstrHomeCountry = mDB.GetField("SELECT Country from EUROBS.ESPG01 Where G01_DBKey = ?", False)
            End If
            Return mstrHomeCountry
        End Get
    End Property

    ''' <summary>
    ''' Clearing the cached home country makes the next HomeCountry read query again for the new
    ''' company. Call this before SetUser, because SetUser and the queries after it filter on
    ''' mstrCompany.
    ''' </summary>
    Friend Sub SetCompany(ByVal Number As String, Optional ByVal Name As String = "")
        mstrCompany = Number
        mstrCompanyName = Name
        mstrHomeCountry = ""
    End Sub
    Friend Sub SetLanguage(ByVal Language As FMALanguages)
        mLanguage = Language
    End Sub
    ''' <summary>
    ''' Loads the active row for this login in the current company. When there is none, it creates
    ''' one under a unique display name. Returns True on success; on an exception it shows a message
    ''' and falls through to the function's default return of False.
    ''' </summary>
    Friend Function SetUser(ByVal ZENVIVIAUserId As String, Optional ByVal strRealName As String = "", Optional ByVal strCompany As String = "") As Boolean
        'Read user data
        Try
            mDB = New clsFennofenDBHandler
            mstrZENVIVIAUserId = ZENVIVIAUserId
            mstrRealName = strRealName

            ' The stored user id is right-trimmed in SQL and the argument is trimmed here, so
            ' trailing spaces on either side do not stop a match. The SetData calls follow the
            ' order of the ? placeholders.
            Dim strSQL As String = "SELECT * FROM FENNOFEN.USERS WHERE COMPANY = ? AND RTRIM(ZENVIVIA_USER_ID) = ? AND STATUS = ?"

            mDB.ResetData()
            mDB.SetData("@Company", mstrCompany)
            mDB.SetData("@ZENVIVIAUserId", Trim(ZENVIVIAUserId))
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            mdvUser = mDB.GetView(strSQL, False)

            ' A newly added user is written to the database and then read back into mdvUser
            ' with the query above.
            If mdvUser.ToTable.Rows.Count = 0 Then
                ' The real name is used if one was supplied; otherwise the login id becomes the
                ' full name.
                Dim strFullName = mstrRealName
                If strFullName.Length = 0 Then
                    strFullName = mstrZENVIVIAUserId
                End If
                Dim strFennofenUser = ""
                GetFennofenUser(strFennofenUser, strFullName)
                If Not AddFennofenUser(strFennofenUser, strFullName) Then
                    Return False
                End If
                mDB.ResetData()
                mDB.SetData("@Company", mstrCompany)
                mDB.SetData("@ZENVIVIAUserId", Trim(ZENVIVIAUserId))
                mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
                mdvUser = mDB.GetView(strSQL, False)
            End If

            Return True
        Catch ex As Exception
            MsgBoxTJ("Unable to open Fennofen.", , , , , , ex)
        End Try
    End Function
    ''' <summary>
    ''' Tries the bare name first and then appends 1, 2, 3 and so on until no active user in the
    ''' company has that name. For example, if "Anna" and "Anna1" exist, the loop returns "Anna2".
    ''' Only active rows are counted, so a name held by an inactive user can be reused.
    ''' </summary>
    Private Sub GetFennofenUser(ByRef FennofenUser As String, ByVal FullName As String)
        'This will render a unique FennofenUser by adding and incrementing suffix number
        Dim intSuffix = 0
        Dim strSQL = ""

        Do
            FennofenUser = FullName
            If intSuffix > 0 Then
                FennofenUser = FennofenUser & CStr(intSuffix)
            End If

            strSQL = "Select Count(Fennofen_User) From FENNOFEN.USERS Where Company = ? And Status = ? And Fennofen_User = ?"

            mDB.ResetData()
            mDB.SetData("@Company", mstrCompany)
            mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
            mDB.SetData("@Fennofen_User", FennofenUser)

            If mDB.GetField(strSQL, False) = 0 Then
                Exit Do
            End If
            intSuffix += 1
        Loop

    End Sub
    ''' <summary>
    ''' Inserts the user row inside a transaction with every permission flag off and active status.
    ''' Returns True after commit; on failure it rolls back, reports the error and returns the
    ''' default False.
    ''' </summary>
    Private Function AddFennofenUser(ByVal FennofenUser As String, ByVal FullName As String) As Boolean
        'Add New Fennofen User
        Dim intStep = 0
        Dim update_Id = 0
        Dim NewId = 0

        ' Replaces the handler created in SetUser, so the transaction runs on a fresh instance.
        mDB = New clsFennofenDBHandler
        Try

            intStep = 1
            mDB.Begin()

            intStep = 2
            mDB.ResetData()

            mDB.SetData("COMPANY", mstrCompany)
            mDB.SetData("ZENVIVIA_USER_ID", Trim(mstrZENVIVIAUserId))
            mDB.SetData("FENNOFEN_USER", Trim(FennofenUser))
            mDB.SetData("FULL_NAME", Trim(FullName))
            ' CInt(False) is 0, so the new user starts with no maintenance rights. UserCanMaintain
            ' treats 0 as denied.
            mDB.SetData("MAINTAIN_SUPPLIERS_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_SUPPLIERS_REG", CInt(False))
            mDB.SetData("MAINTAIN_BUYERS_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_BUYERS_REG", CInt(False))
            mDB.SetData("MAINTAIN_ORDER_FULFILEMT", CInt(False))
            mDB.SetData("MAINTAIN_ORDER_MARK_AS_LAPSED", CInt(False))
            mDB.SetData("MAINTAIN_ITEMS_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_ITEMS_APPROVE_PRICES", CInt(False))
            mDB.SetData("MAINTAIN_LOCATIONS_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_CONTROL_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_EXPENSE_TYPES_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_SPECIAL_INS_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_NARRATIVES_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_USERS_EDIT", CInt(False))
            mDB.SetData("MAINTAIN_USERS_ADDREMOVE", CInt(False))
            mDB.SetData("STATUS", FennofenStatuses.stFENNOFENActive)

            intStep = 12
            ' Obtains an update-log id for the new USERS row, credited to the current login, and
            ' stores it on the row.
            update_Id = mDB.GetUpdateId("USERS", UpdateLogTypes.ultNew,, mstrZENVIVIAUserId)
            mDB.SetData("UPDATE_ID", update_Id)

            intStep = 14
            mDB.UpdateData("USERS", NewId, 0, UpdateLogTypes.ultModified)
            Application.DoEvents()

            intStep = 15
            ' The key of the inserted row is read from the handler after UpdateData runs.
            NewId = mDB.NewKeyId

            intStep = 19
            mDB.Commit()

            Return True

        Catch ex As Exception
            mDB.Rollback()
            ' TJ_Step tells the error report which stage failed, for example 14 for the write and
            ' 19 for the commit.
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            If mDB IsNot Nothing Then Call mDB.SetExData(ex)
            MsgBoxTJ("Unable to add new user to Fennofen.", , , , , , ex)
        End Try

        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Denies everything to enquiry users and whenever no user row is loaded. Otherwise each case
    ''' returns False when its flag column is 0. Any value not handled by a case reaches the final
    ''' True.
    ''' </summary>
    Friend Function UserCanMaintain(ByVal um As UserMaintenance) As Boolean
        If mUserType = FENNOFENUserType.utEnquiry Then Return False
        If mdvUser Is Nothing Then Return False
        If mdvUser.Count = 0 Then Return False
        With mdvUser.Item(0)
            Select Case um
                Case UserMaintenance.umUserSecurity
                    ' User security depends only on the user type set by the caller, not on a
                    ' column, so only control users pass.
                    If Not mUserType = FENNOFENUserType.utControl Then Return False
                Case UserMaintenance.umSuppliers_Edit
                    If .Item("Maintain_Suppliers_Edit") = 0 Then Return False
                Case UserMaintenance.umSuppliers_Reg
                    If .Item("Maintain_Suppliers_Reg") = 0 Then Return False
                Case UserMaintenance.umBuyers_Edit
                    If .Item("Maintain_Buyers_Edit") = 0 Then Return False
                Case UserMaintenance.umBuyers_Reg
                    If .Item("Maintain_Buyers_Reg") = 0 Then Return False
                Case UserMaintenance.umFulfilOrders
                    If .Item("MAINTAIN_ORDER_FULFILEMT") = 0 Then Return False
                Case UserMaintenance.umMarkOrdersAsLapsed
                    If .Item("MAINTAIN_ORDER_MARK_AS_LAPSED") = 0 Then Return False
                Case UserMaintenance.umItems_Edit
                    If .Item("Maintain_Items_Edit") = 0 Then Return False
                Case UserMaintenance.umItems_Approve_Prices
                    If .Item("MAINTAIN_ITEMS_APPROVE_PRICES") = 0 Then Return False
                Case UserMaintenance.umLocations_Edit
                    If .Item("Maintain_Locations_Edit") = 0 Then Return False
                Case UserMaintenance.umControl
                    If .Item("Maintain_Control_Edit") = 0 Then Return False
                Case UserMaintenance.umExpenseTypes_Edit
                    If .Item("Maintain_Expense_Types_Edit") = 0 Then Return False
                Case UserMaintenance.umSpecialInstructions_Edit
                    If .Item("Maintain_Special_Ins_Edit") = 0 Then Return False
                Case UserMaintenance.umNarratives_Edit
                    If .Item("Maintain_Narratives_Edit") = 0 Then Return False
                Case UserMaintenance.umUsers_Edit
                    If .Item("Maintain_Users_Edit") = 0 Then Return False
                Case UserMaintenance.umUsers_AddRemove
                    If .Item("Maintain_Users_AddRemove") = 0 Then Return False
                Case UserMaintenance.umPlaceOrders
                    ' Placing orders is allowed when the user has any purchase-order limit,
                    ' including zero. It is denied only when PO_Limit is null.
                    If IsDBNull(.Item("PO_Limit")) Then Return False
            End Select

        End With
        Return True
    End Function

    ''' <summary>
    ''' Refuses the delete while any other active user names this user as authoriser. A user who is
    ''' their own authoriser does not block their own removal.
    ''' </summary>
    Friend Function ValidDelete(ByVal Id As Integer, Optional ByVal Title As String = "") As Boolean

        Dim strSQL As String
        ' User_Id <> ? excludes the user's own row from the count. The same Id value is bound to
        ' both placeholders.
        strSQL = "Select Count(Authoriser) From FENNOFEN.USERS Where Authoriser = ? AND User_Id <> ? AND STATUS = ?"

        mDB = New clsFennofenDBHandler

        mDB.ResetData()
        mDB.SetData("@Authoriser", Id)
        mDB.SetData("@User_Id", Id)
        mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

        If mDB.GetField(strSQL, False) > 0 Then

            ' The message text is looked up by key, with the English text as fallback, and shown
            ' under the caller's title.
            MsgBoxTJ(LGS("MsgCannotRemoveBuyerAuthoiriser",
               "Buyers cannot be removed if they are authorisers", TextSuffixes.tsNone),
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)

            Return False
        End If
        Return True
    End Function
End Class
