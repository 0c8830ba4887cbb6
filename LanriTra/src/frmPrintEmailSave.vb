''' <summary>
''' Lays out one compulsory document-output control (UctjpdMainOutput) and, when MultiplePrinters is
''' True, two optional internal-copy controls. Each one loads its stored settings when the form
''' loads. OK walks every uctjProduceDocument on the form, checks it and saves its settings, then
''' raises ActionComplete(True) and closes. Cancel raises ActionComplete(False). Callers read
''' GenerateDocuments and Reprint after the dialog closes.
''' </summary>
Public Class frmPrintEmailSave

#Region "Private Variables"

    Private mblnPrint As Boolean = False
    Private mblnMultiplePrinters As Boolean = True
    Private mblnShowReprint As Boolean = False
    Private mblnForceDocumentGeneration As Boolean = False
    ''' <summary>
    ''' The multi-printer size matches the designer's fixed size, so a fresh form starts in the
    ''' multi-printer layout, which agrees with mblnMultiplePrinters starting as True.
    ''' </summary>
    Private szMultiPrinterSize As New Size(520, 641)
    Private szSinglePrinterSize As New Size(520, 309)

#End Region

    ''' <summary>
    ''' Ok is True only after every output control has passed its checks and saved its settings.
    ''' Closing through the window's control box raises nothing.
    ''' </summary>
    Public Event ActionComplete(ByVal Ok As Boolean)

#Region "Public Variables"

    Friend Property ForceDocumentGeneration() As Boolean
        Get
            Return mblnForceDocumentGeneration
        End Get
        Set(ByVal Value As Boolean)
            mblnForceDocumentGeneration = Value
            ' With Cancel hidden and no control box, OK is the only way out of the dialog. OK then
            ' moves to x = 392, the spot Cancel uses, and goes back to 282 when the property is
            ' cleared.
            btnCancel.Visible = Not Value
            ControlBox = Not Value
            If Value = True Then
                btnOK.Location = New Point(392, btnOK.Location.Y)
            Else
                btnOK.Location = New Point(282, btnOK.Location.Y)
            End If
        End Set
    End Property

    Public ReadOnly Property GenerateDocuments() As Boolean
        Get
            ' btnOK_Click sets this to True only once every check has passed, so a failed check
            ' followed by Cancel leaves it False.
            Return mblnPrint
        End Get
    End Property

    Public Property Reprint() As Boolean
        Get
            Return chkReprint.Checked
        End Get
        Set(value As Boolean)
            chkReprint.Checked = value
        End Set
    End Property

    Public Property MultiplePrinters() As Boolean
        Get
            Return Me.mblnMultiplePrinters
        End Get
        Set(ByVal value As Boolean)
            ' Assigning the current value does nothing. Because the default is True, setting True
            ' on a fresh form adds no controls.
            If mblnMultiplePrinters <> value Then
                Dim UcPD1 As uctjProduceDocument
                Dim UcPD2 As uctjProduceDocument
                If value = True Then
                    'should add 2 more controls for multiple printers
                    For Each ctlControl As Control In Me.Controls
                        ' If a control named UctjProduceDocument… is still present, such as the
                        ' designer's own pair, only the flag is recorded. Exit Property then skips
                        ' adding controls and resizing.
                        If TypeOf (ctlControl) Is uctjProduceDocument Then
                            If CType(ctlControl, uctjProduceDocument).Name.StartsWith("UctjProduceDocument") = True Then
                                mblnMultiplePrinters = value
                                Exit Property
                            End If
                        End If

                    Next

                    UcPD1 = New uctjProduceDocument
                    UcPD1.Name = "UctjProduceDocument1"
                    UcPD1.TitleText = LGS("litPrintInternalCopy", "Internal Copy %1", TextSuffixes.tsColon, "1")
                    UcPD1.Compulsary = False
                    Me.Controls.Add(UcPD1)
                    ' These positions and sizes repeat the designer's, so re-added copies appear
                    ' exactly where the originals were.
                    UcPD1.Location = New Point(0, 225)
                    UcPD1.Size = New Size(503, 160)

                    UcPD2 = New uctjProduceDocument
                    UcPD2.Name = "UctjProduceDocument2"
                    UcPD2.TitleText = LGS("litPrintInternalCopy", "Internal Copy %1", TextSuffixes.tsColon, "2")
                    UcPD2.Compulsary = False
                    Me.Controls.Add(UcPD2)
                    UcPD2.Location = New Point(0, 387)
                    UcPD2.Size = New Size(503, 160)


                    Me.MaximumSize = szMultiPrinterSize
                    Me.MinimumSize = szMultiPrinterSize
                    Me.Size = szMultiPrinterSize
                    mblnMultiplePrinters = value
                Else
                    ' The loop runs backwards so that each Remove does not shift controls that
                    ' have not been visited yet. UctjpdMainOutput never matches the name prefix,
                    ' so it always stays.
                    For X As Integer = Me.Controls.Count - 1 To 0 Step -1
                        If TypeOf (Me.Controls.Item(X)) Is uctjProduceDocument Then
                            If CType(Me.Controls.Item(X), uctjProduceDocument).Name.StartsWith("UctjProduceDocument") = True Then
                                Me.Controls.Remove(Me.Controls.Item(X))
                            End If
                        End If
                    Next
                    Me.MaximumSize = szSinglePrinterSize
                    Me.MinimumSize = szSinglePrinterSize
                    Me.Size = szSinglePrinterSize
                    mblnMultiplePrinters = value
                End If
            End If
        End Set
    End Property

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Controls are checked and saved in collection order. A failed check returns at once, so
        ' controls visited before it have already saved their settings.
        For Each ctlControl As Control In Me.Controls
            If TypeOf (ctlControl) Is uctjProduceDocument Then
                With CType(ctlControl, uctjProduceDocument)

                    If .PDF = True And .PDFPathExists = False Then
                        'folder doesnt' exist.
                        MsgBoxTJ(LGS("msgFieldInvalid", "%1 is invalid.", TextSuffixes.tsNone, .lblFolder.Text), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' The user is taken straight to the folder picker for the offending
                        ' control. They must press OK again afterwards.
                        .btnFolder.Focus()
                        .OpenPDFPathDialog()
                        Return
                    End If
                    ' Only the compulsory main control is refused the named PDF printer, and only
                    ' while its save-as-PDF option is disabled.
                    If .Print = True And .Compulsary = True Then
                        If .rbtSaveAsPDF.Enabled = False Then
                            If .txtPrinter.Text.Equals("ElteFen PDF Output") Then
                                'Compulsary
                                MsgBoxTJ(LGS("msgInvTJPDFPrinterNotValidForMainInvoiceCopy", "The ""ElteFen PDF Output"" printer is not valid for the main document of an Invoice/Credit Note."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                .btnSelectPrinter.Focus()
                                .OpenPrinterDialog()
                                Return
                            End If
                        End If
                    End If
                    'save settings

                    .SaveSettings()
                End With
            End If

        Next
        mblnPrint = True
        RaiseEvent ActionComplete(True)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent ActionComplete(False)
        Me.Close()
    End Sub

    Private Sub frmPrintEmailSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBackColour(Me, FMABackColour())

        Me.Text = GetFormCaption(LGS("litFMASalesInvoicing_Name", "FMA Sales Invoicing"), LGS("litCreateDocuments", "Create Documents"))

        Me.UctjpdMainOutput.TitleText = LGS("litPrintMasterCopy", "GenerateDocument as", TextSuffixes.tsColon)
        Me.UctjProduceDocument1.TitleText = LGS("litPrintInternalCopy", "Internal Copy %1", TextSuffixes.tsColon, "1")
        Me.UctjProduceDocument2.TitleText = LGS("litPrintInternalCopy", "Internal Copy %1", TextSuffixes.tsColon, "2")


        ' Only controls on the form at load time load their settings. After MultiplePrinters is
        ' set to False, that is just the main output.
        For Each ctlControl As Control In Me.Controls
            If TypeOf (ctlControl) Is uctjProduceDocument Then
                CType(ctlControl, uctjProduceDocument).LoadSettings()
            End If
        Next
    End Sub

    Private Sub chkReprint_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkReprint.CheckedChanged
        ' Writing Reprint assigns the same value back to Checked. A CheckBox raises CheckedChanged
        ' only when the value actually changes, so this does not loop.
        Me.Reprint = Me.chkReprint.Checked
    End Sub

    Public Sub SetupForNewInvoice(ByVal NewInvoice As Boolean)
        ' Only the main output is told whether the document is a new invoice; the internal copies
        ' are left as they are.
        Me.UctjpdMainOutput.SetupForNewInvoice(NewInvoice)
    End Sub

End Class
