''' <summary>
''' Holds the edit state for one address: RefreshData fills the fields from the header row and the
''' latest details version, ValidData and ValidDelete return False with a message in Msg, and two
''' change flags separate edits to name and notes from edits to the address details.
''' </summary>
Public Class ucFennofenAddress
    ''' <summary>
    ''' Set by UserChanged when the name or notes text changes, and cleared at the end of
    ''' RefreshData.
    ''' </summary>
    Private mblnChanged As Boolean = False
    ''' <summary>
    ''' Set by UserChanged2 when an address line, postcode, town or country changes, and cleared at
    ''' the end of RefreshData.
    ''' </summary>
    Private mblnChanged2 As Boolean = False
    Private mblnEditable As Boolean = True
    Private mintUpdateId As Integer = 0                     'Id to use when writing cost details. this may
    Private mintAddressId As Integer = 0                    'Address Id - the code for the Address
    ''' <summary>
    ''' Reset to 0 in RefreshData and set only from the latest ADDRESS_DETAILS row, so it stays 0
    ''' for a new address or one with no details row.
    ''' </summary>
    Private mintVersion As Integer = 0                      'Audit level - the version number for the Address
    Private mstrTitle As String = ""

    ''' <summary>
    ''' Copied from RefreshData's DefaultName and written into the name box whenever Editable is set
    ''' to True.
    ''' </summary>
    Private mstrDefaultName As String = ""
    ''' <summary>
    ''' Can move from edit to add inside RefreshData when no header row is found.
    ''' </summary>
    Private mMode As modFennofen.ContactFormOpenMode
    '-----
    Private mDB As clsFennofenDBHandler

    ''' <summary>
    ''' Read from the current user on every call; RefreshData uses it to load the country list.
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany As String
        Get
            ZENVIVIACompany = gApp.CurrentFMAUser.Company.Number
        End Get
    End Property

    Friend ReadOnly Property Version As Integer
        Get
            Version = mintVersion
        End Get
    End Property
    ''' <summary>
    ''' General readonly (ie overall) changed chk
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property DataChanged() As Boolean
        Get
            ' True if either flag is set; for example Changed False and Changed2 True gives True.
            If Changed = True Then
                DataChanged = True
            Else
                DataChanged = Changed2
            End If
        End Get
    End Property

    Friend Property Changed() As Boolean
        Get
            Changed = mblnChanged
        End Get
        Set(ByVal Value As Boolean)
            mblnChanged = Value
        End Set
    End Property 'Changed
    Friend Property Changed2() As Boolean
        Get
            Changed2 = mblnChanged2
        End Get
        Set(ByVal Value As Boolean)
            mblnChanged2 = Value
        End Set
    End Property 'Changed2
    Friend Property Title() As String
        Get
            Title = mstrTitle
        End Get
        Set(ByVal Value As String)
            mstrTitle = Value
        End Set
    End Property
    ''' <summary>
    ''' Set/get the enabled status of the controls (when used with the different modes,
    ''' but, enabled for tabbing purposes
    ''' Sets child controls as required.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property Editable() As Boolean
        Get
            Editable = mblnEditable
        End Get
        Set(ByVal Value As Boolean)
            ' Setting False blanks every field. Setting True overwrites the name with the default
            ' name and the country with the home country, so doing this after RefreshData replaces
            ' the loaded values. Either way the text changes fire UserChanged and UserChanged2 and
            ' set both flags.
            mblnEditable = Value
            EnableControl(tjtxtName, mblnEditable)
            EnableControl(tjtxtAddress_1, mblnEditable)
            EnableControl(tjtxtAddress_2, mblnEditable)
            EnableControl(tjtxtAddress_3, mblnEditable)
            EnableControl(tjtxtAddress_4, mblnEditable)
            EnableControl(tjtxtPostcode, mblnEditable)
            EnableControl(tjtxtTown, mblnEditable)
            EnableControl(tjcboCountry, mblnEditable)
            EnableControl(tjtxtNotes, mblnEditable)
            If mblnEditable = False Then
                'Clear the values
                tjtxtName.Text = ""
                tjtxtAddress_1.Text = ""
                tjtxtAddress_2.Text = ""
                tjtxtAddress_3.Text = ""
                tjtxtAddress_4.Text = ""
                tjtxtPostcode.Text = ""
                tjtxtTown.Text = ""
                tjcboCountry.Text = ""
                tjtxtNotes.Text = ""
            Else
                tjtxtName.Text = mstrDefaultName
                'Default to company home country!  Fingers crossed!
                tjcboCountry.SelectedValue = FennofenUser.HomeCountry
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only builds the child controls; no data is loaded until RefreshData is called.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Get the data for the Address 
    ''' </summary>
    ''' <param name="Mode"></param>
    ''' <param name="AddressId"></param>
    ''' <param name="iStep"></param>
    ''' <remarks></remarks>
    Friend Sub RefreshData(ByVal Mode As modFennofen.ContactFormOpenMode, ByRef AddressId As Integer, Optional ByRef DefaultName As String = "", Optional ByRef iStep As Integer = 0)
        Dim strSQL As String = ""
        Dim objData As DataTable

        ' iStep is raised at each stage and set back to 0 only when the method finishes, so a
        ' caller that catches an exception can read how far it got.
        iStep = 10


        SetBackColour(Me) 'Just to be sure!
        ' A new handler is made on every refresh, and ValidDelete reuses it.
        mDB = New clsFennofenDBHandler
        mMode = Mode
        ' Cleared first so a stale version from an earlier address never survives a refresh that
        ' finds no details row.
        mintVersion = 0

        mintAddressId = AddressId

        mstrDefaultName = DefaultName

        'Redefine form labels(s) code for maximum current window
        Fennofen_SetLabels(pnlData, TextSuffixes.tsColon)
        ' A Label treats a single & as a mnemonic marker, so it is doubled to show a literal
        ' ampersand; ValidData turns && back into & for its message.
        lblAddress(1).Text = Replace(LGS("fennofenNameAddress1", "Name & Address 1", TextSuffixes.tsColon), "&", "&&")
        For i As Integer = 2 To 4
            ' The line number i is passed as the extra argument for the %1 in the default text,
            ' giving labels numbered 2, 3 and 4.
            lblAddress(i).Text = LGS("fennofenAddressLine", "Address %1", TextSuffixes.tsColon, i)
        Next
        iStep = 20
        'LOAD COUNTRY CODE 
        tjcboCountry.LoadCombo(ZENVIVIACompany, "", GetFennofenCountries(ZENVIVIACompany).ToTable)

        'Load data 
        If mMode <> ContactFormOpenMode.cfomAdd Then
            iStep = 30
            ' Only name and notes come from this header row; the address lines come from the
            ' details query below.
            strSQL = "SELECT * FROM FENNOFEN.ADDRESSES " & _
                    "WHERE ADDRESS_ID = ?"
            mDB.ResetData()
            mDB.SetData("@Address_Id", AddressId)
            objData = mDB.GetView(strSQL).ToTable

            If objData IsNot Nothing Then
                If objData.Rows.Count > 0 Then
                    iStep = 40
                    With objData.Rows(0)
                        tjtxtName.Text = CNullStr(.Item("ADDRESS_NAME")).TrimEnd
                        tjtxtNotes.Text = CNullStr(.Item("NOTES")).TrimEnd
                    End With
                Else
                    ' In edit mode a missing header row switches to add, which skips the details
                    ' query and defaults the country to the home country. Other non-add modes keep
                    ' their mode and still query the details.
                    If mMode = ContactFormOpenMode.cfomEdit Then
                        'Have downgraded to add rather than edit as no record
                        mMode = ContactFormOpenMode.cfomAdd
                    End If
                End If
            Else
                If mMode = ContactFormOpenMode.cfomEdit Then
                    'Have downgraded to add rather than edit as no record
                    mMode = ContactFormOpenMode.cfomAdd
                End If
            End If
        End If

        If mMode <> ContactFormOpenMode.cfomAdd Then
            iStep = 50
            ' The subquery keeps only the row with the highest VERSION for this address; for
            ' example, with versions 1, 2 and 3 only version 3 is loaded.
            strSQL = "SELECT D.* FROM FENNOFEN.ADDRESS_DETAILS D " & _
                    "WHERE ADDRESS_ID = ? " &
                    "AND D.VERSION = (Select Max(VERSION) From FENNOFEN.ADDRESS_DETAILS Where ADDRESS_ID = D.ADDRESS_ID)"
            mDB.ResetData()
            mDB.SetData("@Address_Id", AddressId)
            objData = mDB.GetView(strSQL).ToTable
            If objData IsNot Nothing Then
                If objData.Rows.Count > 0 Then
                    iStep = 60
                    With objData.Rows(0)
                        ' Records the version that was loaded, exposed through the Version
                        ' property.
                        mintVersion = CInt(.Item("VERSION"))
                        tjtxtAddress_1.Text = CNullStr(.Item("ADDRESS_1")).TrimEnd
                        tjtxtAddress_2.Text = CNullStr(.Item("ADDRESS_2")).TrimEnd
                        tjtxtAddress_3.Text = CNullStr(.Item("ADDRESS_3")).TrimEnd
                        tjtxtAddress_4.Text = CNullStr(.Item("ADDRESS_4")).TrimEnd
                        tjtxtPostcode.Text = CNullStr(.Item("POSTCODE")).TrimEnd
                        tjtxtTown.Text = CNullStr(.Item("TOWN")).TrimEnd
                        ' Each value is trimmed because fixed-width columns come back padded with
                        ' trailing spaces.
                        tjcboCountry.SelectedValue = CNullStr(.Item("COUNTRY_CODE")).TrimEnd
                    End With
                End If
            End If
        Else
            'New
            tjcboCountry.SelectedValue = FennofenUser.HomeCountry
        End If
        ' Tag keeps the country value just loaded; tjcboCountry_Validated puts it back if the
        ' selection later becomes Nothing.
        tjcboCountry.Tag = tjcboCountry.SelectedValue
        ' Called directly so the town and postcode rows are laid out for the loaded country before
        ' the user sees the form.
        tjcboCountry_Validated(Me, Nothing)

        iStep = 0
        ' Cleared last because every Text assignment above fires the change handlers, which would
        ' otherwise leave both flags set.
        Changed = False
        Changed2 = False

    End Sub
    ''' <summary>
    ''' Validation, warnings etc 
    ''' </summary>
    ''' <param name="Msg"></param>
    ''' <param name="iStep"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ValidData(ByRef Msg As String, Optional ByRef iStep As Integer = 0) As Boolean
        ' Checks run in the fixed order name, address 1, postcode, town, country; the first
        ' failure sets Msg, focuses that control and returns False, leaving iStep at the failing
        ' stage.
        iStep = 10
        If tjtxtName.Text.Trim.Length = 0 Then
            Msg = LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblName.Text.Replace(":", ""))
            tjtxtName.SetFocus()
            Return False
        End If
        iStep = 20
        If tjtxtAddress_1.Text.Trim.Length = 0 Then
            ' This label's text holds && from RefreshData, so it is unescaped before it goes into
            ' the message.
            Msg = LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblAddress_1.Text.Replace(":", "").Replace("&&", "&"))
            tjtxtAddress_1.SetFocus()
            Return False
        End If
        iStep = 30
        If tjtxtPostcode.Text.Trim.Length = 0 Then
            Msg = LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblPostcode.Text.Replace(":", ""))
            tjtxtPostcode.SetFocus()
            Return False
        End If
        iStep = 40
        If tjtxtTown.Text.Trim.Length = 0 Then
            Msg = LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblTown.Text.Replace(":", ""))
            tjtxtTown.SetFocus()
            Return False
        End If
        iStep = 50
        If tjcboCountry.Text.Trim.Length = 0 Then
            Msg = LGS("msgFieldReqd", "%1 Is required.", TextSuffixes.tsNone, lblCountry.Text.Replace(":", ""))
            tjcboCountry.SetFocus()
            Return False
        End If
        iStep = 60
        ' Non-empty text is not enough; the combo's own FMAValidated flag must also be true.
        If tjcboCountry.FMAValidated = False Then
            Msg = LGS("msgFieldInvalid", "%1 Is invalid.", TextSuffixes.tsNone, lblCountry.Text.Replace(":", ""))
            tjcboCountry.SetFocus()
            Return False
        End If
        iStep = 0
        Return True
    End Function
    ''' <summary>
    ''' Warnings and errors if needed
    ''' </summary>
    ''' <param name="AddressId"></param>
    ''' <param name="Msg"></param>
    ''' <param name="iStep"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ValidDelete(ByVal AddressId As Integer, ByRef Msg As String, Optional ByRef iStep As Integer = 0) As Boolean
        'Takes the form into record deleted mode.  Check rules and process delete on confirmation
        'Check BOR rules! (inc. Reasons)
        Dim strSQL As String = ""
        ' Works even if RefreshData was never called, by creating the handler here.
        iStep = 10
        If mDB Is Nothing Then mDB = New clsFennofenDBHandler
        iStep = 20
        ' Counts orders whose status lies between posDraft inclusive and posUnfulfilled exclusive.
        ' The SetData calls follow the order of the ? markers in the query.
        strSQL = "Select Count(Purch_Order_Id) From FENNOFEN.PURCH_ORDERS Where PO_Status >= ? And PO_Status < ? And DELIVERY_ADDRESS_ID = ?"
        mDB.ResetData()
        mDB.SetData("@PO_Status1", PurchaseOrderStatuses.posDraft)
        mDB.SetData("@PO_Status2", PurchaseOrderStatuses.posUnfulfilled)
        mDB.SetData("@Address_Id", AddressId)
        ' Any count above zero blocks the delete; the checks stop at the first location still in
        ' use, so Msg names only one reason.
        If CType(mDB.GetField(strSQL), Double) > 0 Then
            Msg = LGS("MsgCannotDeleteLocationOnOpenOrder", "Locations cannot be deleted while they are on open orders")
            Return False
        End If
        iStep = 30
        ' Only active users with a PO_LIMIT set who buy for this address are counted.
        strSQL = "Select Count(BUYS_FOR_ADDRESS_ID) From FENNOFEN.USERS Where Status = ? And PO_LIMIT Is Not NULL And BUYS_FOR_ADDRESS_ID = ?"
        mDB.ResetData()
        mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
        mDB.SetData("@Address_Id", AddressId)
        If CType(mDB.GetField(strSQL), Double) > 0 Then
            Msg = LGS("MsgCannotDeleteLocationOnBuyer", "Locations cannot be deleted while active buyers can buy for them")
            Return False
        End If
        iStep = 40
        ' Counts active users based at this address, whatever their PO_LIMIT.
        strSQL = "Select Count(BASED_AT_ADDRESS_ID) From FENNOFEN.USERS Where Status = ? And BASED_AT_ADDRESS_ID = ?"
        mDB.ResetData()
        mDB.SetData("@Status", FennofenStatuses.stFENNOFENActive)
        mDB.SetData("@Address_Id", AddressId)
        If CType(mDB.GetField(strSQL), Double) > 0 Then
            Msg = LGS("MsgCannotDeleteLocationOnUser", "Locations cannot be deleted while active users are based at them")
            Return False
        End If
        iStep = 50
        ' Any special instruction for the address blocks the delete, with no status filter.
        strSQL = "Select Count(Address_Id) From FENNOFEN.SPECIAL_INSTRUCTIONS Where Address_Id = ?"
        mDB.ResetData()
        mDB.SetData("@Address_Id", AddressId)
        If CType(mDB.GetField(strSQL), Double) > 0 Then
            Msg = LGS("MsgCannotDeleteLocationOnSpecIns", "Locations cannot be deleted while they have special instructions associated with them")
            Return False
        End If
        ' Reached only when all four counts are zero.
        iStep = 0
        Return True
    End Function
    ''' <summary>
    ''' Maps 1 to 4 onto the address labels and returns Nothing for any other index, so callers must
    ''' stay in that range, as RefreshData's loop does.
    ''' </summary>
    Private Function lblAddress(ByVal Index As Integer) As Label
        Select Case Index
            Case 1
                Return lblAddress_1
            Case 2
                Return lblAddress_2
            Case 3
                Return lblAddress_3
            Case 4
                Return lblAddress_4
            Case Else
                Return Nothing
        End Select
    End Function


