''' <summary>
''' Shows the supplier details of one purchase order in a read-only panel beneath an order header.
''' Initialised must run first, because it creates the database handler that OrderDataView uses,
''' sets colours and label captions, and sizes the panel. RefreshData then gets the order row
''' through OrderDataView, which caches the view for the last order id, fills the panel controls
''' from it and reformats two fields. RefreshTopPanel fills the header separately from a string
''' array the caller supplies.
''' </summary>
Public Class ucFennofenOrderSupplier
    '------------------------------------------------------------------------------------------
    '-   Header Section
    '------------------------------------------------------------------------------------------
    ' Method      : ucFennofenOrderSupplier
    ' Date        : 19/09/2014
    ' Description : View/maintain a Supplier Details of the Purchase Order.
    '------------------------------------------------------------------------------------------
#Region "Constructor, Handlers & Local"
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Stretches the data panel to the control's full size; Initialised calls this directly with
    ''' Nothing for the event args so the panel is sized before any real resize.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        With Me.pnlData
            .Height = Me.Height
            .Width = Me.Width
        End With

    End Sub

#End Region
#Region "General"
    '------------------------------------------------------------------------------------------
    '-   Header Section
    '------------------------------------------------------------------------------------------
    ' Method      : Initialised
    ' Description : Initialises
    '------------------------------------------------------------------------------------------
    Private mDB As clsFennofenDBHandler

    ''' <summary>
    ''' Returns True only when every step succeeds; on an exception it shows a message and returns
    ''' False.
    ''' </summary>
    Friend Function Initialised() As Boolean
        Dim lReturn As Boolean
        Try
            SetBackColour(Me)
            mDB = New clsFennofenDBHandler

            Fennofen_SetLabels(Me.pnlData, TextSuffixes.tsColon)
            Me_Resize(Me, Nothing)

            lReturn = True
        Catch ex As Exception
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , "", ex) '
        End Try

        Return lReturn

    End Function

    ''' <summary>
    ''' Caption for message boxes: a fixed prefix followed by AccessibleDescription in brackets,
    ''' e.g. "[Order Supplier]".
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return "ZENVIVIA-Fennofen" & " [" & AccessibleDescription & "]"
        End Get
    End Property

    ''' <summary>
    ''' Array needs at least nine entries, in this order: number, date, location, supplier, buyer,
    ''' authoriser, status, invoice, long-term contract; fewer raises IndexOutOfRangeException.
    ''' </summary>
    Friend Sub RefreshTopPanel(ByVal Array() As String)

        fennofenOrderHeader.PONumber = Array(0)
        fennofenOrderHeader.PODate = Array(1)
        fennofenOrderHeader.OrderLocation = Array(2)
        fennofenOrderHeader.OrderSupplier = Array(3)
        fennofenOrderHeader.OrderBuyer = Array(4)
        fennofenOrderHeader.OrderAuthoriser = Array(5)
        fennofenOrderHeader.OrderStatus = Array(6)
        fennofenOrderHeader.OrderInvoice = Array(7)
        fennofenOrderHeader.LongTermContract = Array(8)

    End Sub

    Private mdvOrdersDataView As DataView
    ''' <summary>
    ''' -1 means no order has been queried yet.
    ''' </summary>
    Private miPurchOrderId As Int32 = -1
    Friend Function OrderDataView(ByVal PurchOrderId As Int32) As DataView

        ' Queries only when nothing is cached or another id is asked for; asking for the same id
        ' again returns the cached view without reading the database.
        If mdvOrdersDataView Is Nothing Or PurchOrderId <> miPurchOrderId Then
            ' Status columns are picked by the user's language suffix; the invoice status is blank
            ' when PO_Matching_Status is 300.
            Dim sSQL As String = "Select PO.*, POS.Status_Name_" & FennofenUser.Language & " as PO_Status_Name, " _
                              & "Case When PO.PO_Matching_Status = " & PurchaseOrderStatuses.posMatchingNotInvoiced & " Then '' Else IMS.Status_Name_" & FennofenUser.Language & " End As Invoice_Status_Name " _
                              & "from FENNOFEN.V_Purch_Order_Detail PO " _
                              & "Left Join FENNOFEN.PO_Statuses POS on POS.Status_Id = PO_Status " _
                              & "Left Join FENNOFEN.PO_Statuses IMS on IMS.Status_Id = PO_Matching_Status " _
                              & "Where Purch_Order_Id = ?"

            ' Clears earlier parameters so only the order id binds to the single ? placeholder.
            mDB.ResetData()
            mDB.SetData("@Purch_Order_Id", PurchOrderId)
            mdvOrdersDataView = mDB.GetView(sSQL, False)

            miPurchOrderId = PurchOrderId
        End If

        Return mdvOrdersDataView
    End Function

    Friend Function RefreshData(ByVal PurchOrderId As Int32) As Boolean

        Dim lReturn As Boolean
        Dim lStep As Int32 = 0
        Try

            lStep = 1
            Dim dv As DataView = OrderDataView(PurchOrderId)
            ' An order with no row returns False without a message.
            If dv.ToTable.Rows.Count < 1 Then
                Return False
            End If

            lStep = 2
            ' Fills the panel controls from the table; the account and language boxes are then
            ' overwritten with formatted values.
            Fennofen_SetControls(pnlData, dv.ToTable)

            lStep = 3
            Dim dr As DataRow = dv.ToTable.Rows(0)
            tjtxtSupplierAccount.Text = Fennofen_FormatAccount(CNullStr(dr("Supplier_Account")))
            ' The language code becomes a two-digit text key, e.g. PO_Language 3 gives "lang03".
            tjtxtDocLanguage.Text = LGS("lang" & Format(CNullInt(dr("PO_Language")), "00"))

            dr = Nothing

            lReturn = True
        Catch ex As Exception
            ' Adds the order id, the step reached (1 query, 2 controls, 3 row fields) and
            ' mDB.TotalMS to the exception before showing it.
            If PurchOrderId > 0 Then ex.Data.Add("TJ_Id", PurchOrderId)
            If lStep > 0 Then ex.Data.Add("TJ_Step", lStep)
            If mDB IsNot Nothing Then ex.Data.Add("TJ_MS", mDB.TotalMS)

            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, , "", ex) '
        End Try

        Return lReturn

    End Function
#End Region

End Class
