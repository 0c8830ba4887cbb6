<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFAFlexible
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFAFlexible))
        Me.lblData_1 = New System.Windows.Forms.Label()
        Me.lblData_2 = New System.Windows.Forms.Label()
        Me.lblData_3 = New System.Windows.Forms.Label()
        Me.lblData_4 = New System.Windows.Forms.Label()
        Me.lblData_5 = New System.Windows.Forms.Label()
        Me.lblData_6 = New System.Windows.Forms.Label()
        Me.lblData_7 = New System.Windows.Forms.Label()
        Me.lblData_8 = New System.Windows.Forms.Label()
        Me.lblData_9 = New System.Windows.Forms.Label()
        Me.lblData_10 = New System.Windows.Forms.Label()
        Me.lblData_11 = New System.Windows.Forms.Label()
        Me.lblData_12 = New System.Windows.Forms.Label()
        Me.lblData_13 = New System.Windows.Forms.Label()
        Me.lblData_14 = New System.Windows.Forms.Label()
        Me.lblData_15 = New System.Windows.Forms.Label()
        Me.lblData_16 = New System.Windows.Forms.Label()
        Me.lblData_17 = New System.Windows.Forms.Label()
        Me.lblData_18 = New System.Windows.Forms.Label()
        Me.lblData_19 = New System.Windows.Forms.Label()
        Me.lblData_20 = New System.Windows.Forms.Label()
        Me.tjtxtData_20 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_18 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_16 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_14 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_12 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_10 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_8 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_6 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_4 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_2 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_19 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_17 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_15 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_13 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_11 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_9 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_7 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_5 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_3 = New LanriTra.ucTJTextBox()
        Me.tjtxtData_1 = New LanriTra.ucTJTextBox()
        Me.tjnumData_1 = New LanriTra.ucTJNumeric()
        Me.tjnumData_2 = New LanriTra.ucTJNumeric()
        Me.tjnumData_3 = New LanriTra.ucTJNumeric()
        Me.tjnumData_4 = New LanriTra.ucTJNumeric()
        Me.tjnumData_5 = New LanriTra.ucTJNumeric()
        Me.tjnumData_6 = New LanriTra.ucTJNumeric()
        Me.tjnumData_7 = New LanriTra.ucTJNumeric()
        Me.tjnumData_8 = New LanriTra.ucTJNumeric()
        Me.tjnumData_9 = New LanriTra.ucTJNumeric()
        Me.tjnumData_10 = New LanriTra.ucTJNumeric()
        Me.tjnumData_11 = New LanriTra.ucTJNumeric()
        Me.tjnumData_12 = New LanriTra.ucTJNumeric()
        Me.tjnumData_13 = New LanriTra.ucTJNumeric()
        Me.tjnumData_14 = New LanriTra.ucTJNumeric()
        Me.tjnumData_15 = New LanriTra.ucTJNumeric()
        Me.tjnumData_16 = New LanriTra.ucTJNumeric()
        Me.tjnumData_17 = New LanriTra.ucTJNumeric()
        Me.tjnumData_18 = New LanriTra.ucTJNumeric()
        Me.tjnumData_19 = New LanriTra.ucTJNumeric()
        Me.tjnumData_20 = New LanriTra.ucTJNumeric()
        Me.tjdatData_1 = New LanriTra.ucTJDate()
        Me.tjdatData_2 = New LanriTra.ucTJDate()
        Me.tjdatData_3 = New LanriTra.ucTJDate()
        Me.tjdatData_4 = New LanriTra.ucTJDate()
        Me.tjdatData_5 = New LanriTra.ucTJDate()
        Me.tjdatData_6 = New LanriTra.ucTJDate()
        Me.tjdatData_7 = New LanriTra.ucTJDate()
        Me.tjdatData_8 = New LanriTra.ucTJDate()
        Me.tjdatData_9 = New LanriTra.ucTJDate()
        Me.tjdatData_10 = New LanriTra.ucTJDate()
        Me.tjdatData_11 = New LanriTra.ucTJDate()
        Me.tjdatData_12 = New LanriTra.ucTJDate()
        Me.tjdatData_13 = New LanriTra.ucTJDate()
        Me.tjdatData_14 = New LanriTra.ucTJDate()
        Me.tjdatData_15 = New LanriTra.ucTJDate()
        Me.tjdatData_16 = New LanriTra.ucTJDate()
        Me.tjdatData_17 = New LanriTra.ucTJDate()
        Me.tjdatData_18 = New LanriTra.ucTJDate()
        Me.tjdatData_19 = New LanriTra.ucTJDate()
        Me.tjdatData_20 = New LanriTra.ucTJDate()
        Me.tjcboData_1 = New LanriTra.ucTJCombo()
        Me.tjcboData_2 = New LanriTra.ucTJCombo()
        Me.tjcboData_3 = New LanriTra.ucTJCombo()
        Me.tjcboData_4 = New LanriTra.ucTJCombo()
        Me.tjcboData_5 = New LanriTra.ucTJCombo()
        Me.tjcboData_6 = New LanriTra.ucTJCombo()
        Me.tjcboData_7 = New LanriTra.ucTJCombo()
        Me.tjcboData_8 = New LanriTra.ucTJCombo()
        Me.tjcboData_9 = New LanriTra.ucTJCombo()
        Me.tjcboData_10 = New LanriTra.ucTJCombo()
        Me.tjcboData_11 = New LanriTra.ucTJCombo()
        Me.tjcboData_12 = New LanriTra.ucTJCombo()
        Me.tjcboData_13 = New LanriTra.ucTJCombo()
        Me.tjcboData_14 = New LanriTra.ucTJCombo()
        Me.tjcboData_15 = New LanriTra.ucTJCombo()
        Me.tjcboData_16 = New LanriTra.ucTJCombo()
        Me.tjcboData_17 = New LanriTra.ucTJCombo()
        Me.tjcboData_18 = New LanriTra.ucTJCombo()
        Me.tjcboData_19 = New LanriTra.ucTJCombo()
        Me.tjcboData_20 = New LanriTra.ucTJCombo()
        Me.SuspendLayout()
        '
        'lblData_1
        '
        Me.lblData_1.AutoSize = True
        Me.lblData_1.Location = New System.Drawing.Point(0, 2)
        Me.lblData_1.Name = "lblData_1"
        Me.lblData_1.Size = New System.Drawing.Size(176, 17)
        Me.lblData_1.TabIndex = 0
        Me.lblData_1.Text = "123456789012345678901234"
        '
        'lblData_2
        '
        Me.lblData_2.AutoSize = True
        Me.lblData_2.Location = New System.Drawing.Point(520, 2)
        Me.lblData_2.Name = "lblData_2"
        Me.lblData_2.Size = New System.Drawing.Size(176, 17)
        Me.lblData_2.TabIndex = 1
        Me.lblData_2.Text = "123456789012345678901234"
        '
        'lblData_3
        '
        Me.lblData_3.AutoSize = True
        Me.lblData_3.Location = New System.Drawing.Point(0, 32)
        Me.lblData_3.Name = "lblData_3"
        Me.lblData_3.Size = New System.Drawing.Size(148, 17)
        Me.lblData_3.TabIndex = 20
        Me.lblData_3.Text = "12345678901234567890"
        '
        'lblData_4
        '
        Me.lblData_4.AutoSize = True
        Me.lblData_4.Location = New System.Drawing.Point(520, 32)
        Me.lblData_4.Name = "lblData_4"
        Me.lblData_4.Size = New System.Drawing.Size(148, 17)
        Me.lblData_4.TabIndex = 21
        Me.lblData_4.Text = "12345678901234567890"
        '
        'lblData_5
        '
        Me.lblData_5.AutoSize = True
        Me.lblData_5.Location = New System.Drawing.Point(0, 62)
        Me.lblData_5.Name = "lblData_5"
        Me.lblData_5.Size = New System.Drawing.Size(148, 17)
        Me.lblData_5.TabIndex = 22
        Me.lblData_5.Text = "12345678901234567890"
        '
        'lblData_6
        '
        Me.lblData_6.AutoSize = True
        Me.lblData_6.Location = New System.Drawing.Point(520, 62)
        Me.lblData_6.Name = "lblData_6"
        Me.lblData_6.Size = New System.Drawing.Size(148, 17)
        Me.lblData_6.TabIndex = 23
        Me.lblData_6.Text = "12345678901234567890"
        '
        'lblData_7
        '
        Me.lblData_7.AutoSize = True
        Me.lblData_7.Location = New System.Drawing.Point(0, 92)
        Me.lblData_7.Name = "lblData_7"
        Me.lblData_7.Size = New System.Drawing.Size(148, 17)
        Me.lblData_7.TabIndex = 24
        Me.lblData_7.Text = "12345678901234567890"
        '
        'lblData_8
        '
        Me.lblData_8.AutoSize = True
        Me.lblData_8.Location = New System.Drawing.Point(520, 92)
        Me.lblData_8.Name = "lblData_8"
        Me.lblData_8.Size = New System.Drawing.Size(148, 17)
        Me.lblData_8.TabIndex = 25
        Me.lblData_8.Text = "12345678901234567890"
        '
        'lblData_9
        '
        Me.lblData_9.AutoSize = True
        Me.lblData_9.Location = New System.Drawing.Point(0, 122)
        Me.lblData_9.Name = "lblData_9"
        Me.lblData_9.Size = New System.Drawing.Size(148, 17)
        Me.lblData_9.TabIndex = 26
        Me.lblData_9.Text = "12345678901234567890"
        '
        'lblData_10
        '
        Me.lblData_10.AutoSize = True
        Me.lblData_10.Location = New System.Drawing.Point(520, 122)
        Me.lblData_10.Name = "lblData_10"
        Me.lblData_10.Size = New System.Drawing.Size(148, 17)
        Me.lblData_10.TabIndex = 27
        Me.lblData_10.Text = "12345678901234567890"
        '
        'lblData_11
        '
        Me.lblData_11.AutoSize = True
        Me.lblData_11.Location = New System.Drawing.Point(0, 152)
        Me.lblData_11.Name = "lblData_11"
        Me.lblData_11.Size = New System.Drawing.Size(148, 17)
        Me.lblData_11.TabIndex = 28
        Me.lblData_11.Text = "12345678901234567890"
        '
        'lblData_12
        '
        Me.lblData_12.AutoSize = True
        Me.lblData_12.Location = New System.Drawing.Point(520, 152)
        Me.lblData_12.Name = "lblData_12"
        Me.lblData_12.Size = New System.Drawing.Size(148, 17)
        Me.lblData_12.TabIndex = 29
        Me.lblData_12.Text = "12345678901234567890"
        '
        'lblData_13
        '
        Me.lblData_13.AutoSize = True
        Me.lblData_13.Location = New System.Drawing.Point(0, 182)
        Me.lblData_13.Name = "lblData_13"
        Me.lblData_13.Size = New System.Drawing.Size(148, 17)
        Me.lblData_13.TabIndex = 30
        Me.lblData_13.Text = "12345678901234567890"
        '
        'lblData_14
        '
        Me.lblData_14.AutoSize = True
        Me.lblData_14.Location = New System.Drawing.Point(520, 182)
        Me.lblData_14.Name = "lblData_14"
        Me.lblData_14.Size = New System.Drawing.Size(148, 17)
        Me.lblData_14.TabIndex = 31
        Me.lblData_14.Text = "12345678901234567890"
        '
        'lblData_15
        '
        Me.lblData_15.AutoSize = True
        Me.lblData_15.Location = New System.Drawing.Point(0, 212)
        Me.lblData_15.Name = "lblData_15"
        Me.lblData_15.Size = New System.Drawing.Size(148, 17)
        Me.lblData_15.TabIndex = 32
        Me.lblData_15.Text = "12345678901234567890"
        '
        'lblData_16
        '
        Me.lblData_16.AutoSize = True
        Me.lblData_16.Location = New System.Drawing.Point(520, 212)
        Me.lblData_16.Name = "lblData_16"
        Me.lblData_16.Size = New System.Drawing.Size(148, 17)
        Me.lblData_16.TabIndex = 33
        Me.lblData_16.Text = "12345678901234567890"
        '
        'lblData_17
        '
        Me.lblData_17.AutoSize = True
        Me.lblData_17.Location = New System.Drawing.Point(0, 242)
        Me.lblData_17.Name = "lblData_17"
        Me.lblData_17.Size = New System.Drawing.Size(148, 17)
        Me.lblData_17.TabIndex = 34
        Me.lblData_17.Text = "12345678901234567890"
        '
        'lblData_18
        '
        Me.lblData_18.AutoSize = True
        Me.lblData_18.Location = New System.Drawing.Point(520, 242)
        Me.lblData_18.Name = "lblData_18"
        Me.lblData_18.Size = New System.Drawing.Size(148, 17)
        Me.lblData_18.TabIndex = 35
        Me.lblData_18.Text = "12345678901234567890"
        '
        'lblData_19
        '
        Me.lblData_19.AutoSize = True
        Me.lblData_19.Location = New System.Drawing.Point(0, 272)
        Me.lblData_19.Name = "lblData_19"
        Me.lblData_19.Size = New System.Drawing.Size(148, 17)
        Me.lblData_19.TabIndex = 36
        Me.lblData_19.Text = "12345678901234567890"
        '
        'lblData_20
        '
        Me.lblData_20.AutoSize = True
        Me.lblData_20.Location = New System.Drawing.Point(520, 272)
        Me.lblData_20.Name = "lblData_20"
        Me.lblData_20.Size = New System.Drawing.Size(148, 17)
        Me.lblData_20.TabIndex = 37
        Me.lblData_20.Text = "12345678901234567890"
        '
        'tjtxtData_20
        '
        Me.tjtxtData_20.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_20.Location = New System.Drawing.Point(720, 270)
        Me.tjtxtData_20.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_20.MaxLength = 32
        Me.tjtxtData_20.Name = "tjtxtData_20"
        Me.tjtxtData_20.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_20.TabIndex = 19
        Me.tjtxtData_20.Tag = ""
        Me.tjtxtData_20.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_20.TJLabelControl = Nothing
        Me.tjtxtData_20.ValueIsNumeric = False
        '
        'tjtxtData_18
        '
        Me.tjtxtData_18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_18.Location = New System.Drawing.Point(720, 240)
        Me.tjtxtData_18.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_18.MaxLength = 32
        Me.tjtxtData_18.Name = "tjtxtData_18"
        Me.tjtxtData_18.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_18.TabIndex = 17
        Me.tjtxtData_18.Tag = ""
        Me.tjtxtData_18.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_18.TJLabelControl = Nothing
        Me.tjtxtData_18.ValueIsNumeric = False
        '
        'tjtxtData_16
        '
        Me.tjtxtData_16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_16.Location = New System.Drawing.Point(720, 210)
        Me.tjtxtData_16.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_16.MaxLength = 32
        Me.tjtxtData_16.Name = "tjtxtData_16"
        Me.tjtxtData_16.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_16.TabIndex = 15
        Me.tjtxtData_16.Tag = ""
        Me.tjtxtData_16.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_16.TJLabelControl = Nothing
        Me.tjtxtData_16.ValueIsNumeric = False
        '
        'tjtxtData_14
        '
        Me.tjtxtData_14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_14.Location = New System.Drawing.Point(720, 180)
        Me.tjtxtData_14.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_14.MaxLength = 32
        Me.tjtxtData_14.Name = "tjtxtData_14"
        Me.tjtxtData_14.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_14.TabIndex = 13
        Me.tjtxtData_14.Tag = ""
        Me.tjtxtData_14.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_14.TJLabelControl = Nothing
        Me.tjtxtData_14.ValueIsNumeric = False
        '
        'tjtxtData_12
        '
        Me.tjtxtData_12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_12.Location = New System.Drawing.Point(720, 150)
        Me.tjtxtData_12.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_12.MaxLength = 32
        Me.tjtxtData_12.Name = "tjtxtData_12"
        Me.tjtxtData_12.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_12.TabIndex = 11
        Me.tjtxtData_12.Tag = ""
        Me.tjtxtData_12.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_12.TJLabelControl = Nothing
        Me.tjtxtData_12.ValueIsNumeric = False
        '
        'tjtxtData_10
        '
        Me.tjtxtData_10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_10.Location = New System.Drawing.Point(720, 120)
        Me.tjtxtData_10.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_10.MaxLength = 32
        Me.tjtxtData_10.Name = "tjtxtData_10"
        Me.tjtxtData_10.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_10.TabIndex = 9
        Me.tjtxtData_10.Tag = ""
        Me.tjtxtData_10.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_10.TJLabelControl = Nothing
        Me.tjtxtData_10.ValueIsNumeric = False
        '
        'tjtxtData_8
        '
        Me.tjtxtData_8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_8.Location = New System.Drawing.Point(720, 90)
        Me.tjtxtData_8.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_8.MaxLength = 32
        Me.tjtxtData_8.Name = "tjtxtData_8"
        Me.tjtxtData_8.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_8.TabIndex = 7
        Me.tjtxtData_8.Tag = ""
        Me.tjtxtData_8.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_8.TJLabelControl = Nothing
        Me.tjtxtData_8.ValueIsNumeric = False
        '
        'tjtxtData_6
        '
        Me.tjtxtData_6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_6.Location = New System.Drawing.Point(720, 60)
        Me.tjtxtData_6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_6.MaxLength = 32
        Me.tjtxtData_6.Name = "tjtxtData_6"
        Me.tjtxtData_6.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_6.TabIndex = 5
        Me.tjtxtData_6.Tag = ""
        Me.tjtxtData_6.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_6.TJLabelControl = Nothing
        Me.tjtxtData_6.ValueIsNumeric = False
        '
        'tjtxtData_4
        '
        Me.tjtxtData_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_4.Location = New System.Drawing.Point(720, 30)
        Me.tjtxtData_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_4.MaxLength = 32
        Me.tjtxtData_4.Name = "tjtxtData_4"
        Me.tjtxtData_4.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_4.TabIndex = 3
        Me.tjtxtData_4.Tag = ""
        Me.tjtxtData_4.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_4.TJLabelControl = Nothing
        Me.tjtxtData_4.ValueIsNumeric = False
        '
        'tjtxtData_2
        '
        Me.tjtxtData_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_2.Location = New System.Drawing.Point(720, 0)
        Me.tjtxtData_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_2.MaxLength = 32
        Me.tjtxtData_2.Name = "tjtxtData_2"
        Me.tjtxtData_2.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_2.TabIndex = 1
        Me.tjtxtData_2.Tag = ""
        Me.tjtxtData_2.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_2.TJLabelControl = Nothing
        Me.tjtxtData_2.ValueIsNumeric = False
        '
        'tjtxtData_19
        '
        Me.tjtxtData_19.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_19.Location = New System.Drawing.Point(200, 270)
        Me.tjtxtData_19.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_19.MaxLength = 32
        Me.tjtxtData_19.Name = "tjtxtData_19"
        Me.tjtxtData_19.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_19.TabIndex = 18
        Me.tjtxtData_19.Tag = ""
        Me.tjtxtData_19.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_19.TJLabelControl = Nothing
        Me.tjtxtData_19.ValueIsNumeric = False
        '
        'tjtxtData_17
        '
        Me.tjtxtData_17.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_17.Location = New System.Drawing.Point(200, 240)
        Me.tjtxtData_17.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_17.MaxLength = 32
        Me.tjtxtData_17.Name = "tjtxtData_17"
        Me.tjtxtData_17.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_17.TabIndex = 16
        Me.tjtxtData_17.Tag = ""
        Me.tjtxtData_17.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_17.TJLabelControl = Nothing
        Me.tjtxtData_17.ValueIsNumeric = False
        '
        'tjtxtData_15
        '
        Me.tjtxtData_15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_15.Location = New System.Drawing.Point(200, 210)
        Me.tjtxtData_15.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_15.MaxLength = 32
        Me.tjtxtData_15.Name = "tjtxtData_15"
        Me.tjtxtData_15.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_15.TabIndex = 14
        Me.tjtxtData_15.Tag = ""
        Me.tjtxtData_15.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_15.TJLabelControl = Nothing
        Me.tjtxtData_15.ValueIsNumeric = False
        '
        'tjtxtData_13
        '
        Me.tjtxtData_13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_13.Location = New System.Drawing.Point(200, 180)
        Me.tjtxtData_13.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_13.MaxLength = 32
        Me.tjtxtData_13.Name = "tjtxtData_13"
        Me.tjtxtData_13.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_13.TabIndex = 12
        Me.tjtxtData_13.Tag = ""
        Me.tjtxtData_13.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_13.TJLabelControl = Nothing
        Me.tjtxtData_13.ValueIsNumeric = False
        '
        'tjtxtData_11
        '
        Me.tjtxtData_11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_11.Location = New System.Drawing.Point(200, 150)
        Me.tjtxtData_11.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_11.MaxLength = 32
        Me.tjtxtData_11.Name = "tjtxtData_11"
        Me.tjtxtData_11.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_11.TabIndex = 10
        Me.tjtxtData_11.Tag = ""
        Me.tjtxtData_11.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_11.TJLabelControl = Nothing
        Me.tjtxtData_11.ValueIsNumeric = False
        '
        'tjtxtData_9
        '
        Me.tjtxtData_9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_9.Location = New System.Drawing.Point(200, 120)
        Me.tjtxtData_9.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_9.MaxLength = 32
        Me.tjtxtData_9.Name = "tjtxtData_9"
        Me.tjtxtData_9.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_9.TabIndex = 8
        Me.tjtxtData_9.Tag = ""
        Me.tjtxtData_9.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_9.TJLabelControl = Nothing
        Me.tjtxtData_9.ValueIsNumeric = False
        '
        'tjtxtData_7
        '
        Me.tjtxtData_7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_7.Location = New System.Drawing.Point(200, 90)
        Me.tjtxtData_7.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_7.MaxLength = 32
        Me.tjtxtData_7.Name = "tjtxtData_7"
        Me.tjtxtData_7.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_7.TabIndex = 6
        Me.tjtxtData_7.Tag = ""
        Me.tjtxtData_7.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_7.TJLabelControl = Nothing
        Me.tjtxtData_7.ValueIsNumeric = False
        '
        'tjtxtData_5
        '
        Me.tjtxtData_5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_5.Location = New System.Drawing.Point(200, 60)
        Me.tjtxtData_5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_5.MaxLength = 32
        Me.tjtxtData_5.Name = "tjtxtData_5"
        Me.tjtxtData_5.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_5.TabIndex = 4
        Me.tjtxtData_5.Tag = ""
        Me.tjtxtData_5.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_5.TJLabelControl = Nothing
        Me.tjtxtData_5.ValueIsNumeric = False
        '
        'tjtxtData_3
        '
        Me.tjtxtData_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_3.Location = New System.Drawing.Point(200, 30)
        Me.tjtxtData_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_3.MaxLength = 32
        Me.tjtxtData_3.Name = "tjtxtData_3"
        Me.tjtxtData_3.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_3.TabIndex = 2
        Me.tjtxtData_3.Tag = ""
        Me.tjtxtData_3.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_3.TJLabelControl = Nothing
        Me.tjtxtData_3.ValueIsNumeric = False
        '
        'tjtxtData_1
        '
        Me.tjtxtData_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjtxtData_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjtxtData_1.Location = New System.Drawing.Point(200, 0)
        Me.tjtxtData_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjtxtData_1.MaxLength = 32
        Me.tjtxtData_1.Name = "tjtxtData_1"
        Me.tjtxtData_1.Size = New System.Drawing.Size(300, 22)
        Me.tjtxtData_1.TabIndex = 0
        Me.tjtxtData_1.Tag = ""
        Me.tjtxtData_1.TextBoxType = ucTJTextBox.TextBoxTypes.TEXTBOX_STANDARD
        Me.tjtxtData_1.TJLabelControl = Nothing
        Me.tjtxtData_1.ValueIsNumeric = False
        '
        'tjnumData_1
        '
        Me.tjnumData_1.CustomFormat = "#0"
        Me.tjnumData_1.DataBinding = CType(resources.GetObject("tjnumData_1.DataBinding"), Object)
        Me.tjnumData_1.DataLength = 0
        Me.tjnumData_1.DataType = GetType(Decimal)
        Me.tjnumData_1.DecimalPlaces = 0
        Me.tjnumData_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_1.Location = New System.Drawing.Point(200, 0)
        Me.tjnumData_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_1.Maximum = 0R
        Me.tjnumData_1.MaxLength = CType(32767, Object)
        Me.tjnumData_1.Minimum = 0R
        Me.tjnumData_1.Name = "tjnumData_1"
        Me.tjnumData_1.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_1.TabIndex = 0
        Me.tjnumData_1.Tag = ""
        Me.tjnumData_1.Value = CType(resources.GetObject("tjnumData_1.Value"), Object)
        '
        'tjnumData_2
        '
        Me.tjnumData_2.CustomFormat = "#0"
        Me.tjnumData_2.DataBinding = CType(resources.GetObject("tjnumData_2.DataBinding"), Object)
        Me.tjnumData_2.DataLength = 0
        Me.tjnumData_2.DataType = GetType(Decimal)
        Me.tjnumData_2.DecimalPlaces = 0
        Me.tjnumData_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_2.Location = New System.Drawing.Point(720, 0)
        Me.tjnumData_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_2.Maximum = 0R
        Me.tjnumData_2.MaxLength = CType(32767, Object)
        Me.tjnumData_2.Minimum = 0R
        Me.tjnumData_2.Name = "tjnumData_2"
        Me.tjnumData_2.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_2.TabIndex = 1
        Me.tjnumData_2.Tag = ""
        Me.tjnumData_2.Value = CType(resources.GetObject("tjnumData_2.Value"), Object)
        '
        'tjnumData_3
        '
        Me.tjnumData_3.CustomFormat = "#0"
        Me.tjnumData_3.DataBinding = CType(resources.GetObject("tjnumData_3.DataBinding"), Object)
        Me.tjnumData_3.DataLength = 0
        Me.tjnumData_3.DataType = GetType(Decimal)
        Me.tjnumData_3.DecimalPlaces = 0
        Me.tjnumData_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_3.Location = New System.Drawing.Point(200, 30)
        Me.tjnumData_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_3.Maximum = 0R
        Me.tjnumData_3.MaxLength = CType(32767, Object)
        Me.tjnumData_3.Minimum = 0R
        Me.tjnumData_3.Name = "tjnumData_3"
        Me.tjnumData_3.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_3.TabIndex = 2
        Me.tjnumData_3.Tag = ""
        Me.tjnumData_3.Value = CType(resources.GetObject("tjnumData_3.Value"), Object)
        '
        'tjnumData_4
        '
        Me.tjnumData_4.CustomFormat = "#0"
        Me.tjnumData_4.DataBinding = CType(resources.GetObject("tjnumData_4.DataBinding"), Object)
        Me.tjnumData_4.DataLength = 0
        Me.tjnumData_4.DataType = GetType(Decimal)
        Me.tjnumData_4.DecimalPlaces = 0
        Me.tjnumData_4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_4.Location = New System.Drawing.Point(720, 30)
        Me.tjnumData_4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_4.Maximum = 0R
        Me.tjnumData_4.MaxLength = CType(32767, Object)
        Me.tjnumData_4.Minimum = 0R
        Me.tjnumData_4.Name = "tjnumData_4"
        Me.tjnumData_4.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_4.TabIndex = 3
        Me.tjnumData_4.Tag = ""
        Me.tjnumData_4.Value = CType(resources.GetObject("tjnumData_4.Value"), Object)
        '
        'tjnumData_5
        '
        Me.tjnumData_5.CustomFormat = "#0"
        Me.tjnumData_5.DataBinding = CType(resources.GetObject("tjnumData_5.DataBinding"), Object)
        Me.tjnumData_5.DataLength = 0
        Me.tjnumData_5.DataType = GetType(Decimal)
        Me.tjnumData_5.DecimalPlaces = 0
        Me.tjnumData_5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_5.Location = New System.Drawing.Point(200, 60)
        Me.tjnumData_5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_5.Maximum = 0R
        Me.tjnumData_5.MaxLength = CType(32767, Object)
        Me.tjnumData_5.Minimum = 0R
        Me.tjnumData_5.Name = "tjnumData_5"
        Me.tjnumData_5.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_5.TabIndex = 4
        Me.tjnumData_5.Tag = ""
        Me.tjnumData_5.Value = CType(resources.GetObject("tjnumData_5.Value"), Object)
        '
        'tjnumData_6
        '
        Me.tjnumData_6.CustomFormat = "#0"
        Me.tjnumData_6.DataBinding = CType(resources.GetObject("tjnumData_6.DataBinding"), Object)
        Me.tjnumData_6.DataLength = 0
        Me.tjnumData_6.DataType = GetType(Decimal)
        Me.tjnumData_6.DecimalPlaces = 0
        Me.tjnumData_6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_6.Location = New System.Drawing.Point(720, 60)
        Me.tjnumData_6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_6.Maximum = 0R
        Me.tjnumData_6.MaxLength = CType(32767, Object)
        Me.tjnumData_6.Minimum = 0R
        Me.tjnumData_6.Name = "tjnumData_6"
        Me.tjnumData_6.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_6.TabIndex = 5
        Me.tjnumData_6.Tag = ""
        Me.tjnumData_6.Value = CType(resources.GetObject("tjnumData_6.Value"), Object)
        '
        'tjnumData_7
        '
        Me.tjnumData_7.CustomFormat = "#0"
        Me.tjnumData_7.DataBinding = CType(resources.GetObject("tjnumData_7.DataBinding"), Object)
        Me.tjnumData_7.DataLength = 0
        Me.tjnumData_7.DataType = GetType(Decimal)
        Me.tjnumData_7.DecimalPlaces = 0
        Me.tjnumData_7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_7.Location = New System.Drawing.Point(200, 90)
        Me.tjnumData_7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_7.Maximum = 0R
        Me.tjnumData_7.MaxLength = CType(32767, Object)
        Me.tjnumData_7.Minimum = 0R
        Me.tjnumData_7.Name = "tjnumData_7"
        Me.tjnumData_7.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_7.TabIndex = 6
        Me.tjnumData_7.Tag = ""
        Me.tjnumData_7.Value = CType(resources.GetObject("tjnumData_7.Value"), Object)
        '
        'tjnumData_8
        '
        Me.tjnumData_8.CustomFormat = "#0"
        Me.tjnumData_8.DataBinding = CType(resources.GetObject("tjnumData_8.DataBinding"), Object)
        Me.tjnumData_8.DataLength = 0
        Me.tjnumData_8.DataType = GetType(Decimal)
        Me.tjnumData_8.DecimalPlaces = 0
        Me.tjnumData_8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_8.Location = New System.Drawing.Point(720, 90)
        Me.tjnumData_8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_8.Maximum = 0R
        Me.tjnumData_8.MaxLength = CType(32767, Object)
        Me.tjnumData_8.Minimum = 0R
        Me.tjnumData_8.Name = "tjnumData_8"
        Me.tjnumData_8.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_8.TabIndex = 7
        Me.tjnumData_8.Tag = ""
        Me.tjnumData_8.Value = CType(resources.GetObject("tjnumData_8.Value"), Object)
        '
        'tjnumData_9
        '
        Me.tjnumData_9.CustomFormat = "#0"
        Me.tjnumData_9.DataBinding = CType(resources.GetObject("tjnumData_9.DataBinding"), Object)
        Me.tjnumData_9.DataLength = 0
        Me.tjnumData_9.DataType = GetType(Decimal)
        Me.tjnumData_9.DecimalPlaces = 0
        Me.tjnumData_9.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_9.Location = New System.Drawing.Point(200, 120)
        Me.tjnumData_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_9.Maximum = 0R
        Me.tjnumData_9.MaxLength = CType(32767, Object)
        Me.tjnumData_9.Minimum = 0R
        Me.tjnumData_9.Name = "tjnumData_9"
        Me.tjnumData_9.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_9.TabIndex = 8
        Me.tjnumData_9.Tag = ""
        Me.tjnumData_9.Value = CType(resources.GetObject("tjnumData_9.Value"), Object)
        '
        'tjnumData_10
        '
        Me.tjnumData_10.CustomFormat = "#0"
        Me.tjnumData_10.DataBinding = CType(resources.GetObject("tjnumData_10.DataBinding"), Object)
        Me.tjnumData_10.DataLength = 0
        Me.tjnumData_10.DataType = GetType(Decimal)
        Me.tjnumData_10.DecimalPlaces = 0
        Me.tjnumData_10.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_10.Location = New System.Drawing.Point(720, 120)
        Me.tjnumData_10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_10.Maximum = 0R
        Me.tjnumData_10.MaxLength = CType(32767, Object)
        Me.tjnumData_10.Minimum = 0R
        Me.tjnumData_10.Name = "tjnumData_10"
        Me.tjnumData_10.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_10.TabIndex = 9
        Me.tjnumData_10.Tag = ""
        Me.tjnumData_10.Value = CType(resources.GetObject("tjnumData_10.Value"), Object)
        '
        'tjnumData_11
        '
        Me.tjnumData_11.CustomFormat = "#0"
        Me.tjnumData_11.DataBinding = CType(resources.GetObject("tjnumData_11.DataBinding"), Object)
        Me.tjnumData_11.DataLength = 0
        Me.tjnumData_11.DataType = GetType(Decimal)
        Me.tjnumData_11.DecimalPlaces = 0
        Me.tjnumData_11.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_11.Location = New System.Drawing.Point(200, 150)
        Me.tjnumData_11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_11.Maximum = 0R
        Me.tjnumData_11.MaxLength = CType(32767, Object)
        Me.tjnumData_11.Minimum = 0R
        Me.tjnumData_11.Name = "tjnumData_11"
        Me.tjnumData_11.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_11.TabIndex = 10
        Me.tjnumData_11.Tag = ""
        Me.tjnumData_11.Value = CType(resources.GetObject("tjnumData_11.Value"), Object)
        '
        'tjnumData_12
        '
        Me.tjnumData_12.CustomFormat = "#0"
        Me.tjnumData_12.DataBinding = CType(resources.GetObject("tjnumData_12.DataBinding"), Object)
        Me.tjnumData_12.DataLength = 0
        Me.tjnumData_12.DataType = GetType(Decimal)
        Me.tjnumData_12.DecimalPlaces = 0
        Me.tjnumData_12.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_12.Location = New System.Drawing.Point(720, 150)
        Me.tjnumData_12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_12.Maximum = 0R
        Me.tjnumData_12.MaxLength = CType(32767, Object)
        Me.tjnumData_12.Minimum = 0R
        Me.tjnumData_12.Name = "tjnumData_12"
        Me.tjnumData_12.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_12.TabIndex = 11
        Me.tjnumData_12.Tag = ""
        Me.tjnumData_12.Value = CType(resources.GetObject("tjnumData_12.Value"), Object)
        '
        'tjnumData_13
        '
        Me.tjnumData_13.CustomFormat = "#0"
        Me.tjnumData_13.DataBinding = CType(resources.GetObject("tjnumData_13.DataBinding"), Object)
        Me.tjnumData_13.DataLength = 0
        Me.tjnumData_13.DataType = GetType(Decimal)
        Me.tjnumData_13.DecimalPlaces = 0
        Me.tjnumData_13.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_13.Location = New System.Drawing.Point(200, 180)
        Me.tjnumData_13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_13.Maximum = 0R
        Me.tjnumData_13.MaxLength = CType(32767, Object)
        Me.tjnumData_13.Minimum = 0R
        Me.tjnumData_13.Name = "tjnumData_13"
        Me.tjnumData_13.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_13.TabIndex = 12
        Me.tjnumData_13.Tag = ""
        Me.tjnumData_13.Value = CType(resources.GetObject("tjnumData_13.Value"), Object)
        '
        'tjnumData_14
        '
        Me.tjnumData_14.CustomFormat = "#0"
        Me.tjnumData_14.DataBinding = CType(resources.GetObject("tjnumData_14.DataBinding"), Object)
        Me.tjnumData_14.DataLength = 0
        Me.tjnumData_14.DataType = GetType(Decimal)
        Me.tjnumData_14.DecimalPlaces = 0
        Me.tjnumData_14.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_14.Location = New System.Drawing.Point(720, 180)
        Me.tjnumData_14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_14.Maximum = 0R
        Me.tjnumData_14.MaxLength = CType(32767, Object)
        Me.tjnumData_14.Minimum = 0R
        Me.tjnumData_14.Name = "tjnumData_14"
        Me.tjnumData_14.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_14.TabIndex = 13
        Me.tjnumData_14.Tag = ""
        Me.tjnumData_14.Value = CType(resources.GetObject("tjnumData_14.Value"), Object)
        '
        'tjnumData_15
        '
        Me.tjnumData_15.CustomFormat = "#0"
        Me.tjnumData_15.DataBinding = CType(resources.GetObject("tjnumData_15.DataBinding"), Object)
        Me.tjnumData_15.DataLength = 0
        Me.tjnumData_15.DataType = GetType(Decimal)
        Me.tjnumData_15.DecimalPlaces = 0
        Me.tjnumData_15.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_15.Location = New System.Drawing.Point(200, 210)
        Me.tjnumData_15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_15.Maximum = 0R
        Me.tjnumData_15.MaxLength = CType(32767, Object)
        Me.tjnumData_15.Minimum = 0R
        Me.tjnumData_15.Name = "tjnumData_15"
        Me.tjnumData_15.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_15.TabIndex = 14
        Me.tjnumData_15.Tag = ""
        Me.tjnumData_15.Value = CType(resources.GetObject("tjnumData_15.Value"), Object)
        '
        'tjnumData_16
        '
        Me.tjnumData_16.CustomFormat = "#0"
        Me.tjnumData_16.DataBinding = CType(resources.GetObject("tjnumData_16.DataBinding"), Object)
        Me.tjnumData_16.DataLength = 0
        Me.tjnumData_16.DataType = GetType(Decimal)
        Me.tjnumData_16.DecimalPlaces = 0
        Me.tjnumData_16.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_16.Location = New System.Drawing.Point(720, 210)
        Me.tjnumData_16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_16.Maximum = 0R
        Me.tjnumData_16.MaxLength = CType(32767, Object)
        Me.tjnumData_16.Minimum = 0R
        Me.tjnumData_16.Name = "tjnumData_16"
        Me.tjnumData_16.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_16.TabIndex = 15
        Me.tjnumData_16.Tag = ""
        Me.tjnumData_16.Value = CType(resources.GetObject("tjnumData_16.Value"), Object)
        '
        'tjnumData_17
        '
        Me.tjnumData_17.CustomFormat = "#0"
        Me.tjnumData_17.DataBinding = CType(resources.GetObject("tjnumData_17.DataBinding"), Object)
        Me.tjnumData_17.DataLength = 0
        Me.tjnumData_17.DataType = GetType(Decimal)
        Me.tjnumData_17.DecimalPlaces = 0
        Me.tjnumData_17.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_17.Location = New System.Drawing.Point(200, 240)
        Me.tjnumData_17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_17.Maximum = 0R
        Me.tjnumData_17.MaxLength = CType(32767, Object)
        Me.tjnumData_17.Minimum = 0R
        Me.tjnumData_17.Name = "tjnumData_17"
        Me.tjnumData_17.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_17.TabIndex = 16
        Me.tjnumData_17.Tag = ""
        Me.tjnumData_17.Value = CType(resources.GetObject("tjnumData_17.Value"), Object)
        '
        'tjnumData_18
        '
        Me.tjnumData_18.CustomFormat = "#0"
        Me.tjnumData_18.DataBinding = CType(resources.GetObject("tjnumData_18.DataBinding"), Object)
        Me.tjnumData_18.DataLength = 0
        Me.tjnumData_18.DataType = GetType(Decimal)
        Me.tjnumData_18.DecimalPlaces = 0
        Me.tjnumData_18.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_18.Location = New System.Drawing.Point(720, 240)
        Me.tjnumData_18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_18.Maximum = 0R
        Me.tjnumData_18.MaxLength = CType(32767, Object)
        Me.tjnumData_18.Minimum = 0R
        Me.tjnumData_18.Name = "tjnumData_18"
        Me.tjnumData_18.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_18.TabIndex = 17
        Me.tjnumData_18.Tag = ""
        Me.tjnumData_18.Value = CType(resources.GetObject("tjnumData_18.Value"), Object)
        '
        'tjnumData_19
        '
        Me.tjnumData_19.CustomFormat = "#0"
        Me.tjnumData_19.DataBinding = CType(resources.GetObject("tjnumData_19.DataBinding"), Object)
        Me.tjnumData_19.DataLength = 0
        Me.tjnumData_19.DataType = GetType(Decimal)
        Me.tjnumData_19.DecimalPlaces = 0
        Me.tjnumData_19.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_19.Location = New System.Drawing.Point(200, 270)
        Me.tjnumData_19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_19.Maximum = 0R
        Me.tjnumData_19.MaxLength = CType(32767, Object)
        Me.tjnumData_19.Minimum = 0R
        Me.tjnumData_19.Name = "tjnumData_19"
        Me.tjnumData_19.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_19.TabIndex = 18
        Me.tjnumData_19.Tag = ""
        Me.tjnumData_19.Value = CType(resources.GetObject("tjnumData_19.Value"), Object)
        '
        'tjnumData_20
        '
        Me.tjnumData_20.CustomFormat = "#0"
        Me.tjnumData_20.DataBinding = CType(resources.GetObject("tjnumData_20.DataBinding"), Object)
        Me.tjnumData_20.DataLength = 0
        Me.tjnumData_20.DataType = GetType(Decimal)
        Me.tjnumData_20.DecimalPlaces = 0
        Me.tjnumData_20.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjnumData_20.Location = New System.Drawing.Point(720, 270)
        Me.tjnumData_20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjnumData_20.Maximum = 0R
        Me.tjnumData_20.MaxLength = CType(32767, Object)
        Me.tjnumData_20.Minimum = 0R
        Me.tjnumData_20.Name = "tjnumData_20"
        Me.tjnumData_20.Size = New System.Drawing.Size(90, 22)
        Me.tjnumData_20.TabIndex = 19
        Me.tjnumData_20.Tag = ""
        Me.tjnumData_20.Value = CType(resources.GetObject("tjnumData_20.Value"), Object)
        '
        'tjdatData_1
        '
        Me.tjdatData_1.DataBinding = CType(resources.GetObject("tjdatData_1.DataBinding"), Object)
        Me.tjdatData_1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_1.Location = New System.Drawing.Point(200, 0)
        Me.tjdatData_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_1.Name = "tjdatData_1"
        Me.tjdatData_1.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_1.TabIndex = 0
        Me.tjdatData_1.Tag = ""
        Me.tjdatData_1.Value = CType(resources.GetObject("tjdatData_1.Value"), Object)
        '
        'tjdatData_2
        '
        Me.tjdatData_2.DataBinding = CType(resources.GetObject("tjdatData_2.DataBinding"), Object)
        Me.tjdatData_2.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_2.Location = New System.Drawing.Point(720, 0)
        Me.tjdatData_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_2.Name = "tjdatData_2"
        Me.tjdatData_2.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_2.TabIndex = 1
        Me.tjdatData_2.Tag = ""
        Me.tjdatData_2.Value = CType(resources.GetObject("tjdatData_2.Value"), Object)
        '
        'tjdatData_3
        '
        Me.tjdatData_3.DataBinding = CType(resources.GetObject("tjdatData_3.DataBinding"), Object)
        Me.tjdatData_3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_3.Location = New System.Drawing.Point(200, 30)
        Me.tjdatData_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_3.Name = "tjdatData_3"
        Me.tjdatData_3.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_3.TabIndex = 2
        Me.tjdatData_3.Tag = ""
        Me.tjdatData_3.Value = CType(resources.GetObject("tjdatData_3.Value"), Object)
        '
        'tjdatData_4
        '
        Me.tjdatData_4.DataBinding = CType(resources.GetObject("tjdatData_4.DataBinding"), Object)
        Me.tjdatData_4.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_4.Location = New System.Drawing.Point(720, 30)
        Me.tjdatData_4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_4.Name = "tjdatData_4"
        Me.tjdatData_4.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_4.TabIndex = 3
        Me.tjdatData_4.Tag = ""
        Me.tjdatData_4.Value = CType(resources.GetObject("tjdatData_4.Value"), Object)
        '
        'tjdatData_5
        '
        Me.tjdatData_5.DataBinding = CType(resources.GetObject("tjdatData_5.DataBinding"), Object)
        Me.tjdatData_5.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_5.Location = New System.Drawing.Point(200, 60)
        Me.tjdatData_5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_5.Name = "tjdatData_5"
        Me.tjdatData_5.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_5.TabIndex = 4
        Me.tjdatData_5.Tag = ""
        Me.tjdatData_5.Value = CType(resources.GetObject("tjdatData_5.Value"), Object)
        '
        'tjdatData_6
        '
        Me.tjdatData_6.DataBinding = CType(resources.GetObject("tjdatData_6.DataBinding"), Object)
        Me.tjdatData_6.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_6.Location = New System.Drawing.Point(720, 60)
        Me.tjdatData_6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_6.Name = "tjdatData_6"
        Me.tjdatData_6.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_6.TabIndex = 5
        Me.tjdatData_6.Tag = ""
        Me.tjdatData_6.Value = CType(resources.GetObject("tjdatData_6.Value"), Object)
        '
        'tjdatData_7
        '
        Me.tjdatData_7.DataBinding = CType(resources.GetObject("tjdatData_7.DataBinding"), Object)
        Me.tjdatData_7.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_7.Location = New System.Drawing.Point(200, 90)
        Me.tjdatData_7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_7.Name = "tjdatData_7"
        Me.tjdatData_7.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_7.TabIndex = 6
        Me.tjdatData_7.Tag = ""
        Me.tjdatData_7.Value = CType(resources.GetObject("tjdatData_7.Value"), Object)
        '
        'tjdatData_8
        '
        Me.tjdatData_8.DataBinding = CType(resources.GetObject("tjdatData_8.DataBinding"), Object)
        Me.tjdatData_8.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_8.Location = New System.Drawing.Point(720, 90)
        Me.tjdatData_8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_8.Name = "tjdatData_8"
        Me.tjdatData_8.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_8.TabIndex = 7
        Me.tjdatData_8.Tag = ""
        Me.tjdatData_8.Value = CType(resources.GetObject("tjdatData_8.Value"), Object)
        '
        'tjdatData_9
        '
        Me.tjdatData_9.DataBinding = CType(resources.GetObject("tjdatData_9.DataBinding"), Object)
        Me.tjdatData_9.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_9.Location = New System.Drawing.Point(200, 120)
        Me.tjdatData_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_9.Name = "tjdatData_9"
        Me.tjdatData_9.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_9.TabIndex = 8
        Me.tjdatData_9.Tag = ""
        Me.tjdatData_9.Value = CType(resources.GetObject("tjdatData_9.Value"), Object)
        '
        'tjdatData_10
        '
        Me.tjdatData_10.DataBinding = CType(resources.GetObject("tjdatData_10.DataBinding"), Object)
        Me.tjdatData_10.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_10.Location = New System.Drawing.Point(720, 120)
        Me.tjdatData_10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_10.Name = "tjdatData_10"
        Me.tjdatData_10.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_10.TabIndex = 9
        Me.tjdatData_10.Tag = ""
        Me.tjdatData_10.Value = CType(resources.GetObject("tjdatData_10.Value"), Object)
        '
        'tjdatData_11
        '
        Me.tjdatData_11.DataBinding = CType(resources.GetObject("tjdatData_11.DataBinding"), Object)
        Me.tjdatData_11.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_11.Location = New System.Drawing.Point(200, 150)
        Me.tjdatData_11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_11.Name = "tjdatData_11"
        Me.tjdatData_11.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_11.TabIndex = 10
        Me.tjdatData_11.Tag = ""
        Me.tjdatData_11.Value = CType(resources.GetObject("tjdatData_11.Value"), Object)
        '
        'tjdatData_12
        '
        Me.tjdatData_12.DataBinding = CType(resources.GetObject("tjdatData_12.DataBinding"), Object)
        Me.tjdatData_12.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_12.Location = New System.Drawing.Point(720, 150)
        Me.tjdatData_12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_12.Name = "tjdatData_12"
        Me.tjdatData_12.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_12.TabIndex = 11
        Me.tjdatData_12.Tag = ""
        Me.tjdatData_12.Value = CType(resources.GetObject("tjdatData_12.Value"), Object)
        '
        'tjdatData_13
        '
        Me.tjdatData_13.DataBinding = CType(resources.GetObject("tjdatData_13.DataBinding"), Object)
        Me.tjdatData_13.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_13.Location = New System.Drawing.Point(200, 180)
        Me.tjdatData_13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_13.Name = "tjdatData_13"
        Me.tjdatData_13.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_13.TabIndex = 12
        Me.tjdatData_13.Tag = ""
        Me.tjdatData_13.Value = CType(resources.GetObject("tjdatData_13.Value"), Object)
        '
        'tjdatData_14
        '
        Me.tjdatData_14.DataBinding = CType(resources.GetObject("tjdatData_14.DataBinding"), Object)
        Me.tjdatData_14.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_14.Location = New System.Drawing.Point(720, 180)
        Me.tjdatData_14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_14.Name = "tjdatData_14"
        Me.tjdatData_14.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_14.TabIndex = 13
        Me.tjdatData_14.Tag = ""
        Me.tjdatData_14.Value = CType(resources.GetObject("tjdatData_14.Value"), Object)
        '
        'tjdatData_15
        '
        Me.tjdatData_15.DataBinding = CType(resources.GetObject("tjdatData_15.DataBinding"), Object)
        Me.tjdatData_15.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_15.Location = New System.Drawing.Point(200, 210)
        Me.tjdatData_15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_15.Name = "tjdatData_15"
        Me.tjdatData_15.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_15.TabIndex = 14
        Me.tjdatData_15.Tag = ""
        Me.tjdatData_15.Value = CType(resources.GetObject("tjdatData_15.Value"), Object)
        '
        'tjdatData_16
        '
        Me.tjdatData_16.DataBinding = CType(resources.GetObject("tjdatData_16.DataBinding"), Object)
        Me.tjdatData_16.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_16.Location = New System.Drawing.Point(720, 210)
        Me.tjdatData_16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_16.Name = "tjdatData_16"
        Me.tjdatData_16.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_16.TabIndex = 15
        Me.tjdatData_16.Tag = ""
        Me.tjdatData_16.Value = CType(resources.GetObject("tjdatData_16.Value"), Object)
        '
        'tjdatData_17
        '
        Me.tjdatData_17.DataBinding = CType(resources.GetObject("tjdatData_17.DataBinding"), Object)
        Me.tjdatData_17.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_17.Location = New System.Drawing.Point(200, 240)
        Me.tjdatData_17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_17.Name = "tjdatData_17"
        Me.tjdatData_17.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_17.TabIndex = 16
        Me.tjdatData_17.Tag = ""
        Me.tjdatData_17.Value = CType(resources.GetObject("tjdatData_17.Value"), Object)
        '
        'tjdatData_18
        '
        Me.tjdatData_18.DataBinding = CType(resources.GetObject("tjdatData_18.DataBinding"), Object)
        Me.tjdatData_18.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_18.Location = New System.Drawing.Point(720, 240)
        Me.tjdatData_18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_18.Name = "tjdatData_18"
        Me.tjdatData_18.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_18.TabIndex = 17
        Me.tjdatData_18.Tag = ""
        Me.tjdatData_18.Value = CType(resources.GetObject("tjdatData_18.Value"), Object)
        '
        'tjdatData_19
        '
        Me.tjdatData_19.DataBinding = CType(resources.GetObject("tjdatData_19.DataBinding"), Object)
        Me.tjdatData_19.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_19.Location = New System.Drawing.Point(200, 270)
        Me.tjdatData_19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_19.Name = "tjdatData_19"
        Me.tjdatData_19.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_19.TabIndex = 18
        Me.tjdatData_19.Tag = ""
        Me.tjdatData_19.Value = CType(resources.GetObject("tjdatData_19.Value"), Object)
        '
        'tjdatData_20
        '
        Me.tjdatData_20.DataBinding = CType(resources.GetObject("tjdatData_20.DataBinding"), Object)
        Me.tjdatData_20.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.tjdatData_20.Location = New System.Drawing.Point(720, 270)
        Me.tjdatData_20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tjdatData_20.Name = "tjdatData_20"
        Me.tjdatData_20.Size = New System.Drawing.Size(90, 22)
        Me.tjdatData_20.TabIndex = 19
        Me.tjdatData_20.Tag = ""
        Me.tjdatData_20.Value = CType(resources.GetObject("tjdatData_20.Value"), Object)
        '
        'tjcboData_1
        '
        Me.tjcboData_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_1.Location = New System.Drawing.Point(200, 0)
        Me.tjcboData_1.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_1.MaxLength = 50
        Me.tjcboData_1.Name = "tjcboData_1"
        Me.tjcboData_1.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_1.TabIndex = 0
        Me.tjcboData_1.Tag = ""
        Me.tjcboData_1.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_1.TJLabelControl = Nothing
        Me.tjcboData_1.ValueIsHidden = True
        Me.tjcboData_1.ValueIsNumeric = False
        '
        'tjcboData_2
        '
        Me.tjcboData_2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_2.Location = New System.Drawing.Point(720, 0)
        Me.tjcboData_2.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_2.MaxLength = 50
        Me.tjcboData_2.Name = "tjcboData_2"
        Me.tjcboData_2.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_2.TabIndex = 1
        Me.tjcboData_2.Tag = ""
        Me.tjcboData_2.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_2.TJLabelControl = Nothing
        Me.tjcboData_2.ValueIsHidden = True
        Me.tjcboData_2.ValueIsNumeric = False
        '
        'tjcboData_3
        '
        Me.tjcboData_3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_3.Location = New System.Drawing.Point(200, 30)
        Me.tjcboData_3.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_3.MaxLength = 50
        Me.tjcboData_3.Name = "tjcboData_3"
        Me.tjcboData_3.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_3.TabIndex = 2
        Me.tjcboData_3.Tag = ""
        Me.tjcboData_3.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_3.TJLabelControl = Nothing
        Me.tjcboData_3.ValueIsHidden = True
        Me.tjcboData_3.ValueIsNumeric = False
        '
        'tjcboData_4
        '
        Me.tjcboData_4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_4.Location = New System.Drawing.Point(720, 30)
        Me.tjcboData_4.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_4.MaxLength = 50
        Me.tjcboData_4.Name = "tjcboData_4"
        Me.tjcboData_4.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_4.TabIndex = 3
        Me.tjcboData_4.Tag = ""
        Me.tjcboData_4.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_4.TJLabelControl = Nothing
        Me.tjcboData_4.ValueIsHidden = True
        Me.tjcboData_4.ValueIsNumeric = False
        '
        'tjcboData_5
        '
        Me.tjcboData_5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_5.Location = New System.Drawing.Point(200, 60)
        Me.tjcboData_5.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_5.MaxLength = 50
        Me.tjcboData_5.Name = "tjcboData_5"
        Me.tjcboData_5.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_5.TabIndex = 4
        Me.tjcboData_5.Tag = ""
        Me.tjcboData_5.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_5.TJLabelControl = Nothing
        Me.tjcboData_5.ValueIsHidden = True
        Me.tjcboData_5.ValueIsNumeric = False
        '
        'tjcboData_6
        '
        Me.tjcboData_6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_6.Location = New System.Drawing.Point(720, 60)
        Me.tjcboData_6.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_6.MaxLength = 50
        Me.tjcboData_6.Name = "tjcboData_6"
        Me.tjcboData_6.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_6.TabIndex = 5
        Me.tjcboData_6.Tag = ""
        Me.tjcboData_6.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_6.TJLabelControl = Nothing
        Me.tjcboData_6.ValueIsHidden = True
        Me.tjcboData_6.ValueIsNumeric = False
        '
        'tjcboData_7
        '
        Me.tjcboData_7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_7.Location = New System.Drawing.Point(200, 90)
        Me.tjcboData_7.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_7.MaxLength = 50
        Me.tjcboData_7.Name = "tjcboData_7"
        Me.tjcboData_7.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_7.TabIndex = 6
        Me.tjcboData_7.Tag = ""
        Me.tjcboData_7.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_7.TJLabelControl = Nothing
        Me.tjcboData_7.ValueIsHidden = True
        Me.tjcboData_7.ValueIsNumeric = False
        '
        'tjcboData_8
        '
        Me.tjcboData_8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_8.Location = New System.Drawing.Point(720, 90)
        Me.tjcboData_8.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_8.MaxLength = 50
        Me.tjcboData_8.Name = "tjcboData_8"
        Me.tjcboData_8.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_8.TabIndex = 7
        Me.tjcboData_8.Tag = ""
        Me.tjcboData_8.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_8.TJLabelControl = Nothing
        Me.tjcboData_8.ValueIsHidden = True
        Me.tjcboData_8.ValueIsNumeric = False
        '
        'tjcboData_9
        '
        Me.tjcboData_9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_9.Location = New System.Drawing.Point(200, 120)
        Me.tjcboData_9.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_9.MaxLength = 50
        Me.tjcboData_9.Name = "tjcboData_9"
        Me.tjcboData_9.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_9.TabIndex = 8
        Me.tjcboData_9.Tag = ""
        Me.tjcboData_9.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_9.TJLabelControl = Nothing
        Me.tjcboData_9.ValueIsHidden = True
        Me.tjcboData_9.ValueIsNumeric = False
        '
        'tjcboData_10
        '
        Me.tjcboData_10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_10.Location = New System.Drawing.Point(720, 120)
        Me.tjcboData_10.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_10.MaxLength = 50
        Me.tjcboData_10.Name = "tjcboData_10"
        Me.tjcboData_10.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_10.TabIndex = 9
        Me.tjcboData_10.Tag = ""
        Me.tjcboData_10.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_10.TJLabelControl = Nothing
        Me.tjcboData_10.ValueIsHidden = True
        Me.tjcboData_10.ValueIsNumeric = False
        '
        'tjcboData_11
        '
        Me.tjcboData_11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_11.Location = New System.Drawing.Point(200, 150)
        Me.tjcboData_11.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_11.MaxLength = 50
        Me.tjcboData_11.Name = "tjcboData_11"
        Me.tjcboData_11.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_11.TabIndex = 10
        Me.tjcboData_11.Tag = ""
        Me.tjcboData_11.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_11.TJLabelControl = Nothing
        Me.tjcboData_11.ValueIsHidden = True
        Me.tjcboData_11.ValueIsNumeric = False
        '
        'tjcboData_12
        '
        Me.tjcboData_12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_12.Location = New System.Drawing.Point(720, 150)
        Me.tjcboData_12.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_12.MaxLength = 50
        Me.tjcboData_12.Name = "tjcboData_12"
        Me.tjcboData_12.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_12.TabIndex = 11
        Me.tjcboData_12.Tag = ""
        Me.tjcboData_12.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_12.TJLabelControl = Nothing
        Me.tjcboData_12.ValueIsHidden = True
        Me.tjcboData_12.ValueIsNumeric = False
        '
        'tjcboData_13
        '
        Me.tjcboData_13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_13.Location = New System.Drawing.Point(200, 180)
        Me.tjcboData_13.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_13.MaxLength = 50
        Me.tjcboData_13.Name = "tjcboData_13"
        Me.tjcboData_13.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_13.TabIndex = 12
        Me.tjcboData_13.Tag = ""
        Me.tjcboData_13.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_13.TJLabelControl = Nothing
        Me.tjcboData_13.ValueIsHidden = True
        Me.tjcboData_13.ValueIsNumeric = False
        '
        'tjcboData_14
        '
        Me.tjcboData_14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_14.Location = New System.Drawing.Point(720, 180)
        Me.tjcboData_14.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_14.MaxLength = 50
        Me.tjcboData_14.Name = "tjcboData_14"
        Me.tjcboData_14.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_14.TabIndex = 13
        Me.tjcboData_14.Tag = ""
        Me.tjcboData_14.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_14.TJLabelControl = Nothing
        Me.tjcboData_14.ValueIsHidden = True
        Me.tjcboData_14.ValueIsNumeric = False
        '
        'tjcboData_15
        '
        Me.tjcboData_15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_15.Location = New System.Drawing.Point(200, 210)
        Me.tjcboData_15.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_15.MaxLength = 50
        Me.tjcboData_15.Name = "tjcboData_15"
        Me.tjcboData_15.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_15.TabIndex = 14
        Me.tjcboData_15.Tag = ""
        Me.tjcboData_15.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_15.TJLabelControl = Nothing
        Me.tjcboData_15.ValueIsHidden = True
        Me.tjcboData_15.ValueIsNumeric = False
        '
        'tjcboData_16
        '
        Me.tjcboData_16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_16.Location = New System.Drawing.Point(720, 210)
        Me.tjcboData_16.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_16.MaxLength = 50
        Me.tjcboData_16.Name = "tjcboData_16"
        Me.tjcboData_16.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_16.TabIndex = 15
        Me.tjcboData_16.Tag = ""
        Me.tjcboData_16.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_16.TJLabelControl = Nothing
        Me.tjcboData_16.ValueIsHidden = True
        Me.tjcboData_16.ValueIsNumeric = False
        '
        'tjcboData_17
        '
        Me.tjcboData_17.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_17.Location = New System.Drawing.Point(200, 240)
        Me.tjcboData_17.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_17.MaxLength = 50
        Me.tjcboData_17.Name = "tjcboData_17"
        Me.tjcboData_17.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_17.TabIndex = 16
        Me.tjcboData_17.Tag = ""
        Me.tjcboData_17.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_17.TJLabelControl = Nothing
        Me.tjcboData_17.ValueIsHidden = True
        Me.tjcboData_17.ValueIsNumeric = False
        '
        'tjcboData_18
        '
        Me.tjcboData_18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_18.Location = New System.Drawing.Point(720, 240)
        Me.tjcboData_18.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_18.MaxLength = 50
        Me.tjcboData_18.Name = "tjcboData_18"
        Me.tjcboData_18.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_18.TabIndex = 17
        Me.tjcboData_18.Tag = ""
        Me.tjcboData_18.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_18.TJLabelControl = Nothing
        Me.tjcboData_18.ValueIsHidden = True
        Me.tjcboData_18.ValueIsNumeric = False
        '
        'tjcboData_19
        '
        Me.tjcboData_19.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_19.Location = New System.Drawing.Point(200, 270)
        Me.tjcboData_19.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_19.MaxLength = 50
        Me.tjcboData_19.Name = "tjcboData_19"
        Me.tjcboData_19.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_19.TabIndex = 18
        Me.tjcboData_19.Tag = ""
        Me.tjcboData_19.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_19.TJLabelControl = Nothing
        Me.tjcboData_19.ValueIsHidden = True
        Me.tjcboData_19.ValueIsNumeric = False
        '
        'tjcboData_20
        '
        Me.tjcboData_20.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tjcboData_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tjcboData_20.Location = New System.Drawing.Point(720, 270)
        Me.tjcboData_20.Margin = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.tjcboData_20.MaxLength = 50
        Me.tjcboData_20.Name = "tjcboData_20"
        Me.tjcboData_20.Size = New System.Drawing.Size(200, 22)
        Me.tjcboData_20.TabIndex = 19
        Me.tjcboData_20.Tag = ""
        Me.tjcboData_20.ComboType = ucTJCombo.ComboTypes.COMBO_STANDARD
        Me.tjcboData_20.TJLabelControl = Nothing
        Me.tjcboData_20.ValueIsHidden = True
        Me.tjcboData_20.ValueIsNumeric = False
        '
        'ucFAFlexible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tjcboData_20)
        Me.Controls.Add(Me.tjcboData_19)
        Me.Controls.Add(Me.tjcboData_18)
        Me.Controls.Add(Me.tjcboData_17)
        Me.Controls.Add(Me.tjcboData_16)
        Me.Controls.Add(Me.tjcboData_15)
        Me.Controls.Add(Me.tjcboData_14)
        Me.Controls.Add(Me.tjcboData_13)
        Me.Controls.Add(Me.tjcboData_12)
        Me.Controls.Add(Me.tjcboData_11)
        Me.Controls.Add(Me.tjcboData_10)
        Me.Controls.Add(Me.tjcboData_9)
        Me.Controls.Add(Me.tjcboData_8)
        Me.Controls.Add(Me.tjcboData_7)
        Me.Controls.Add(Me.tjcboData_6)
        Me.Controls.Add(Me.tjcboData_5)
        Me.Controls.Add(Me.tjcboData_4)
        Me.Controls.Add(Me.tjcboData_3)
        Me.Controls.Add(Me.tjcboData_2)
        Me.Controls.Add(Me.tjcboData_1)
        Me.Controls.Add(Me.tjdatData_20)
        Me.Controls.Add(Me.tjdatData_19)
        Me.Controls.Add(Me.tjdatData_18)
        Me.Controls.Add(Me.tjdatData_17)
        Me.Controls.Add(Me.tjdatData_16)
        Me.Controls.Add(Me.tjdatData_15)
        Me.Controls.Add(Me.tjdatData_14)
        Me.Controls.Add(Me.tjdatData_13)
        Me.Controls.Add(Me.tjdatData_12)
        Me.Controls.Add(Me.tjdatData_11)
        Me.Controls.Add(Me.tjdatData_10)
        Me.Controls.Add(Me.tjdatData_9)
        Me.Controls.Add(Me.tjdatData_8)
        Me.Controls.Add(Me.tjdatData_7)
        Me.Controls.Add(Me.tjdatData_6)
        Me.Controls.Add(Me.tjdatData_5)
        Me.Controls.Add(Me.tjdatData_4)
        Me.Controls.Add(Me.tjdatData_3)
        Me.Controls.Add(Me.tjdatData_2)
        Me.Controls.Add(Me.tjnumData_20)
        Me.Controls.Add(Me.tjnumData_19)
        Me.Controls.Add(Me.tjnumData_18)
        Me.Controls.Add(Me.tjnumData_17)
        Me.Controls.Add(Me.tjnumData_16)
        Me.Controls.Add(Me.tjnumData_15)
        Me.Controls.Add(Me.tjnumData_14)
        Me.Controls.Add(Me.tjnumData_13)
        Me.Controls.Add(Me.tjnumData_12)
        Me.Controls.Add(Me.tjnumData_11)
        Me.Controls.Add(Me.tjnumData_10)
        Me.Controls.Add(Me.tjnumData_9)
        Me.Controls.Add(Me.tjnumData_8)
        Me.Controls.Add(Me.tjnumData_7)
        Me.Controls.Add(Me.tjnumData_6)
        Me.Controls.Add(Me.tjnumData_5)
        Me.Controls.Add(Me.tjnumData_4)
        Me.Controls.Add(Me.tjnumData_3)
        Me.Controls.Add(Me.tjnumData_2)
        Me.Controls.Add(Me.tjtxtData_20)
        Me.Controls.Add(Me.tjtxtData_18)
        Me.Controls.Add(Me.tjtxtData_16)
        Me.Controls.Add(Me.tjtxtData_14)
        Me.Controls.Add(Me.tjtxtData_12)
        Me.Controls.Add(Me.tjtxtData_10)
        Me.Controls.Add(Me.tjtxtData_8)
        Me.Controls.Add(Me.tjtxtData_6)
        Me.Controls.Add(Me.tjtxtData_4)
        Me.Controls.Add(Me.tjtxtData_2)
        Me.Controls.Add(Me.tjtxtData_19)
        Me.Controls.Add(Me.tjtxtData_17)
        Me.Controls.Add(Me.tjtxtData_15)
        Me.Controls.Add(Me.tjtxtData_13)
        Me.Controls.Add(Me.tjtxtData_11)
        Me.Controls.Add(Me.tjtxtData_9)
        Me.Controls.Add(Me.tjtxtData_7)
        Me.Controls.Add(Me.tjtxtData_5)
        Me.Controls.Add(Me.tjtxtData_3)
        Me.Controls.Add(Me.lblData_1)
        Me.Controls.Add(Me.lblData_3)
        Me.Controls.Add(Me.lblData_5)
        Me.Controls.Add(Me.lblData_7)
        Me.Controls.Add(Me.lblData_9)
        Me.Controls.Add(Me.lblData_11)
        Me.Controls.Add(Me.lblData_13)
        Me.Controls.Add(Me.lblData_15)
        Me.Controls.Add(Me.lblData_17)
        Me.Controls.Add(Me.lblData_19)
        Me.Controls.Add(Me.lblData_2)
        Me.Controls.Add(Me.lblData_4)
        Me.Controls.Add(Me.lblData_6)
        Me.Controls.Add(Me.lblData_8)
        Me.Controls.Add(Me.lblData_10)
        Me.Controls.Add(Me.lblData_12)
        Me.Controls.Add(Me.lblData_14)
        Me.Controls.Add(Me.lblData_16)
        Me.Controls.Add(Me.lblData_18)
        Me.Controls.Add(Me.lblData_20)
        Me.Controls.Add(Me.tjdatData_1)
        Me.Controls.Add(Me.tjnumData_1)
        Me.Controls.Add(Me.tjtxtData_1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ucFAFlexible"
        Me.Size = New System.Drawing.Size(1250, 300)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblData_1 As System.Windows.Forms.Label
    Friend WithEvents lblData_2 As System.Windows.Forms.Label
    Friend WithEvents lblData_3 As System.Windows.Forms.Label
    Friend WithEvents lblData_4 As System.Windows.Forms.Label
    Friend WithEvents lblData_5 As System.Windows.Forms.Label
    Friend WithEvents lblData_6 As System.Windows.Forms.Label
    Friend WithEvents lblData_7 As System.Windows.Forms.Label
    Friend WithEvents lblData_8 As System.Windows.Forms.Label
    Friend WithEvents lblData_9 As System.Windows.Forms.Label
    Friend WithEvents lblData_10 As System.Windows.Forms.Label
    Friend WithEvents lblData_11 As System.Windows.Forms.Label
    Friend WithEvents lblData_12 As System.Windows.Forms.Label
    Friend WithEvents lblData_13 As System.Windows.Forms.Label
    Friend WithEvents lblData_14 As System.Windows.Forms.Label
    Friend WithEvents lblData_15 As System.Windows.Forms.Label
    Friend WithEvents lblData_16 As System.Windows.Forms.Label
    Friend WithEvents lblData_17 As System.Windows.Forms.Label
    Friend WithEvents lblData_18 As System.Windows.Forms.Label
    Friend WithEvents lblData_19 As System.Windows.Forms.Label
    Friend WithEvents lblData_20 As System.Windows.Forms.Label
    Friend WithEvents tjtxtData_1 As ucTJTextBox
    Friend WithEvents tjtxtData_3 As ucTJTextBox
    Friend WithEvents tjtxtData_5 As ucTJTextBox
    Friend WithEvents tjtxtData_7 As ucTJTextBox
    Friend WithEvents tjtxtData_9 As ucTJTextBox
    Friend WithEvents tjtxtData_11 As ucTJTextBox
    Friend WithEvents tjtxtData_13 As ucTJTextBox
    Friend WithEvents tjtxtData_15 As ucTJTextBox
    Friend WithEvents tjtxtData_17 As ucTJTextBox
    Friend WithEvents tjtxtData_19 As ucTJTextBox
    Friend WithEvents tjtxtData_2 As ucTJTextBox
    Friend WithEvents tjtxtData_4 As ucTJTextBox
    Friend WithEvents tjtxtData_6 As ucTJTextBox
    Friend WithEvents tjtxtData_8 As ucTJTextBox
    Friend WithEvents tjtxtData_10 As ucTJTextBox
    Friend WithEvents tjtxtData_12 As ucTJTextBox
    Friend WithEvents tjtxtData_14 As ucTJTextBox
    Friend WithEvents tjtxtData_16 As ucTJTextBox
    Friend WithEvents tjtxtData_18 As ucTJTextBox
    Friend WithEvents tjtxtData_20 As ucTJTextBox
    Friend WithEvents tjnumData_1 As ucTJNumeric
    Friend WithEvents tjnumData_2 As ucTJNumeric
    Friend WithEvents tjnumData_3 As ucTJNumeric
    Friend WithEvents tjnumData_4 As ucTJNumeric
    Friend WithEvents tjnumData_5 As ucTJNumeric
    Friend WithEvents tjnumData_6 As ucTJNumeric
    Friend WithEvents tjnumData_7 As ucTJNumeric
    Friend WithEvents tjnumData_8 As ucTJNumeric
    Friend WithEvents tjnumData_9 As ucTJNumeric
    Friend WithEvents tjnumData_10 As ucTJNumeric
    Friend WithEvents tjnumData_11 As ucTJNumeric
    Friend WithEvents tjnumData_12 As ucTJNumeric
    Friend WithEvents tjnumData_13 As ucTJNumeric
    Friend WithEvents tjnumData_14 As ucTJNumeric
    Friend WithEvents tjnumData_15 As ucTJNumeric
    Friend WithEvents tjnumData_16 As ucTJNumeric
    Friend WithEvents tjnumData_17 As ucTJNumeric
    Friend WithEvents tjnumData_18 As ucTJNumeric
    Friend WithEvents tjnumData_19 As ucTJNumeric
    Friend WithEvents tjnumData_20 As ucTJNumeric
    Friend WithEvents tjdatData_1 As ucTJDate
    Friend WithEvents tjdatData_2 As ucTJDate
    Friend WithEvents tjdatData_3 As ucTJDate
    Friend WithEvents tjdatData_4 As ucTJDate
    Friend WithEvents tjdatData_5 As ucTJDate
    Friend WithEvents tjdatData_6 As ucTJDate
    Friend WithEvents tjdatData_7 As ucTJDate
    Friend WithEvents tjdatData_8 As ucTJDate
    Friend WithEvents tjdatData_9 As ucTJDate
    Friend WithEvents tjdatData_10 As ucTJDate
    Friend WithEvents tjdatData_11 As ucTJDate
    Friend WithEvents tjdatData_12 As ucTJDate
    Friend WithEvents tjdatData_13 As ucTJDate
    Friend WithEvents tjdatData_14 As ucTJDate
    Friend WithEvents tjdatData_15 As ucTJDate
    Friend WithEvents tjdatData_16 As ucTJDate
    Friend WithEvents tjdatData_17 As ucTJDate
    Friend WithEvents tjdatData_18 As ucTJDate
    Friend WithEvents tjdatData_19 As ucTJDate
    Friend WithEvents tjdatData_20 As ucTJDate
    Friend WithEvents tjcboData_1 As ucTJCombo
    Friend WithEvents tjcboData_2 As ucTJCombo
    Friend WithEvents tjcboData_3 As ucTJCombo
    Friend WithEvents tjcboData_4 As ucTJCombo
    Friend WithEvents tjcboData_5 As ucTJCombo
    Friend WithEvents tjcboData_6 As ucTJCombo
    Friend WithEvents tjcboData_7 As ucTJCombo
    Friend WithEvents tjcboData_8 As ucTJCombo
    Friend WithEvents tjcboData_9 As ucTJCombo
    Friend WithEvents tjcboData_10 As ucTJCombo
    Friend WithEvents tjcboData_11 As ucTJCombo
    Friend WithEvents tjcboData_12 As ucTJCombo
    Friend WithEvents tjcboData_13 As ucTJCombo
    Friend WithEvents tjcboData_14 As ucTJCombo
    Friend WithEvents tjcboData_15 As ucTJCombo
    Friend WithEvents tjcboData_16 As ucTJCombo
    Friend WithEvents tjcboData_17 As ucTJCombo
    Friend WithEvents tjcboData_18 As ucTJCombo
    Friend WithEvents tjcboData_19 As ucTJCombo
    Friend WithEvents tjcboData_20 As ucTJCombo

End Class
