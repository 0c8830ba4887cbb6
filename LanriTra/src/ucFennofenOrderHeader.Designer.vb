<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFennofenOrderHeader
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.tjlblLongTermContractDates = New LanriTra.ucTJLabel()
        Me.lblLongTermContract = New System.Windows.Forms.Label()
        Me.tjlblInvoice = New LanriTra.ucTJLabel()
        Me.tjlblStatus = New LanriTra.ucTJLabel()
        Me.tjlblAuthoriser = New LanriTra.ucTJLabel()
        Me.tjlblBuyer = New LanriTra.ucTJLabel()
        Me.tjlblSupplier = New LanriTra.ucTJLabel()
        Me.tjlblLocation = New LanriTra.ucTJLabel()
        Me.lblInvoice = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblAuthoriser = New System.Windows.Forms.Label()
        Me.lblBuyer = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.tjlblPODate = New LanriTra.ucTJLabel()
        Me.lblPODate = New System.Windows.Forms.Label()
        Me.tjlblPONo = New LanriTra.ucTJLabel()
        Me.lblPONo = New System.Windows.Forms.Label()
        Me.linTop = New TJUI1.ucTJContlsLine()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.tjlblLongTermContractDates)
        Me.pnlTop.Controls.Add(Me.lblLongTermContract)
        Me.pnlTop.Controls.Add(Me.tjlblInvoice)
        Me.pnlTop.Controls.Add(Me.tjlblStatus)
        Me.pnlTop.Controls.Add(Me.tjlblAuthoriser)
        Me.pnlTop.Controls.Add(Me.tjlblBuyer)
        Me.pnlTop.Controls.Add(Me.tjlblSupplier)
        Me.pnlTop.Controls.Add(Me.tjlblLocation)
        Me.pnlTop.Controls.Add(Me.lblInvoice)
        Me.pnlTop.Controls.Add(Me.lblStatus)
        Me.pnlTop.Controls.Add(Me.lblAuthoriser)
        Me.pnlTop.Controls.Add(Me.lblBuyer)
        Me.pnlTop.Controls.Add(Me.lblSupplier)
        Me.pnlTop.Controls.Add(Me.lblLocation)
        Me.pnlTop.Controls.Add(Me.tjlblPODate)
        Me.pnlTop.Controls.Add(Me.lblPODate)
        Me.pnlTop.Controls.Add(Me.tjlblPONo)
        Me.pnlTop.Controls.Add(Me.lblPONo)
        Me.pnlTop.Controls.Add(Me.linTop)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1219, 85)
        Me.pnlTop.TabIndex = 6
        '
        'tjlblLongTermContractDates
        '
        Me.tjlblLongTermContractDates.FontSize = 9.75!
        Me.tjlblLongTermContractDates.Literal = "..."
        Me.tjlblLongTermContractDates.Location = New System.Drawing.Point(142, 56)
        Me.tjlblLongTermContractDates.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblLongTermContractDates.Name = "tjlblLongTermContractDates"
        Me.tjlblLongTermContractDates.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblLongTermContractDates.Size = New System.Drawing.Size(164, 18)
        Me.tjlblLongTermContractDates.TabIndex = 1065
        Me.tjlblLongTermContractDates.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblLongTermContract
        '
        Me.lblLongTermContract.AccessibleDescription = "fennofenLongTermContract"
        Me.lblLongTermContract.AutoSize = True
        Me.lblLongTermContract.Location = New System.Drawing.Point(10, 56)
        Me.lblLongTermContract.Name = "lblLongTermContract"
        Me.lblLongTermContract.Size = New System.Drawing.Size(125, 17)
        Me.lblLongTermContract.TabIndex = 1064
        Me.lblLongTermContract.Text = "Long-term Contract:"
        '
        'tjlblInvoice
        '
        Me.tjlblInvoice.FontSize = 9.75!
        Me.tjlblInvoice.Literal = "..."
        Me.tjlblInvoice.Location = New System.Drawing.Point(870, 30)
        Me.tjlblInvoice.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblInvoice.Name = "tjlblInvoice"
        Me.tjlblInvoice.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblInvoice.Size = New System.Drawing.Size(200, 18)
        Me.tjlblInvoice.TabIndex = 1063
        Me.tjlblInvoice.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblStatus
        '
        Me.tjlblStatus.FontSize = 9.75!
        Me.tjlblStatus.Literal = "..."
        Me.tjlblStatus.Location = New System.Drawing.Point(870, 10)
        Me.tjlblStatus.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblStatus.Name = "tjlblStatus"
        Me.tjlblStatus.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblStatus.Size = New System.Drawing.Size(200, 18)
        Me.tjlblStatus.TabIndex = 1062
        Me.tjlblStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblAuthoriser
        '
        Me.tjlblAuthoriser.FontSize = 9.75!
        Me.tjlblAuthoriser.Literal = "..."
        Me.tjlblAuthoriser.Location = New System.Drawing.Point(570, 30)
        Me.tjlblAuthoriser.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblAuthoriser.Name = "tjlblAuthoriser"
        Me.tjlblAuthoriser.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblAuthoriser.Size = New System.Drawing.Size(200, 18)
        Me.tjlblAuthoriser.TabIndex = 1061
        Me.tjlblAuthoriser.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblBuyer
        '
        Me.tjlblBuyer.FontSize = 9.75!
        Me.tjlblBuyer.Literal = "..."
        Me.tjlblBuyer.Location = New System.Drawing.Point(570, 10)
        Me.tjlblBuyer.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblBuyer.Name = "tjlblBuyer"
        Me.tjlblBuyer.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblBuyer.Size = New System.Drawing.Size(200, 18)
        Me.tjlblBuyer.TabIndex = 1060
        Me.tjlblBuyer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblSupplier
        '
        Me.tjlblSupplier.FontSize = 9.75!
        Me.tjlblSupplier.Literal = "..."
        Me.tjlblSupplier.Location = New System.Drawing.Point(260, 30)
        Me.tjlblSupplier.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblSupplier.Name = "tjlblSupplier"
        Me.tjlblSupplier.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblSupplier.Size = New System.Drawing.Size(200, 18)
        Me.tjlblSupplier.TabIndex = 1059
        Me.tjlblSupplier.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'tjlblLocation
        '
        Me.tjlblLocation.FontSize = 9.75!
        Me.tjlblLocation.Literal = "..."
        Me.tjlblLocation.Location = New System.Drawing.Point(260, 10)
        Me.tjlblLocation.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblLocation.Name = "tjlblLocation"
        Me.tjlblLocation.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblLocation.Size = New System.Drawing.Size(200, 18)
        Me.tjlblLocation.TabIndex = 1058
        Me.tjlblLocation.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblInvoice
        '
        Me.lblInvoice.AccessibleDescription = "fennofenInvoice"
        Me.lblInvoice.AutoSize = True
        Me.lblInvoice.Location = New System.Drawing.Point(800, 30)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.Size = New System.Drawing.Size(51, 17)
        Me.lblInvoice.TabIndex = 1057
        Me.lblInvoice.Text = "Invoice:"
        '
        'lblStatus
        '
        Me.lblStatus.AccessibleDescription = "fennofenStatus"
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(800, 10)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(46, 17)
        Me.lblStatus.TabIndex = 1056
        Me.lblStatus.Text = "Status:"
        '
        'lblAuthoriser
        '
        Me.lblAuthoriser.AccessibleDescription = "fennofenAuthoriser"
        Me.lblAuthoriser.AutoSize = True
        Me.lblAuthoriser.Location = New System.Drawing.Point(480, 30)
        Me.lblAuthoriser.Name = "lblAuthoriser"
        Me.lblAuthoriser.Size = New System.Drawing.Size(71, 17)
        Me.lblAuthoriser.TabIndex = 1055
        Me.lblAuthoriser.Text = "Authoriser:"
        '
        'lblBuyer
        '
        Me.lblBuyer.AccessibleDescription = "fennofenBuyer"
        Me.lblBuyer.AutoSize = True
        Me.lblBuyer.Location = New System.Drawing.Point(480, 10)
        Me.lblBuyer.Name = "lblBuyer"
        Me.lblBuyer.Size = New System.Drawing.Size(43, 17)
        Me.lblBuyer.TabIndex = 1054
        Me.lblBuyer.Text = "Buyer:"
        '
        'lblSupplier
        '
        Me.lblSupplier.AccessibleDescription = "fennofenSupplier"
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Location = New System.Drawing.Point(170, 30)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(59, 17)
        Me.lblSupplier.TabIndex = 1053
        Me.lblSupplier.Text = "Supplier:"
        '
        'lblLocation
        '
        Me.lblLocation.AccessibleDescription = "fennofenLocation"
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(170, 10)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(60, 17)
        Me.lblLocation.TabIndex = 1052
        Me.lblLocation.Text = "Location:"
        '
        'tjlblPODate
        '
        Me.tjlblPODate.FontSize = 9.75!
        Me.tjlblPODate.Literal = "..."
        Me.tjlblPODate.Location = New System.Drawing.Point(88, 30)
        Me.tjlblPODate.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.tjlblPODate.Name = "tjlblPODate"
        Me.tjlblPODate.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblPODate.Size = New System.Drawing.Size(70, 18)
        Me.tjlblPODate.TabIndex = 1051
        Me.tjlblPODate.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblPODate
        '
        Me.lblPODate.AccessibleDescription = "fennofenDate"
        Me.lblPODate.AutoSize = True
        Me.lblPODate.Location = New System.Drawing.Point(10, 30)
        Me.lblPODate.Name = "lblPODate"
        Me.lblPODate.Size = New System.Drawing.Size(59, 17)
        Me.lblPODate.TabIndex = 1050
        Me.lblPODate.Text = "PO Date:"
        '
        'tjlblPONo
        '
        Me.tjlblPONo.FontSize = 9.75!
        Me.tjlblPONo.Literal = "..."
        Me.tjlblPONo.Location = New System.Drawing.Point(88, 10)
        Me.tjlblPONo.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tjlblPONo.Name = "tjlblPONo"
        Me.tjlblPONo.ParentBackColor = System.Drawing.SystemColors.Control
        Me.tjlblPONo.Size = New System.Drawing.Size(70, 18)
        Me.tjlblPONo.TabIndex = 1049
        Me.tjlblPONo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblPONo
        '
        Me.lblPONo.AccessibleDescription = "fennofenPONo"
        Me.lblPONo.AutoSize = True
        Me.lblPONo.Location = New System.Drawing.Point(10, 10)
        Me.lblPONo.Name = "lblPONo"
        Me.lblPONo.Size = New System.Drawing.Size(53, 17)
        Me.lblPONo.TabIndex = 1048
        Me.lblPONo.Text = "PO No.:"
        '
        'linTop
        '
        Me.linTop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.linTop.ColourDarkLine = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.linTop.ColourLightLine = System.Drawing.SystemColors.ButtonHighlight
        Me.linTop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.linTop.FlatLineSize = 1
        Me.linTop.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.linTop.LineStyle = TJUI1.ucTJContlsLine.TJLineStylesEnum.tjlnHorizontal
        Me.linTop.Location = New System.Drawing.Point(0, 84)
        Me.linTop.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.linTop.Name = "linTop"
        Me.linTop.Size = New System.Drawing.Size(1219, 1)
        Me.linTop.TabIndex = 1045
        Me.linTop.TabStop = False
        '
        'ucFennofenOrderHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFennofenOrderHeader"
        Me.Size = New System.Drawing.Size(1219, 85)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblLongTermContract As System.Windows.Forms.Label
    Friend WithEvents tjlblInvoice As ucTJLabel
    Friend WithEvents tjlblStatus As ucTJLabel
    Friend WithEvents tjlblAuthoriser As ucTJLabel
    Friend WithEvents tjlblBuyer As ucTJLabel
    Friend WithEvents tjlblSupplier As ucTJLabel
    Friend WithEvents tjlblLocation As ucTJLabel
    Friend WithEvents lblInvoice As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblAuthoriser As System.Windows.Forms.Label
    Friend WithEvents lblBuyer As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents tjlblPODate As ucTJLabel
    Friend WithEvents lblPODate As System.Windows.Forms.Label
    Friend WithEvents tjlblPONo As ucTJLabel
    Friend WithEvents lblPONo As System.Windows.Forms.Label
    Friend WithEvents linTop As TJUI1.ucTJContlsLine
    Friend WithEvents tjlblLongTermContractDates As ucTJLabel
End Class
