Partial Public Class ucFMAFAMaster
    Inherits System.Windows.Forms.UserControl

    Private mblnActivated As Boolean = False
    Private mblnIsEnquiry As Boolean = False
    Private mblnEditMode As Boolean = False
    Private mblnUpdated As Boolean = False
    Private mstrAsset As String = ""

    ''' <summary>
    ''' Returns the control's AccessibleName, which Initialised passes to MsgBoxTJ as the caption of
    ''' its error message.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Return Me.AccessibleName
        End Get
    End Property

    ''' <summary>
    ''' Reads Number from whatever object the host stored in Tag, using late binding, so Tag must be
    ''' set before Initialised runs or this throws.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            Return Tag.Number
        End Get
    End Property

    ''' <summary>
    ''' DecimalPlaces comes from the same late-bound Tag object and sets the precision of the four
    ''' amount fields and of mClass.
    ''' </summary>
    Friend ReadOnly Property DecimalPlaces As Integer
        Get
            Return Tag.DecimalPlaces
        End Get
    End Property

    ''' <summary>
    ''' Returns mClass.LedgerNo only when IsNumericTJ accepts it, and 0 otherwise, so callers always
    ''' get an integer. mClass is created in Initialised, so this must not be read before that.
    ''' </summary>
    Friend ReadOnly Property LastLedgerNo() As Integer
        Get
            If IsNumericTJ(mClass.LedgerNo) Then
                LastLedgerNo = mClass.LedgerNo
            Else
                LastLedgerNo = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Passes through mClass.AssetNo unchanged, with no numeric check, unlike LastLedgerNo.
    ''' </summary>
    Friend ReadOnly Property LastAssetNo() As String
        Get
            LastAssetNo = mClass.AssetNo
        End Get
    End Property

    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            IsEnquiry = mblnIsEnquiry
        End Get
    End Property

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Creates the ucFAFlexible control only on the first call and places it on pnlData_3, so
    ''' repeated calls leave the existing instance alone. It starts disabled and out of the tab
    ''' order, so the user cannot reach it until other code calls EnableControls on it.
    ''' </summary>
    Friend Sub InitFlexibleData()

        If FAFlexible Is Nothing Then
            FAFlexible = New ucFAFlexible
            pnlData_3.Controls.Add(FAFlexible)

            FAFlexible.Font = New Font("Segoe UI", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            FAFlexible.Location = New Point(10, 15)
            FAFlexible.Margin = New Padding(3, 4, 3, 4)
            FAFlexible.Name = "FAFlexible"
            FAFlexible.Size = New Size(1040, 300)
            FAFlexible.TabIndex = 40
            FAFlexible.EnableControls(False)
            FAFlexible.TabStop = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps pnlBottom pinned to the bottom and stretches pnlData over the rest, leaving a 5-pixel
    ''' gap. Buttons are laid out from the right with 10-pixel gaps. For example, with a panel 800
    ''' wide and buttons 90 wide, Delete sits at 700, Edit at 600 and Add at 500. Cancel then takes
    ''' Edit's position (600) and Save takes Add's (500).
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Any failing statement is skipped and the remaining layout steps still run.
        On Error Resume Next
        pnlBottom.SetBounds(0, Me.DisplayRectangle.Height - pnlBottom.Height, Me.DisplayRectangle.Width, pnlBottom.Height)
        pnlData.SetBounds(0, 0, Me.DisplayRectangle.Width, pnlBottom.Top - 5)
        c1tabData.Width = Me.DisplayRectangle.Width
        With pnlBottom
            btnDelete.Left = .Width - btnDelete.Width - 10
            btnEdit.Left = btnDelete.Left - btnEdit.Width - 10
            btnAdd.Left = btnEdit.Left - btnAdd.Width - 10
            btnCancel.Left = btnEdit.Left
            btnSave.Left = btnCancel.Left - btnSave.Width - 10
        End With
    End Sub

    ''' <summary>
    ''' Sets up the screen in a fixed order: enquiry flag, colours, mClass, number formats, company
    ''' codes, combo data, translated captions, enabled state and finally the most recently used
    ''' ledger. HeaderText is ByRef, so the caller receives the translated title, with the ledger
    ''' appended when one is restored. Returns True on success. On any exception it shows a message
    ''' and returns the Boolean default, False.
    ''' </summary>
    Friend Function Initialised(ByVal IsEnquiry As Boolean, Optional ByRef HeaderText As String = "", Optional ByVal MenuNo As String = "000") As Boolean
        Try
            mblnIsEnquiry = IsEnquiry
            Dim strLedger As String

            SetBackColour(Me)

            ' mClass must exist before the Last* properties are read and is given this control,
            ' the company and the precision.
            mClass = New clsFMAFAMaster
            mClass.Initialise(Me, FMACompany, DecimalPlaces, MenuNo)

            tjnumAssessment.DecimalPlaces = DecimalPlaces
            tjnumDisposal.DecimalPlaces = DecimalPlaces
            tjnumInsurance.DecimalPlaces = DecimalPlaces
            tjnumReplacement.DecimalPlaces = DecimalPlaces

            tjtxtAccount.FMACompany = FMACompany
            tjtxtAsset.FMACompany = FMACompany
            tjtxtAssetNo.FMACompany = FMACompany
            tjtxtCostCentre.FMACompany = FMACompany
            tjtxtRelatedAsset(1).FMACompany = FMACompany
            tjtxtRelatedAsset(2).FMACompany = FMACompany

            tjcboLedger.LoadCombo(FMACompany, "", Nothing)
            tjcboAssetType.LoadCombo(FMACompany, "", Nothing)
            tjcboStatus.LoadCombo(FMACompany, "", Nothing)
            tjcboLocation.LoadCombo(FMACompany, "", Nothing)
            tjcboVoucher.LoadCombo(FMACompany, "", Nothing)

            ' Only index 1 of each combo family loads its own data. Later indexes receive a copy
            ' of index 1's table. Related ledgers stop at index 2, notes run through 6, and
            ' depreciation methods load only index 1 here.
            For intIndex As Integer = 1 To 6
                If intIndex = 1 Then
                    tjcboRelatedLedger(intIndex).LoadCombo(FMACompany, "", Nothing)
                    tjcboDepMethod(intIndex).LoadCombo(FMACompany, "", Nothing)
                    Me.ucFANotes.tjcboNotes(intIndex).LoadCombo(FMACompany, "", Nothing)
                Else
                    If intIndex < 3 Then
                        tjcboRelatedLedger(intIndex).LoadCombo(FMACompany, "", tjcboRelatedLedger(1).CopyDataTable)
                    End If
                    Me.ucFANotes.tjcboNotes(intIndex).LoadCombo(FMACompany, "", Me.ucFANotes.tjcboNotes(1).CopyDataTable)
                End If
            Next

            Me.AccessibleDescription = LGS("LitAssetMasterData", "Asset Master Data")
            HeaderText = Me.AccessibleDescription

            ' In enquiry mode the whole button strip is hidden, so no add, amend, delete, save or
            ' cancel is offered.
            If IsEnquiry Then
                pnlBottom.Visible = False
            End If

            c1tabData.SelectedIndex = 0
            c1TabDataPage(1).Text = LGS("LitTabPrimaryData", "Primary Data")
            c1TabDataPage(2).Text = LGS("LitTabAdditionalData", "Additional Data")
            c1TabDataPage(3).Text = LGS("LitTabAssetLedgerExtraData", "Asset Ledger Extra Data")
            ' The third tab keeps its caption but stays hidden until other code shows it.
            c1TabDataPage(3).TabVisible = False

            btnAdd.Text = LGS("cmdNewAsset", "New Asset")
            btnEdit.Text = LGS("cmdAmend", "Amend")
            btnDelete.Text = LGS("cmdDelete", "Delete")
            btnSave.Text = LGS("cmdSave", "Save")
            btnCancel.Text = LGS("cmdCancel", "Cancel")

            For intPanel As Integer = 0 To 3
                InitialisePanel(mpnlData(intPanel))
            Next

            ' Everything starts disabled except the ledger combo and the asset number box, so the
            ' user must pick a ledger or asset before any other field can be edited.
            EnableControls(False)
            EnableControl(tjcboLedger, True)
            EnableControl(tjtxtAsset, False)
            EnableControl(tjtxtAssetNo, True)

            strLedger = ""
            ' The most recently used asset ledger is read only when it is not Nothing. An empty
            ' string leaves the header and combo unchanged.
            If gApp.MostRecentlyUsed(MostRecentlyUsedTypes.mruAssetLedger) IsNot Nothing Then
                strLedger = gApp.MostRecentlyUsed(MostRecentlyUsedTypes.mruAssetLedger).ToString
            End If
            If strLedger.Length > 0 Then
                HeaderText = HeaderText & " " & strLedger
                tjcboLedger.SelectedValue = strLedger
                ' Lets queued window messages from the new selection be processed before focus
                ' moves to the ledger combo.
                Application.DoEvents()
            End If

            tjcboLedger.SetFocus()
            Initialised = True

        Catch ex As Exception
            MsgBoxTJ("An error occurred while loading tab.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)
        End Try
    End Function

End Class
