Imports C1.Win.C1FlexGrid
Imports LanriTra.modDatabase
Imports LanriTra.modLanguage
Imports LanriTra.modFennofen
Public Class frmFennofenPopupLists
    Public Event SaveSuccessful(ByVal Id As Object, ByVal List As ListTypes)

    Public Enum ListTypes
        ltBuyer = 1
        ltBuyerExpenseTypes = 2
        ltBuyerCostCentres = 3
        ltExpType = 4
        ltSupplier = 5
        ltItems = 10
        ltLocations = 11
        ltExpTypes = 12
        ltAuthoriser = 13
        ltBuyers = 14
        ltSuppliers = 15
        ltProjects = 16
        ltCostCentre = 17
        ltNominals = 18
    End Enum

    Private mParentId As Object = Nothing
    Private mReturnKey As Object = Nothing
    Private mListType As ListTypes
    Private mDB As clsFennofenDBHandler
    Private mstrReturnKey As String = "ReturnKey"
    Private mstrSortName As String = "SortName"

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Company number of the logged-in user; every database list is limited to it, either as a
    ''' parameter value or as the prefix of a LIKE pattern.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            FMACompany = gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    ''' <summary>
    ''' Exposes the grid itself so a caller can read rows beyond the single key, such as the several
    ''' rows picked in the multi-select modes where OK reports only True.
    ''' </summary>
    Friend ReadOnly Property ListBox() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            ListBox = fgData
        End Get
    End Property

    ''' <summary>
    ''' Caption used for every message box the form raises; with the designer's AccessibleName it
    ''' reads "FMA-Fennofen [Popup List]".
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Title = "FMA-Fennofen [" & AccessibleName & "]"
        End Get
    End Property

    ''' <summary>
    ''' Lays the controls out against the bottom panel's width, and ignores any step that fails so
    ''' the remaining steps still run.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Give the text boxes the width of the panel
        On Error Resume Next

        With tjtxtFilter
            ' Filter box and grid both start at x = 10, so subtracting 20 leaves an equal 10-pixel
            ' margin each side; a 553-wide panel gives 533.
            .Width = (pnlBottom.Width - 20)
        End With
        With fgData
            .Width = (pnlBottom.Width - 20)
            ' Grid stretches from its own top down to the top of the docked bottom panel.
            .Height = (pnlBottom.Top - .Top)
        End With
        With pnlBottom
            ' Buttons are right-aligned with 10-pixel gaps: with a 553-wide panel and 80-wide
            ' buttons, Cancel lands at 463 and OK at 373.
            btnCancel.Left = .Width - btnCancel.Width - 10
            btnOK.Left = btnCancel.Left - btnOK.Width - 10
        End With
    End Sub

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' Fills the grid for the requested list and must be called before the form is shown. It
    ''' returns False when the type is unknown, the list is empty or any step throws. For types 10
    ''' to 18 no SQL is built, so the caller must supply dv with CODE and NAME columns. ReturnKey
    ''' names a row to preselect on the way in.
    ''' </summary>
    Friend Function Initialised(ByVal ListType As ListTypes _
            , Optional ByRef ReturnKey As Object = Nothing _
            , Optional ByVal ParentId As Integer = 0 _
            , Optional ByVal ParentId2 As Integer = 0 _
            , Optional ByVal dv As DataView = Nothing) As Boolean

        ' Records how far setup got, so a failure message and the exception data can show the
        ' stage that threw.
        Dim intStep As Integer = 0
        Dim strSQL As String = ""
        Dim strColKey As String = ""
        Dim cr As C1.Win.C1FlexGrid.CellRange = Nothing


        Try

            Me.Cursor = Cursors.WaitCursor
            Dim hSearchIcon As IntPtr = My.Resources.Resources.Search.GetHicon
            Using icoTemp As Drawing.Icon = Drawing.Icon.FromHandle(hSearchIcon)
                Icon = CType(icoTemp.Clone, Drawing.Icon)
            End Using
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hSearchIcon)
            SetBackColour(Me)
            Fennofen_SetLabels(pnlBottom, TextSuffixes.tsColon)
            ToolTip.SetToolTip(tjtxtFilter.txtText, "Type to filter the list")
            ' A new handler is created on every call and reset before any SetData, so no parameter
            ' from an earlier list is carried over.
            mDB = New clsFennofenDBHandler
            mDB.ResetData()

            intStep = 1
            mParentId = ParentId
            ' Kept because the OK button and the filter both behave differently by list type after
            ' setup.
            mListType = ListType
            '
            Select Case mListType
                Case ListTypes.ltBuyer
                    intStep = 2
                    Text = LGS("Buy0006", "Fennofen Users")
                    ' Active users of the company with no PO limit; the left join only adds the
                    ' FMA user id column and removes no user.
                    strSQL = "SELECT U.User_ID As ReturnKey, U.FENNOFEN_USER, U.Full_Name As SortName, RTRIM(U.FMA_User_ID) As FMA_User_ID" _
                        & " FROM FENNOFEN.USERS U LEFT JOIN EUROBS.ESPPAR FMA On RTRIM(Substr(FMA.PAR_DBKEY, 8, 3)) = RTRIM(U.FMA_User_ID)" _
                        & " AND FMA.PAR_DBKEY Like '0'|| FENNOFEN.FENNOFEN_GET_SHARED_CO('T4', U.COMPANY) ||'T4%' WHERE U.Company = ? AND U.Status = ? AND U.PO_LIMIT Is Null"
                    ' Two values are set in the same order as the two placeholders appear in the
                    ' statement above.
                    mDB.SetData("@Company", FMACompany)
                    mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
                Case ListTypes.ltBuyerExpenseTypes
                    intStep = 3
                    Text = LGS("Buy0018", "Buyer Expense Types")
                    ' Excludes expense types already linked to the user given in ParentId, so only
                    ' types that can still be added are listed.
                    strSQL = "Select E.Expense_Type_ID As ReturnKey, E.Expense_Type_Name As SortName" _
                            & " From FENNOFEN.EXPENSE_TYPES E " _
                            & " Where E.Expense_Type_ID Not in (Select Expense_Type_ID From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_ID = " & ParentId & ") " _
                            & " And E.Company = ? And E.Status = ?"
                    mDB.SetData("@Company", FMACompany)
                    mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
                Case ListTypes.ltBuyerCostCentres
                    intStep = 4
                    Text = LGS("Buy0017", "Expense Type Cost Centres")
                    ' Cost centres not yet linked to the user in ParentId for the expense type in
                    ' ParentId2; both ids are written into the statement text rather than set as
                    ' parameters.
                    strSQL = "Select C.Cost_Centre As ReturnKey, C.Cost_Centre, C.Cost_Centre_Title As SortName" _
                            & " From FMAView.Cost_Centre_Master C" _
                            & " Where C.Cost_Centre Not in (Select Cost_Centre From FENNOFEN.BUYER_EXPENSE_TYPE_CC Where User_ID = " & ParentId & " And Expense_Type_ID = " & ParentId2 & ")" _
                            & " And Company_Number = ? And Cost_Centre_Status = ?"
                    mDB.SetData("@Company", FMACompany)
                    mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
                Case ListTypes.ltExpType
                    intStep = 5
                    Text = LGS("fennofenNominalAccounts", "Nominal Accounts")
                    ' Nominal accounts not yet attached to the expense type in ParentId. Accounts
                    ' excluded by the two nested lookups and rows whose resolved analysis rule is
                    ' F in either case are dropped. Account is shown reformatted with a dot after
                    ' its first character.
                    strSQL = "SELECT Account As ReturnKey, Account_Name As SortName, Substr(Account,1,1) + '.' + Substr(Account,2,6) as Account" _
                            & " FROM (" _
                            & " Select Substr(N.G01_DBKey, 4, 7) as Account, N.Account_Name as Account_Name," _
                            & " Case WHEN LTrim(RTrim(IsNull(N.Analysis_Rule,''))) IS NULL THEN" _
                            & " SUBSTR(A.par_data,15 + CAST(SUBSTR(n.g01_dbkey,5,1) AS INTEGER),1)" _
                            & " WHEN LTrim(RTrim(IsNull(N.Analysis_Rule,''))) = ''" _
                            & " THEN SUBSTR(A.par_data,15 + CAST(SUBSTR(n.g01_dbkey,5,1) AS INTEGER),1)" _
                            & " ELSE N.Analysis_Rule END as Analysis_Rule" _
                            & " FROM EUROBS.ESPG01N n JOIN EUROBS.ESPPAR A ON SUBSTR(a.PAR_DBKEY, 2, 3) = SUBSTR(N.g01_dbkey, 1, 3)" _
                            & " LEFT JOIN FMAVIEW.TFA_VIEW_ALL_CO V ON V.TFA_CO = SUBSTR(N.g01_dbkey, 1, 3)" _
                            & " AND V.TFA_ASSET_LEDGER  = SUBSTR(A.PAR_DBKEY,8,3)" _
                            & " Where G01_DBKey Like ? And substr(a.par_dbkey,5,2) = '94' " _
                            & " And Substr(N.G01_DBKey, 4, 7) Not in (Select Account From FENNOFEN.Expense_Type_Nominals Where Expense_Type_ID = " & ParentId & ")" _
                            & " And Not Substr(N.G01_DBKey, 4, 7) in(SELECT SUBSTR(PAR_DATA,6,7) From EUROBS.ESPPAR Where PAR_DBKEY like ?)" _
                            & " And (N.NOT_USED_1A Is Null Or Not N.NOT_USED_1A='Y') And (V.TFA_ASSET_COST_CONTROL_ACCOUNT Is Null" _
                            & " Or Not V.TFA_ASSET_COST_CONTROL_ACCOUNT = Substr(N.G01_DBKey, 4, 7)) And (V.TFA_BALANCE_SHEET_DEP_ACCOUNT Is Null" _
                            & " Or Not V.TFA_BALANCE_SHEET_DEP_ACCOUNT = Substr(N.G01_DBKey, 4, 7)) And Status = ?" _
                            & " And Cast(substr(A.par_data,26 + Cast(substr(n.g01_dbkey,5,1) as numeric),1) as numeric) <> 3) n" _
                            & " WHERE n.Analysis_Rule<>'F' AND n.Analysis_Rule<>'f'"
                    ' The underscores are single-character LIKE wildcards, so company "001"
                    ' produces "001_______00"; the three values are set in the order their
                    ' placeholders appear.
                    mDB.SetData("@Company", FMACompany & "_______00")
                    mDB.SetData("@ParKey", "0" & FMACompany & "95%")
                    mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
                Case ListTypes.ltSupplier
                    intStep = 6
                    Text = "FMA " & LGS("fennofenSuppliers", "Suppliers")
                    Dim strLedgers As String
                    ' The ledger list is pasted straight after IN, so it must already be a
                    ' parenthesised list.
                    strLedgers = modFennofen.GetFennofenAccountLedgers(FMACompany, True)
                    ' A string shorter than three characters cannot hold a parenthesised value, so
                    ' it is replaced by a list that keeps the SQL valid.
                    If Len(strLedgers) < 3 Then
                        strLedgers = "(-1)"
                    End If
                    ' The left join to FENNOFEN.Suppliers and the outer Is Null test keep only ledger
                    ' accounts that have no supplier row for the company yet.
                    strSQL = "Select Account As ReturnKey, Account_Name As SortName, Substr(Account,1,1) + '.' + Substr(Account,2,6) as Account" _
                            & " From (" _
                            & " Select Account_Name, Substr(G01_DBKey, 4, 7) as Account," _
                            & " S.Company as FennofenCompany From Eurobs.ESPG01" _
                            & " Inner Join Eurobs.ESPPAR T95 on Substr(G01_DBKEY, 1, 3) = Substr(T95.PAR_DBKEY,2,3)" _
                            & " and Substr(G01_DBKEY,4,1) = Substr(PAR_DBKEY,10,1)" _
                            & " Left Join FENNOFEN.Suppliers S on Substr(G01_DBKEY, 1, 3) = S.Company" _
                            & " and Substr(G01_DBKEY, 4, 7) = S.Account" _
                            & " Where G01_DBKey Like ? and Eurobs.ESPG01.Status = ?" _
                            & " and Substr(T95.Par_DbKey, 5,2) = '95' and Substr(T95.Par_Data,1,1) = '2'" _
                            & " and Substr(G01_DBKEY,4,1) in " & strLedgers & ") Accounts" _
                            & " Where FennofenCompany Is Null "
                    mDB.SetData("@Company", FMACompany & "_______00")
                    mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)

                Case ListTypes.ltItems
                    intStep = 7
                    Text = LGS("fennofenItems", "Items")
                    ' Lists from here on come from the caller's DataView, whose key and display
                    ' columns are CODE and NAME instead of the SQL aliases.
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltLocations
                    intStep = 8
                    Text = LGS("fennofenLocations", "Locations")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltExpTypes
                    intStep = 9
                    Text = LGS("fennofenExpenseTypes", "Expense Types")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltBuyers, ListTypes.ltAuthoriser
                    intStep = 10
                    Text = LGS("fennofenUsers", "Users")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltSuppliers
                    intStep = 11
                    Text = LGS("fennofenSuppliers", "Suppliers")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltProjects
                    intStep = 12
                    Text = LGS("litProjects", "Projects")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltCostCentre
                    intStep = 13
                    Text = LGS("litCostCentres", "Cost Centres")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case ListTypes.ltNominals
                    intStep = 13
                    Text = LGS("fennofenNominalAccountPrimaryShort", "Primary Account")
                    mstrReturnKey = "CODE"
                    mstrSortName = "NAME"

                Case Else
                    Initialised = False
                    Exit Function
            End Select
            '
            If CNullStr(AccessibleDescription).Length > 0 Then
                ' A caption set by the caller through AccessibleDescription replaces the one
                ' chosen for the list type.
                intStep = 19
                Text = AccessibleDescription
            End If
            '
            If strSQL.Length > 0 Then
                ' Only the first six list types build SQL; for them the loaded view replaces any
                ' dv passed in.
                intStep = 20
                dv = mDB.GetView(SQLSpecificDB(strSQL), True)
            End If
            ' DoEvents
            System.Windows.Forms.Application.DoEvents()
            'Check data exists
            If dv.ToTable.Rows.Count() > 0 Then
                ' Cost centres are sorted by their code and every other list by its display
                ' column, which the filter also matches against.
                intStep = 21
                If mListType = ListTypes.ltBuyerCostCentres Then
                    dv.Sort = "[Cost_Centre] Asc"
                Else
                    dv.Sort = "[" & mstrSortName & "] Asc"
                End If
            Else
                ' Only the four SQL-driven lists explain an empty result to the user; every empty
                ' list still makes the function return False.
                intStep = 22
                If mListType = ListTypes.ltBuyer Then
                    MsgBoxTJ(LGS("MsgNoToRegister", "No %1 available to be registered.",
                                 , LGS("fennofenUsers", "Users")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                ElseIf mListType = ListTypes.ltBuyerExpenseTypes Then
                    MsgBoxTJ(LGS("MsgNoToBeAdded", "No %1 available to be added.",
                                 , LGS("LitExpenseTypes", "Expense Types")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                ElseIf mListType = ListTypes.ltExpType Then
                    MsgBoxTJ(LGS("MsgNoToBeAdded", "No %1 available to be added.",
                                 , LGS("LitNominalAccounts", "Nominal Accounts")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                ElseIf mListType = ListTypes.ltSupplier Then
                    MsgBoxTJ(LGS("MsgNoToRegister", "No %1 available to be registered.",
                                 , LGS("LitSuppliers", "Suppliers")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title)
                End If
                Initialised = False
                Exit Function
            End If

            With fgData
                intStep = 23
                ' Drawing is suspended while the grid is bound and relabelled, and it is restored
                ' before the preselect runs.
                .Redraw = False
                .DataSource = dv
                ' DoEvents
                System.Windows.Forms.Application.DoEvents()

                intStep = 24
                ' These three lists let the user pick several rows, so OK reports True for them
                ' instead of one key.
                If mListType = ListTypes.ltBuyerExpenseTypes Or mListType = ListTypes.ltBuyerCostCentres Or mListType = ListTypes.ltExpType Then
                    .SelectionMode = SelectionModeEnum.ListBox
                End If

                intStep = 25
                ' The key column stays bound so OK and the preselect can read it, but it is never
                ' shown.
                strColKey = mstrReturnKey
                .Cols(strColKey).Visible = False
                Select Case mListType
                    Case ListTypes.ltBuyer
                        strColKey = "Fennofen_User"
                        ' Header text sits in row 0, the fixed row, so each relabel targets the
                        ' single cell at row 0 of the named column.
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenUserFennofen", "Fennofen User")

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenName", "Name")

                        strColKey = "FMA_USER_ID"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenUserId", "User Id")

                    Case ListTypes.ltBuyerExpenseTypes
                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenExpenseType", "Expense Type")

                    Case ListTypes.ltBuyerCostCentres
                        strColKey = "Cost_Centre"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenCostCentreCode", "CC Code")

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenCostCentre", "Cost Centre")

                    Case ListTypes.ltExpType, ListTypes.ltSupplier
                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        If mListType = ListTypes.ltExpType Then
                            cr.Data = LGS("fennofenAccountNameNominal", "Account Name")
                        Else
                            cr.Data = LGS("fennofenSupplier", "Supplier")
                        End If

                        strColKey = "Account"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenAccount", "Account")

                    Case ListTypes.ltItems
                        ' Single-column lists stretch their last column across the remaining grid
                        ' width.
                        .ExtendLastCol = True

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenItem", "Item")

                    Case ListTypes.ltLocations
                        .ExtendLastCol = True

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenLocation", "Location")
                    Case ListTypes.ltExpTypes
                        .ExtendLastCol = True

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenExpenseType", "Expense Type")

                    Case ListTypes.ltAuthoriser
                        .ExtendLastCol = True

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenAuthoriser", "Authoriser")
                    Case ListTypes.ltBuyers
                        .ExtendLastCol = True

                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenBuyer", "Buyer")
                    Case ListTypes.ltSuppliers
                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenSupplier", "Supplier")

                        strColKey = "ACCOUNT"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenAccount", "Account")

                        ' The currency column stays in the caller's view but is hidden from the
                        ' user.
                        .Cols("CURRENCY_CODE").Visible = False
                    Case ListTypes.ltProjects
                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("litProject", "Project")

                        strColKey = "PROJECT_CODE"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("litCode", "Code")

                    Case ListTypes.ltCostCentre
                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("litCostCentre", "Cost Centre")

                        strColKey = "COST_CENTRE"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("litCode", "Code")

                    Case ListTypes.ltNominals
                        strColKey = mstrSortName
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenNominalAccountPrimaryShort", "Primary Account")

                        strColKey = "ACCOUNT"
                        cr = .GetCellRange(0, .Cols(strColKey).Index, 0, .Cols(strColKey).Index)
                        cr.Data = LGS("fennofenAccount", "Account")


                End Select
                ' Cleared so an exception after this point is not reported against a column.
                strColKey = ""

                intStep = 26
                .AutoSizeRows()
                .AutoSizeCols()
                ' No current row, so OK stays disabled until the user picks one; ShowCell then
                ' scrolls to the first data row.
                .Row = -1
                .Col = 0
                .Redraw = True
                intStep = 27
                .ShowCell(.Rows.Fixed, .Col)

                btnOK.Enabled = False
                intStep = 28
                ' Selects each row whose key equals the value passed in; the loop does not stop at
                ' a match, so the last match ends up selected.
                If Not ReturnKey Is Nothing Then
                    For intCount As Integer = .Rows.Fixed To .Rows.Count - 1
                        If .Rows(intCount)(mstrReturnKey) = ReturnKey Then
                            .Row = intCount
                            .ShowCell(.Row, .Col)
                        End If
                    Next
                    ' Cleared after the search so it does not carry the preselect value back to
                    ' the caller.
                    ReturnKey = Nothing
                End If
                ' DoEvents
                System.Windows.Forms.Application.DoEvents()
            End With

            Me.Cursor = Cursors.Default
            intStep = 29
            ' Hands back mReturnKey, which is still Nothing here because OK cannot have run before
            ' the form is shown.
            ReturnKey = mReturnKey
            Initialised = True

        Catch ex As System.Exception
            ' The list type, column-name length and step are attached to the exception; the
            ' message shows type/step, so "(3/4)" means cost centres failed at step 4.
            ex.Data.Add("TJ_Type", ListType)
            If strColKey.Length > 0 Then ex.Data.Add("TJ_ColKey", strColKey.Length)
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") _
                    & " (" & CStr(mListType) & "/" & CStr(intStep) & ")" _
                    , MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=ex)
            Me.Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Works out the result, raises SaveSuccessful and closes the form, which is also what a
    ''' double-click does.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If mListType = ListTypes.ltBuyerExpenseTypes Or mListType = ListTypes.ltBuyerCostCentres Or mListType = ListTypes.ltExpType Then
                ' In multi-select mode only True is reported; the caller reads the selected rows
                ' from the grid.
                mReturnKey = True
            Else
                With fgData
                    ' With no data row current the form stays open, because the exit comes before
                    ' Close.
                    If .Row < .Rows.Fixed Then
                        Exit Sub
                    End If
                    mReturnKey = .Rows(.Row).Item(mstrReturnKey)
                End With
            End If

            RaiseEvent SaveSuccessful(mReturnKey, mListType)

        Catch ex As System.Exception
            ' When the call comes from a double-click the sender is the form, so its caption is
            ' used in the message.
            MsgBoxTJ("An error occurred in " & sender.text.ToString().Replace("&", "") & ".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=ex)
            ' After an error the key is Nothing, and the form still closes.
            mReturnKey = Nothing
        End Try

        Me.Cursor = Cursors.Default
        Me.Enabled = True
        Me.Close()
    End Sub

    Private Sub fgData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.DoubleClick
        ' Passes the form as sender so an error message can still read a Text property.
        btnOK_Click(Me, Nothing)
    End Sub

    Private Sub fgData_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgData.RowColChange
        ' OK is enabled only on data rows; row -1 and the header rows below Rows.Fixed disable it.
        btnOK.Enabled = (fgData.Row >= fgData.Rows.Fixed)
    End Sub


    ''' <summary>
    ''' Hides rows by setting their height to zero and restores those whose display text starts with
    ''' the filter text, ignoring case.
    ''' </summary>
    Private Sub tjtxtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tjtxtFilter.TextChanged
        Try
            With fgData
                .Redraw = False
                ' The current row is cleared first so a row that is about to be hidden cannot stay
                ' selected with OK enabled.
                .Row = -1
                .Col = 0
                .ShowCell(.Row, .Col)

                btnOK.Enabled = False

                Dim strFilter As String = ""
                Dim intFilterLen As Integer = tjtxtFilter.Text.Length
                ' The header row height is used as the visible height, because data rows may
                ' already be zero from an earlier filter.
                Dim intHeight As Integer = .Rows(0).Height

                For intCount As Integer = .Rows.Fixed To .Rows.Count - 1
                    .Rows(intCount).Height = 0
                    strFilter = CNullStr(.Rows(intCount)(mstrSortName))
                    ' Names are cut to the filter's length for a prefix test: filter "ab" shows
                    ' "Abbey" as "Ab" matches, and hides "A" because "A" does not equal "AB".
                    If strFilter.Length > intFilterLen Then
                        strFilter = Strings.Left(strFilter, intFilterLen)
                    End If
                    If strFilter.ToUpper = tjtxtFilter.Text.ToUpper Then
                        .Rows(intCount).Height = intHeight
                    End If
                Next
                .Redraw = True
            End With
        Catch ex As System.Exception
            MsgBoxTJ("An error occurred in Filter List.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, exMsg:=ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without raising SaveSuccessful, so the caller gets no key.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
