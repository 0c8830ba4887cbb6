Partial Public Class ucFennofenOrders
    Inherits System.Windows.Forms.UserControl

    Public WithEvents btnSetStatus As System.Windows.Forms.Button

    Private mintPurchOrderId As Integer = 0
    Private mstrInvStatusChangedIds As String = ""

    'table sort
    Private miSortColumn As Integer = -1
    ''' <summary>
    ''' Sort state starts with no column chosen (miSortColumn is -1) and a descending direction, so
    ''' the first sort applied on a column runs descending unless something changes this field
    ''' first.
    ''' </summary>
    Private miSortDirection As C1.Win.C1FlexGrid.SortFlags = C1.Win.C1FlexGrid.SortFlags.Descending
    Private mstrSort As String = ""

    Private WithEvents mfFennofenPopupList As frmFennofenPopupLists

    ''' <summary>
    ''' Return the currently selected zenviviaCompany for this user
    ''' </summary>
    Friend ReadOnly Property ZENVIVIACompany(Optional CaptionRight As Boolean = False) As String
        Get
            ' With CaptionRight the company number and name are joined by one space for display;
            ' without it only the number is returned, which is the form passed to every LoadCombo
            ' and lookup call below.
            If CaptionRight Then
                Return gApp.CurrentFMAUser.Company.Number & " " & gApp.CurrentFMAUser.Company.Name
            Else
                Return gApp.CurrentFMAUser.Company.Number
            End If
        End Get
    End Property

    Friend ReadOnly Property Title() As String
        Get
            ' AccessibleDescription holds the enquiry caption set in Initialised, so for the order
            ' enquiry this gives "ZENVIVIA-Fennofen [Order Enquiry]", used as the message box title on
            ' failure.
            Return "ZENVIVIA-Fennofen [" & AccessibleDescription & "]"
        End Get
    End Property

    Friend ReadOnly Property IsHousekeeping() As Boolean
        Get
            ' True only in the housekeeping mode; passed to GetFennofenStatus so the two status lists
            ' are built for housekeeping rather than for a plain enquiry.
            Return mIndex = mEnquiries.poHousekeeping
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Returns true if the form initialised successfully
    ''' </summary>
    Friend Function Initialised(Optional ByRef HeaderText As String = "",
                                Optional AccountType As String = "",
                                Optional MenuNo As String = "000",
                                Optional Switch As String = "",
                                Optional Index As Integer = mEnquiries.poEnquiry) As Boolean

        ' Records the last stage reached so the catch block can report where initialisation
        ' failed; it stays 0 until the database handler exists, and step numbers are not
        ' contiguous (9 is never used, 10 to 12 only in line analysis).
        Dim intStep As Integer = 0

        Try

            SetBackColour(Me)

            'set up DB
            mDB = New clsFennofenDBHandler

            'load what tab the form will open on
            intStep = 1
            ' Must be set before IsHousekeeping or any of the mode checks below are read.
            mIndex = Index

            ' An Index outside these four cases leaves AccessibleDescription as it was, and that
            ' value still flows into HeaderText and the child views.
            Select Case Index
                Case mEnquiries.poEnquiry
                    AccessibleDescription = LGS("mnuOrderEnquiry", "Order Enquiry")
                Case mEnquiries.poLineAnalysis
                    AccessibleDescription = LGS("mnuPOLineAnalysis", "PO Line Analysis")
                Case mEnquiries.poNotInvoiced
                    AccessibleDescription = LGS("mnuPONI", "Purchase Orders Not Invoiced")
                Case mEnquiries.poHousekeeping
                    AccessibleDescription = LGS("fennofenInvoiceMatchingHousekeeping", "Invoice Matching Housekeeping")
            End Select

            'set teh tab name as the caption passed from the calling program
            HeaderText = AccessibleDescription

            'set label field colon/space
            intStep = 2
            ' Only the top panel's labels get a colon suffix; the button and first data panel
            ' labels get none.
            Fennofen_SetLabels(pnlTop, TextSuffixes.tsColon)

            intStep = 3
            Fennofen_SetLabels(pnlButtons, TextSuffixes.tsNone)

            intStep = 4
            Fennofen_SetLabels(pnlData_1, TextSuffixes.tsNone)

            'are we looking at PO Enquiry or Line Analysis?
            intStep = 5
            ' Line analysis has no PO number filter, so Locations takes its place, is widened to
            ' 190 and becomes the first tab stop.
            If mIndex = mEnquiries.poLineAnalysis Then
                Me.lblPONo.Visible = False
                Me.tjtxtPO.Visible = False
                Me.lblLocation.Left = Me.lblPONo.Left
                Me.tjcboLocations.Left = Me.tjtxtPO.Left
                Me.tjcboLocations.Width = 190
                Me.tjcboLocations.TabIndex = 0
            End If

            'locations
            intStep = 6
            Me.tjcboLocations.AllowPopup = True
            ' Each lookup is converted to a table and loaded for the current company number; the
            ' lists loaded at steps 6 to 8 are common to every mode.
            Me.tjcboLocations.LoadCombo(ZENVIVIACompany, , GetFennofenAddresses(ZENVIVIACompany, False).ToTable)

            'exp type
            intStep = 7
            Me.tjcboExpenseType.AllowPopup = True
            Me.tjcboExpenseType.LoadCombo(ZENVIVIACompany, , GetFennofenExpenseTypes(ZENVIVIACompany, True).ToTable)

            'supplier
            intStep = 8
            Me.tjcboSupplier.AllowPopup = True
            Me.tjcboSupplier.LoadCombo(ZENVIVIACompany, , GetFennofenSuppliers(ZENVIVIACompany, True).ToTable)

            ' Line analysis hides the buyer and authoriser filters (their popups are still
            ' enabled) and instead shows and loads item and project lookups, which stay hidden in
            ' other modes.
            If mIndex = mEnquiries.poLineAnalysis Then
                'LINE ANALYSIS
                'buyers
                intStep = 10
                Me.lblBuyer.Visible = False
                Me.tjcboBuyer.AllowPopup = True
                Me.tjcboBuyer.Visible = False
                Me.chkBuyer.Visible = False
                'authorisers
                Me.lblAuthoriser.Visible = False
                Me.tjcboAuthoriser.AllowPopup = True
                Me.tjcboAuthoriser.Visible = False
                Me.chkAuthoriser.Visible = False

                'items
                intStep = 11
                Me.lblItem.Visible = True
                Me.tjcboItem.AllowPopup = True
                Me.tjcboItem.Visible = True
                Me.tjcboItem.LoadCombo(ZENVIVIACompany, , GetFennofenItems(ZENVIVIACompany).ToTable)

                'projects
                intStep = 12
                Me.lblProject.Visible = True
                Me.tjcboProject.AllowPopup = True
                Me.tjcboProject.Visible = True
                Me.tjcboProject.LoadCombo(ZENVIVIACompany, , GetFMAProjects(ZENVIVIACompany).ToTable)

            End If

            intStep = 13
            ' Orders not invoiced replaces the PO date range with a fulfil cut-off and a compare
            ' list, both placed at top 60 to sit where the hidden date controls were; the compare
            ' list uses status type 3, never the housekeeping variant.
            If mIndex = mEnquiries.poNotInvoiced Then
                Me.chkPODate.Visible = False
                Me.tjdatDate_2.Visible = False
                Me.lblTo.Visible = False
                Me.lblFulfilCutOff.Top = 60
                Me.lblFulfilCutOff.Visible = True
                Me.lblCompare.Top = 60
                Me.lblCompare.Visible = True
                Me.tjcboCompare.LoadCombo(ZENVIVIACompany, , GetFennofenStatus(3, False).ToTable)
                Me.tjcboCompare.Visible = True
            End If

            intStep = 14
            ' Line analysis swaps supplier reference and currency for invoice amount, a price
            ' range and a description filter; every other mode only gives the currency combo the
            ' company number instead of loading a list here.
            If mIndex = mEnquiries.poLineAnalysis Then
                Me.lblSupplierRef.Visible = False
                Me.tjtxtSupplierRef.Visible = False
                Me.lblCurrency.Visible = False
                Me.tjcboCurrency.Visible = False
                Me.lblInvAmount.Visible = True
                Me.tjcboInvAmount.Visible = True
                Me.tjcboInvAmount.LoadCombo(ZENVIVIACompany, , GetFennofenInvAmount().ToTable)
                Me.lblPrice.Visible = True
                Me.tjnoValueFrom.Visible = True
                Me.tjnoValueTo.Visible = True
                Me.lblTo2.Visible = True
                Me.lblDescription.Visible = True
                Me.tjtxtNarrative.Visible = True
            Else
                Me.tjcboCurrency.FMACompany = ZENVIVIACompany
            End If

            'statuses
            intStep = 15
            ' Both status filters exist only for enquiry and housekeeping, with status types 1 and
            ' 2; line analysis and not-invoiced hide them and leave them unloaded.
            If mIndex = mEnquiries.poEnquiry Or mIndex = mEnquiries.poHousekeeping Then
                Me.tjcboStatus.LoadCombo(ZENVIVIACompany, , GetFennofenStatus(1, IsHousekeeping).ToTable)
                Me.tjcboMStatus.LoadCombo(ZENVIVIACompany, , GetFennofenStatus(2, IsHousekeeping).ToTable)
            Else
                Me.lblStatus.Visible = False
                Me.tjcboStatus.Visible = False
                Me.lblMStatus.Visible = False
                Me.tjcboMStatus.Visible = False
            End If

            intStep = 16
            ' Tabs are addressed by position 0 to 4, so the designer order of pages must match;
            ' each Tag keeps a copy of the translated caption.
            With Me.c1tabData
                .TabPages.Item(0).Text = LGS("fennofenPurchaseOrders", "Purchase Orders")
                .TabPages.Item(0).Tag = .TabPages.Item(0).Text

                .TabPages.Item(1).Text = LGS("fennofenSupplier", "Supplier")
                .TabPages.Item(1).Tag = .TabPages.Item(1).Text
                ' Child views are initialised in order supplier, our details, lines; the first one
                ' to fail returns False at once without a message, leaving later views
                ' uninitialised and no search run. A successful view takes this control's caption.
                If (Me.ucFennofenOrderSupplier.Initialised()) Then
                    Me.ucFennofenOrderSupplier.AccessibleDescription = Me.AccessibleDescription
                Else
                    Return False
                End If

                .TabPages.Item(2).Text = LGS("fennofenOurDetails", "Our Details")
                .TabPages.Item(2).Tag = .TabPages.Item(2).Text
                If (Me.ucFennofenOrderBuyer.Initialised()) Then
                    Me.ucFennofenOrderBuyer.AccessibleDescription = Me.AccessibleDescription
                Else
                    Return False
                End If

                .TabPages.Item(3).Text = LGS("fennofenOrderLines", "Order Lines")
                .TabPages.Item(3).Tag = .TabPages.Item(3).Text
                If (Me.ucFennofenOrderLines.Initialised()) Then
                    Me.ucFennofenOrderLines.AccessibleDescription = Me.AccessibleDescription
                Else
                    Return False
                End If

                ' The document view tab only gets its caption here; no initialisation call is made
                ' for it.
                .TabPages.Item(4).Text = LGS("litViewDocument", "View Document")
                .TabPages.Item(4).Tag = .TabPages.Item(4).Text
            End With

            intStep = 17
            ' The first search runs last, after every filter list is loaded and every child view
            ' is ready; it passes Nothing as the event arguments, so the handler cannot rely on
            ' them.
            btnNewSearch_Click(Me, Nothing)

            Return True

        Catch ex As Exception

            ' The step is attached to the exception data only once one is recorded, so a failure
            ' in SetBackColour or the database handler carries no step.
            If intStep > 0 Then ex.Data.Add("TJ_Step", intStep)
            ' The step number is also shown in the message, e.g. a failure while loading suppliers
            ' reads "Failed to initialise (8)".
            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise") & " (" & intStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
        ' Reached only after an exception has been reported; successful runs and child view
        ' failures return inside the Try.
        Return False

    End Function

End Class