#Region " Validate/change "
    Private Sub tjtxtName_Validated(sender As Object, e As EventArgs) Handles tjtxtName.Validated
        ' Copies the trimmed name into address 1 only when address 1 is empty and the name is not;
        ' for example name "Main Store" with a blank address 1 gives address 1 "Main Store". It
        ' never overwrites an existing line, and the copy sets Changed2.
        If tjtxtAddress_1.Text.Trim.Length = 0 Then
            If tjtxtName.Text.Trim.Length > 0 Then
                'Default address 1 with name....
                tjtxtAddress_1.Text = tjtxtName.Text.Trim
            End If
        End If
    End Sub
    ''' <summary>
    ''' Name and notes count as header changes, kept apart from detail changes in Changed2.
    ''' </summary>
    Private Sub UserChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tjtxtNotes.TextChanged, tjtxtName.TextChanged
        Changed = True
    End Sub
    ''' <summary>
    ''' The address lines, postcode, town and country count as detail changes.
    ''' </summary>
    Private Sub UserChanged2(ByVal sender As Object, ByVal e As EventArgs) Handles tjtxtAddress_1.TextChanged, tjtxtAddress_2.TextChanged, tjtxtAddress_3.TextChanged, tjtxtAddress_4.TextChanged, tjtxtPostcode.TextChanged, tjtxtTown.TextChanged, tjcboCountry.TextChanged
        Changed2 = True
    End Sub

    Private Sub tjcboCountry_Validated(sender As Object, e As EventArgs) Handles tjcboCountry.Validated
        ' A cleared or unmatched selection falls back to the value stored in Tag by RefreshData.
        If tjcboCountry.SelectedValue Is Nothing Then
            tjcboCountry.SelectedValue = tjcboCountry.Tag
        End If
        ' A non-blank ZENVIVIA_EC_ADDRESS_FORMAT value for the chosen country puts the postcode
        ' above the town (postcode 160, town 190); otherwise the town comes first. Only the Top
        ' values move, so the tab order stays town then postcode.
        If Len(Trim(CNullStr(tjcboCountry.GetFMAValue2("ZENVIVIA_EC_ADDRESS_FORMAT")))) > 0 Then
            tjtxtPostcode.Top = 160
            tjtxtTown.Top = 190
        Else
            tjtxtTown.Top = 160
            tjtxtPostcode.Top = 190
        End If
        'Tidy up labels
        lblTown.Top = tjtxtTown.Top
        ' The labels move with their boxes so each label stays beside its field after the swap.
        lblPostcode.Top = tjtxtPostcode.Top
    End Sub

#End Region ' Validate


End Class
