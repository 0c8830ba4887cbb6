''' <summary>
''' CLASS: ucWSODataSets
''' 
''' WSO SaveView Module 
''' 
''' The user control managing the FlexGrid display of data sets and foci relevant to a WSO workbook.
''' 
''' IMPORTS: SourceSafe name: frmWSODataSetsControl.frm 
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    ' Local Constants
    '================
    Public Const FMA_101 As Integer = 101
    Public Const FMA_102 As Integer = 102
    Public Const FMA_103 As Integer = 103
    Public Const FMA_104 As Integer = 104
    Public Const FMA_105 As Integer = 105
    Public Const FMA_106 As Integer = 106
    Public Const FMA_107 As Integer = 107
    ''' <summary>
    ''' Used as both the width and the height of the two grid panels in InitializeComponent, so
    ''' changing it resizes pnlDataSets and pnlDataItems together.
    ''' </summary>
    Public Const FMA_150 As Integer = 150
    Public Const FMA_200 As Integer = 200
    Public Const FMA_201 As Integer = 201
    Public Const FMA_300 As Integer = 300
    ''' <summary>
    ''' Used as the control's designed height, giving a 417 by 301 surface that holds the split
    ''' container.
    ''' </summary>
    Public Const FMA_301 As Integer = 301
    Public Const FMA_303 As Integer = 303
    Public Const FMA_304 As Integer = 304
    Public Const FMA_350 As Integer = 350
    Public Const FMA_351 As Integer = 351
    Public Const FMA_353 As Integer = 353
    Public Const FMA_354 As Integer = 354
    Public Const FMA_355 As Integer = 355
    Public Const FMA_450 As Integer = 450
    Public Const FMA_452 As Integer = 452
    Public Const FMA_453 As Integer = 453
    Public Const FMA_454 As Integer = 454
    Public Const FMA_456 As Integer = 456
    Public Const FMA_457 As Integer = 457
    Public Const FMA_459 As Integer = 459
    Public Const FMA_500 As Integer = 500
    Public Const FMA_503 As Integer = 503
    Public Const FMA_504 As Integer = 504
    Public Const FMA_501 As Integer = 501
    Public Const FMA_502 As Integer = 502
    Public Const FMA_1001 As Integer = 1001
    Public Const FMA_1004 As Integer = 1004
    Public Const FMA_1225 As Integer = 1225
    Public Const FMA_1089 As Integer = 1089
    Public Const FMA_1096 As Integer = 1096
    Public Const FMA_1087 As Integer = 1087
    Public Const FMA_1099 As Integer = 1099

    ' Constants determining the returned screen information
    '------------------------------------------------------
    Public Const FMA_EURO As String = "EUROBS"
    Public Const FMA_VIEW As String = "FMAVIEW"
    Public Const FMA_AD2 As String = "ASSET_DATA_2"
    ' Finance Master Data constants
    Public Const FMA_COMD As String = "WSO_COMPANY_MASTER_DATA"
    Public Const FMA_NAM As String = "WSO_NOMINAL_ACCOUNT_MASTER"
    Public Const FMA_CCM As String = "WSO_COST_CENTRE_MASTER"
    Public Const FMA_PJM As String = "WSO_PROJECT_MASTER"
    Public Const FMA_ACM As String = "WSO_A_CODE_MASTER"
    ' Finance Period Balances constants
    Public Const FMA_NABL As String = "WSO_NOMINAL_ACCOUNT_BALANCES"
    Public Const FMA_CCBL As String = "WSO_COST_CENTRE_BALANCES"
    Public Const FMA_PJBL As String = "WSO_PROJECT_BALANCES"
    Public Const FMA_CCPBL As String = "WSO_COST_CENTRE_PROJ_BALANCES"
    Public Const FMA_ACBL As String = "WSO_A_CODE_BALANCES"
    ' Sales Ledger constants
    Public Const FMA_DMD As String = "WSO_DEBTOR_MASTER_DATA2"
    Public Const FMA_DBA As String = "WSO_DEBTOR_BALANCES2"
    Public Const FMA_DOI As String = "WSO_DEBTOR_OPEN_ITEM"
    Public Const FMA_DMI As String = "WSO_DEBTOR_MATCHED_ITEMS"
    ' Purchase Ledger constants
    Public Const FMA_CMD As String = "WSO_CREDITOR_MASTER_DATA2"
    Public Const FMA_CBA As String = "WSO_CREDITOR_BALANCES2"
    Public Const FMA_COI As String = "WSO_CREDITOR_OPEN_ITEM"
    Public Const FMA_CMI As String = "WSO_CREDITOR_MATCHED_ITEMS"
    Public Const FMA_CUI As String = "WSO_CREDITOR_UNAPPROVED_ITEM"
    ' Fixed Asset Register constants
    Public Const FMA_FAM As String = "WSO_FIXED_ASSETS_MASTER_DATA"
    Public Const FMA_FAB As String = "WSO_FIXED_ASSETS_BALANCES"
    Public Const FMA_FAH As String = "WSO_FIXED_ASSETS_HISTORY"

    'Constant for a default currency format
    '=======================================
    Public Const DefaultCurrencyFormat As String = "###,##0.00;(###,##0.00)"

    ' Local Variables
    '================
    Private mstrRestrictions As String = ""
    Private mdvAssetFlexData As DataView 'Used by Asset Acquisitions Datasheet 
    'Variables for storing the FMA currency decimal places
    Private miFMAHomeCurrencyDecPlaces As Integer
    Private mstrFMACompanyForDecPlaces As String

    'Variable to control which Form this user control is on
    Private mParent As ucFMAWSO

    ''' <summary>
    ''' InitializeComponent must run before anything touches the grids, panels or menu items,
    ''' because it creates every child control and the designer fields stay Nothing until it does.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base class always disposes the control and its window handle,
        ' even if disposing the component container throws.
        Try
            ' The container and the menu it owns are disposed only on an explicit Dispose call,
            ' where disposing is True, and not on the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucWSODataSets))
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpenProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenWorksheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepSaveProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProfileAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.pnlDataSets = New System.Windows.Forms.Panel()
        Me.tjlnGridLineRight = New TJUI1.ucTJContlsLine()
        Me.fgDataSets = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlDataItems = New System.Windows.Forms.Panel()
        Me.tjlnGridLineLeft = New TJUI1.ucTJContlsLine()
        Me.fgDataItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PopupMenu.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.pnlDataSets.SuspendLayout()
        CType(Me.fgDataSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDataItems.SuspendLayout()
        CType(Me.fgDataItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenProfile, Me.mnuOpenWorksheet, Me.sepSaveProfile, Me.mnuSaveProfile, Me.mnuSaveProfileAs})
        Me.PopupMenu.Name = "ContextMenuStrip"
        Me.PopupMenu.Size = New System.Drawing.Size(162, 98)
        '
        'mnuOpenProfile
        '
        Me.mnuOpenProfile.Name = "mnuOpenProfile"
        Me.mnuOpenProfile.Size = New System.Drawing.Size(161, 22)
        Me.mnuOpenProfile.Text = "Open Profile"
        '
        'mnuOpenWorksheet
        '
        Me.mnuOpenWorksheet.Name = "mnuOpenWorksheet"
        Me.mnuOpenWorksheet.Size = New System.Drawing.Size(161, 22)
        Me.mnuOpenWorksheet.Text = "Open Workbook"
        Me.mnuOpenWorksheet.Visible = False
        '
        'sepSaveProfile
        '
        Me.sepSaveProfile.Name = "sepSaveProfile"
        Me.sepSaveProfile.Size = New System.Drawing.Size(158, 6)
        '
        'mnuSaveProfile
        '
        Me.mnuSaveProfile.Enabled = False
        Me.mnuSaveProfile.Name = "mnuSaveProfile"
        Me.mnuSaveProfile.Size = New System.Drawing.Size(161, 22)
        Me.mnuSaveProfile.Text = "Save Profile"
        '
        'mnuSaveProfileAs
        '
        Me.mnuSaveProfileAs.Enabled = False
        Me.mnuSaveProfileAs.Name = "mnuSaveProfileAs"
        Me.mnuSaveProfileAs.Size = New System.Drawing.Size(161, 22)
        Me.mnuSaveProfileAs.Text = "Save Profile As"
        '
        'SplitContainer
        '
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.pnlDataSets)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.pnlDataItems)
        Me.SplitContainer.Size = New System.Drawing.Size(365, 290)
        Me.SplitContainer.SplitterDistance = 173
        Me.SplitContainer.TabIndex = 4
        Me.SplitContainer.TabStop = False
        '
        'pnlDataSets
        '
        Me.pnlDataSets.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDataSets.Controls.Add(Me.tjlnGridLineRight)
        Me.pnlDataSets.Controls.Add(Me.fgDataSets)
        Me.pnlDataSets.Location = New System.Drawing.Point(11, 70)
        Me.pnlDataSets.Name = "pnlDataSets"
        Me.pnlDataSets.Size = New System.Drawing.Size(FMA_150, FMA_150)
        Me.pnlDataSets.TabIndex = 3
        '
        'tjlnGridLineRight
        '
        Me.tjlnGridLineRight.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineRight.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineRight.FlatLineSize = 1
        Me.tjlnGridLineRight.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineRight.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_Flat
        Me.tjlnGridLineRight.Location = New System.Drawing.Point(120, 0)
        Me.tjlnGridLineRight.Name = "tjlnGridLineRight"
        Me.tjlnGridLineRight.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineRight.TabIndex = 35
        Me.tjlnGridLineRight.TabStop = False
        '
        'fgDataSets
        '
        Me.fgDataSets.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgDataSets.AllowEditing = False
        Me.fgDataSets.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgDataSets.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgDataSets.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgDataSets.ColumnInfo = "1,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Margi" & _
    "ns:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgDataSets.ContextMenuStrip = Me.PopupMenu
        Me.fgDataSets.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgDataSets.ExtendLastCol = True
        Me.fgDataSets.Location = New System.Drawing.Point(0, 1)
        Me.fgDataSets.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.fgDataSets.Name = "fgDataSets"
        Me.fgDataSets.NewRowWatermark = ""
        Me.fgDataSets.Rows.Count = 1
        Me.fgDataSets.Rows.DefaultSize = 24
        Me.fgDataSets.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDataSets.Size = New System.Drawing.Size(100, 100)
        Me.fgDataSets.StyleInfo = resources.GetString("fgDataSets.StyleInfo")
        Me.fgDataSets.TabIndex = 1
        Me.fgDataSets.Tree.Column = 0
        '
        'pnlDataItems
        '
        Me.pnlDataItems.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDataItems.Controls.Add(Me.tjlnGridLineLeft)
        Me.pnlDataItems.Controls.Add(Me.fgDataItems)
        Me.pnlDataItems.Location = New System.Drawing.Point(19, 70)
        Me.pnlDataItems.Name = "pnlDataItems"
        Me.pnlDataItems.Size = New System.Drawing.Size(FMA_150, FMA_150)
        Me.pnlDataItems.TabIndex = 4
        '
        'tjlnGridLineLeft
        '
        Me.tjlnGridLineLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.tjlnGridLineLeft.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.tjlnGridLineLeft.FlatLineSize = 1
        Me.tjlnGridLineLeft.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjlnGridLineLeft.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.TJ_Flat
        Me.tjlnGridLineLeft.Location = New System.Drawing.Point(118, 3)
        Me.tjlnGridLineLeft.Name = "tjlnGridLineLeft"
        Me.tjlnGridLineLeft.Size = New System.Drawing.Size(1, 100)
        Me.tjlnGridLineLeft.TabIndex = 36
        Me.tjlnGridLineLeft.TabStop = False
        '
        'fgDataItems
        '
        Me.fgDataItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgDataItems.AllowEditing = False
        Me.fgDataItems.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgDataItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgDataItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgDataItems.ColumnInfo = "1,0,0,0,0,120,Columns:0{Width:25;StyleFixed:""Font:Segoe UI Semibold, 9.75pt;Margi" & _
    "ns:1, 0, 0, 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgDataItems.ContextMenuStrip = Me.PopupMenu
        Me.fgDataItems.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgDataItems.ExtendLastCol = True
        Me.fgDataItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgDataItems.Location = New System.Drawing.Point(1, 1)
        Me.fgDataItems.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.fgDataItems.Name = "fgDataItems"
        Me.fgDataItems.NewRowWatermark = ""
        Me.fgDataItems.Rows.Count = 1
        Me.fgDataItems.Rows.DefaultSize = 24
        Me.fgDataItems.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDataItems.Size = New System.Drawing.Size(100, 100)
        Me.fgDataItems.StyleInfo = resources.GetString("fgDataItems.StyleInfo")
        Me.fgDataItems.TabIndex = 2
        Me.fgDataItems.Tree.Column = 0
        '
        'ucWSODataSets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucWSODataSets"
        Me.Size = New System.Drawing.Size(417, FMA_301)
        Me.PopupMenu.ResumeLayout(False)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.pnlDataSets.ResumeLayout(False)
        CType(Me.fgDataSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDataItems.ResumeLayout(False)
        CType(Me.fgDataItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' WithEvents lets handlers bind to these controls with Handles clauses. Both grids show
    ''' PopupMenu as their context menu. Save Profile and Save Profile As start disabled, and Open
    ''' Workbook starts hidden, so something must enable or show them before they can be used.
    ''' </summary>
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpenProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenWorksheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sepSaveProfile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveProfileAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlDataSets As System.Windows.Forms.Panel
    ''' <summary>
    ''' Both grids are read-only tree grids with column 0 as the tree column. They select whole
    ''' rows, merge nodes and use owner drawing, so any custom cell painting comes through the
    ''' grid's OwnerDrawCell event.
    ''' </summary>
    Friend WithEvents fgDataSets As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDataItems As System.Windows.Forms.Panel
    ''' <summary>
    ''' HighLight is set to Never on this grid only, so a selected item row is not shaded the way a
    ''' selected data set row is.
    ''' </summary>
    Friend WithEvents fgDataItems As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' These are one-pixel-wide flat vertical lines in RGB 153,180,209. The right line sits at x
    ''' 120 in the data sets panel, and the left line sits at x 118 in the data items panel.
    ''' </summary>
    Friend WithEvents tjlnGridLineRight As TJUI1.ucTJContlsLine
    Friend WithEvents tjlnGridLineLeft As TJUI1.ucTJContlsLine

    ''' <summary>
    ''' Returns a three-character company code. When the control is on a form, the code is the first
    ''' three characters of that form's AccessibleDescription. Otherwise FMAClient_Interface is
    ''' asked for the company tied to the FMAWSO function.
    ''' </summary>
    Friend ReadOnly Property FMACompany As String
        Get
            Dim strFMACompany As String
            ' ParentForm is Nothing until the control is placed on a form, so the fallback covers
            ' a control that is not yet hosted.
            If Me.ParentForm Is Nothing Then
                strFMACompany = FMAClient_Interface.GetFMACompanyForFMAFunction("FMAWSO")
            Else
                ' The host form's AccessibleDescription must hold at least three characters, for
                ' example "ABC-Main" yields "ABC". A shorter value makes Substring throw
                ' ArgumentOutOfRangeException, and Nothing makes the call throw
                ' NullReferenceException.
                strFMACompany = Me.ParentForm.AccessibleDescription.Substring(0, 3)
            End If
            Return strFMACompany
        End Get
    End Property

End Class
