Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntry))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblDelete = New System.Windows.Forms.Label()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblSave = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.CbPostPeriod = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gpFind = New System.Windows.Forms.GroupBox()
        Me.CbDONo = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.TxtDelvDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CbHandClass = New System.Windows.Forms.ComboBox()
        Me.TxtDelvDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CbCustomer = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CbDelvChargYearNo = New System.Windows.Forms.ComboBox()
        Me.CbDelvChargMonthNo = New System.Windows.Forms.ComboBox()
        Me.dtInvFrom = New System.Windows.Forms.DateTimePicker()
        Me.TxtDelvCharDate = New System.Windows.Forms.MaskedTextBox()
        Me.GridEntry = New System.Windows.Forms.DataGridView()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDODate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCommercialFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHandlingClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacility = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPlant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustPONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProdctNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colModel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCommodity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecCd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoating = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOiling = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colThick = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUOM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCurrency = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustSect = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDcSeqNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustSpec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gpApply = New System.Windows.Forms.GroupBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.TxtUnitPrice = New System.Windows.Forms.TextBox()
        Me.CbCurrency = New System.Windows.Forms.ComboBox()
        Me.CbUom = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChkApplyAll = New System.Windows.Forms.CheckBox()
        Me.TxtDelvChargNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlModified = New System.Windows.Forms.Panel()
        Me.txtModTime = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtModUser = New System.Windows.Forms.TextBox()
        Me.pnlCreated = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCreatedUserId = New System.Windows.Forms.TextBox()
        Me.txtCreatedTime = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlHeader.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBtn.SuspendLayout()
        Me.pnlEntry.SuspendLayout()
        Me.gpFind.SuspendLayout()
        CType(Me.GridEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpApply.SuspendLayout()
        Me.pnlModified.SuspendLayout()
        Me.pnlCreated.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel8)
        Me.pnlHeader.Controls.Add(Me.Label26)
        Me.pnlHeader.Controls.Add(Me.PictureBox2)
        Me.pnlHeader.Location = New System.Drawing.Point(7, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1222, 62)
        Me.pnlHeader.TabIndex = 292
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.lblCurrentTime)
        Me.Panel8.Controls.Add(Me.lblUserName)
        Me.Panel8.Location = New System.Drawing.Point(1050, -1)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(171, 62)
        Me.Panel8.TabIndex = 76
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.Location = New System.Drawing.Point(7, 32)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(160, 15)
        Me.lblCurrentTime.TabIndex = 19
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserName
        '
        Me.lblUserName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUserName.Location = New System.Drawing.Point(7, 9)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(160, 15)
        Me.lblUserName.TabIndex = 18
        Me.lblUserName.Text = "UserID-FullName"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label26.Location = New System.Drawing.Point(145, 1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(907, 58)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Delivery Charge"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox2.TabIndex = 25
        Me.PictureBox2.TabStop = False
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.btnDelete)
        Me.pnlBtn.Controls.Add(Me.lblDelete)
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.btnEdit)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Controls.Add(Me.lblEdit)
        Me.pnlBtn.Controls.Add(Me.btnSave)
        Me.pnlBtn.Controls.Add(Me.lblSave)
        Me.pnlBtn.Controls.Add(Me.btnCancel)
        Me.pnlBtn.Controls.Add(Me.lblCancel)
        Me.pnlBtn.Location = New System.Drawing.Point(7, 74)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(1222, 56)
        Me.pnlBtn.TabIndex = 1
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.Location = New System.Drawing.Point(223, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(39, 36)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.BackColor = System.Drawing.Color.Khaki
        Me.lblDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelete.Location = New System.Drawing.Point(219, 39)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(42, 14)
        Me.lblDelete.TabIndex = 59
        Me.lblDelete.Text = "Delete"
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(9, 39)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(31, 14)
        Me.lblNew.TabIndex = 63
        Me.lblNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEdit.Location = New System.Drawing.Point(54, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(39, 36)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(6, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 1
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.BackColor = System.Drawing.Color.Khaki
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.Location = New System.Drawing.Point(59, 39)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(27, 14)
        Me.lblEdit.TabIndex = 57
        Me.lblEdit.Text = "Edit"
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Location = New System.Drawing.Point(102, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(39, 36)
        Me.btnSave.TabIndex = 3
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblSave
        '
        Me.lblSave.AutoSize = True
        Me.lblSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSave.Location = New System.Drawing.Point(103, 39)
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(33, 14)
        Me.lblSave.TabIndex = 55
        Me.lblSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Location = New System.Drawing.Point(149, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(39, 36)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(146, 39)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(49, 20)
        Me.lblCancel.TabIndex = 61
        Me.lblCancel.Text = "Cancel"
        '
        'pnlEntry
        '
        Me.pnlEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEntry.Controls.Add(Me.CbPostPeriod)
        Me.pnlEntry.Controls.Add(Me.Label14)
        Me.pnlEntry.Controls.Add(Me.gpFind)
        Me.pnlEntry.Controls.Add(Me.Label13)
        Me.pnlEntry.Controls.Add(Me.CbDelvChargYearNo)
        Me.pnlEntry.Controls.Add(Me.CbDelvChargMonthNo)
        Me.pnlEntry.Controls.Add(Me.dtInvFrom)
        Me.pnlEntry.Controls.Add(Me.TxtDelvCharDate)
        Me.pnlEntry.Controls.Add(Me.GridEntry)
        Me.pnlEntry.Controls.Add(Me.gpApply)
        Me.pnlEntry.Controls.Add(Me.TxtDelvChargNo)
        Me.pnlEntry.Controls.Add(Me.Label2)
        Me.pnlEntry.Controls.Add(Me.Label1)
        Me.pnlEntry.Location = New System.Drawing.Point(7, 133)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(1222, 551)
        Me.pnlEntry.TabIndex = 6
        '
        'CbPostPeriod
        '
        Me.CbPostPeriod.FormattingEnabled = True
        Me.CbPostPeriod.Location = New System.Drawing.Point(149, 10)
        Me.CbPostPeriod.MaxLength = 6
        Me.CbPostPeriod.Name = "CbPostPeriod"
        Me.CbPostPeriod.Size = New System.Drawing.Size(178, 23)
        Me.CbPostPeriod.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 15)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Posting Period"
        '
        'gpFind
        '
        Me.gpFind.Controls.Add(Me.CbDONo)
        Me.gpFind.Controls.Add(Me.Label15)
        Me.gpFind.Controls.Add(Me.DateTimePicker2)
        Me.gpFind.Controls.Add(Me.TxtDelvDateTo)
        Me.gpFind.Controls.Add(Me.DateTimePicker1)
        Me.gpFind.Controls.Add(Me.CbHandClass)
        Me.gpFind.Controls.Add(Me.TxtDelvDateFrom)
        Me.gpFind.Controls.Add(Me.Label11)
        Me.gpFind.Controls.Add(Me.btnFind)
        Me.gpFind.Controls.Add(Me.Label5)
        Me.gpFind.Controls.Add(Me.CbCustomer)
        Me.gpFind.Controls.Add(Me.Label3)
        Me.gpFind.Controls.Add(Me.Label4)
        Me.gpFind.Location = New System.Drawing.Point(332, 10)
        Me.gpFind.Name = "gpFind"
        Me.gpFind.Size = New System.Drawing.Size(873, 78)
        Me.gpFind.TabIndex = 11
        Me.gpFind.TabStop = False
        '
        'CbDONo
        '
        Me.CbDONo.FormattingEnabled = True
        Me.CbDONo.Location = New System.Drawing.Point(503, 41)
        Me.CbDONo.MaxLength = 10
        Me.CbDONo.Name = "CbDONo"
        Me.CbDONo.Size = New System.Drawing.Size(150, 23)
        Me.CbDONo.TabIndex = 16
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(411, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 15)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "DO No."
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(323, 41)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(19, 21)
        Me.DateTimePicker2.TabIndex = 26
        Me.DateTimePicker2.TabStop = False
        '
        'TxtDelvDateTo
        '
        Me.TxtDelvDateTo.Location = New System.Drawing.Point(237, 41)
        Me.TxtDelvDateTo.Mask = "##/##/####"
        Me.TxtDelvDateTo.Name = "TxtDelvDateTo"
        Me.TxtDelvDateTo.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvDateTo.TabIndex = 14
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(199, 41)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 21)
        Me.DateTimePicker1.TabIndex = 24
        Me.DateTimePicker1.TabStop = False
        '
        'CbHandClass
        '
        Me.CbHandClass.DropDownWidth = 200
        Me.CbHandClass.FormattingEnabled = True
        Me.CbHandClass.Location = New System.Drawing.Point(503, 15)
        Me.CbHandClass.MaxLength = 1
        Me.CbHandClass.Name = "CbHandClass"
        Me.CbHandClass.Size = New System.Drawing.Size(150, 23)
        Me.CbHandClass.TabIndex = 15
        '
        'TxtDelvDateFrom
        '
        Me.TxtDelvDateFrom.Location = New System.Drawing.Point(113, 41)
        Me.TxtDelvDateFrom.Mask = "##/##/####"
        Me.TxtDelvDateFrom.Name = "TxtDelvDateFrom"
        Me.TxtDelvDateFrom.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvDateFrom.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(411, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 15)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Handing Class"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(779, 16)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(78, 29)
        Me.btnFind.TabIndex = 17
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(222, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "-"
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 300
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(113, 15)
        Me.CbCustomer.MaxLength = 12
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(202, 23)
        Me.CbCustomer.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Delivery Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Customer"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(144, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(25, 15)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "DC"
        '
        'CbDelvChargYearNo
        '
        Me.CbDelvChargYearNo.Enabled = False
        Me.CbDelvChargYearNo.FormattingEnabled = True
        Me.CbDelvChargYearNo.Location = New System.Drawing.Point(172, 36)
        Me.CbDelvChargYearNo.MaxLength = 2
        Me.CbDelvChargYearNo.Name = "CbDelvChargYearNo"
        Me.CbDelvChargYearNo.Size = New System.Drawing.Size(45, 23)
        Me.CbDelvChargYearNo.TabIndex = 8
        Me.CbDelvChargYearNo.TabStop = False
        '
        'CbDelvChargMonthNo
        '
        Me.CbDelvChargMonthNo.Enabled = False
        Me.CbDelvChargMonthNo.FormattingEnabled = True
        Me.CbDelvChargMonthNo.Location = New System.Drawing.Point(220, 36)
        Me.CbDelvChargMonthNo.MaxLength = 2
        Me.CbDelvChargMonthNo.Name = "CbDelvChargMonthNo"
        Me.CbDelvChargMonthNo.Size = New System.Drawing.Size(45, 23)
        Me.CbDelvChargMonthNo.TabIndex = 9
        Me.CbDelvChargMonthNo.TabStop = False
        '
        'dtInvFrom
        '
        Me.dtInvFrom.CustomFormat = "dd/MM/yyyy"
        Me.dtInvFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtInvFrom.Location = New System.Drawing.Point(235, 62)
        Me.dtInvFrom.Name = "dtInvFrom"
        Me.dtInvFrom.Size = New System.Drawing.Size(19, 21)
        Me.dtInvFrom.TabIndex = 22
        Me.dtInvFrom.TabStop = False
        '
        'TxtDelvCharDate
        '
        Me.TxtDelvCharDate.Location = New System.Drawing.Point(149, 62)
        Me.TxtDelvCharDate.Mask = "##/##/####"
        Me.TxtDelvCharDate.Name = "TxtDelvCharDate"
        Me.TxtDelvCharDate.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvCharDate.TabIndex = 10
        '
        'GridEntry
        '
        Me.GridEntry.AllowUserToAddRows = False
        Me.GridEntry.AllowUserToDeleteRows = False
        Me.GridEntry.AllowUserToOrderColumns = True
        Me.GridEntry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridEntry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colDONo, Me.colDODate, Me.colCommercialFlag, Me.colSONo, Me.colCustomer, Me.colHandlingClass, Me.colTax, Me.colFacility, Me.colLocation, Me.colPlant, Me.colCustPONo, Me.colProdctNo, Me.colPartNo, Me.colPartName, Me.colModel, Me.colCommodity, Me.colSpec, Me.colSpecCd, Me.colCoating, Me.colOiling, Me.colThick, Me.colWidth, Me.colLength1, Me.colLength2, Me.colUOM, Me.colCase, Me.colQty, Me.colWeight, Me.colCurrency, Me.colUnitPrice, Me.colAmount, Me.colCustSect, Me.colDcSeqNo, Me.colCustSpec})
        Me.GridEntry.Location = New System.Drawing.Point(-1, 150)
        Me.GridEntry.Name = "GridEntry"
        Me.GridEntry.ReadOnly = True
        Me.GridEntry.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridEntry.Size = New System.Drawing.Size(1215, 400)
        Me.GridEntry.TabIndex = 99
        Me.GridEntry.TabStop = False
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.ReadOnly = True
        Me.colCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCheck.Width = 40
        '
        'colDONo
        '
        Me.colDONo.HeaderText = "DO No"
        Me.colDONo.Name = "colDONo"
        Me.colDONo.ReadOnly = True
        '
        'colDODate
        '
        Me.colDODate.HeaderText = "DO Date"
        Me.colDODate.Name = "colDODate"
        Me.colDODate.ReadOnly = True
        '
        'colCommercialFlag
        '
        Me.colCommercialFlag.HeaderText = "Commercial Flag"
        Me.colCommercialFlag.Name = "colCommercialFlag"
        Me.colCommercialFlag.ReadOnly = True
        '
        'colSONo
        '
        Me.colSONo.HeaderText = "SO No"
        Me.colSONo.Name = "colSONo"
        Me.colSONo.ReadOnly = True
        '
        'colCustomer
        '
        Me.colCustomer.HeaderText = "Customer"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.ReadOnly = True
        '
        'colHandlingClass
        '
        Me.colHandlingClass.HeaderText = "Handling Class"
        Me.colHandlingClass.Name = "colHandlingClass"
        Me.colHandlingClass.ReadOnly = True
        '
        'colTax
        '
        Me.colTax.HeaderText = "Tax"
        Me.colTax.Name = "colTax"
        Me.colTax.ReadOnly = True
        '
        'colFacility
        '
        Me.colFacility.HeaderText = "Facility"
        Me.colFacility.Name = "colFacility"
        Me.colFacility.ReadOnly = True
        '
        'colLocation
        '
        Me.colLocation.HeaderText = "Location"
        Me.colLocation.Name = "colLocation"
        Me.colLocation.ReadOnly = True
        '
        'colPlant
        '
        Me.colPlant.HeaderText = "Plant"
        Me.colPlant.Name = "colPlant"
        Me.colPlant.ReadOnly = True
        '
        'colCustPONo
        '
        Me.colCustPONo.HeaderText = "Cust PO No"
        Me.colCustPONo.Name = "colCustPONo"
        Me.colCustPONo.ReadOnly = True
        '
        'colProdctNo
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colProdctNo.DefaultCellStyle = DataGridViewCellStyle1
        Me.colProdctNo.HeaderText = "Product No"
        Me.colProdctNo.Name = "colProdctNo"
        Me.colProdctNo.ReadOnly = True
        '
        'colPartNo
        '
        Me.colPartNo.HeaderText = "Part No"
        Me.colPartNo.Name = "colPartNo"
        Me.colPartNo.ReadOnly = True
        '
        'colPartName
        '
        Me.colPartName.HeaderText = "Part Name"
        Me.colPartName.Name = "colPartName"
        Me.colPartName.ReadOnly = True
        '
        'colModel
        '
        Me.colModel.HeaderText = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.ReadOnly = True
        '
        'colCommodity
        '
        Me.colCommodity.HeaderText = "Commodity"
        Me.colCommodity.Name = "colCommodity"
        Me.colCommodity.ReadOnly = True
        '
        'colSpec
        '
        Me.colSpec.HeaderText = "Spec"
        Me.colSpec.Name = "colSpec"
        Me.colSpec.ReadOnly = True
        '
        'colSpecCd
        '
        Me.colSpecCd.HeaderText = "SpecCd"
        Me.colSpecCd.Name = "colSpecCd"
        Me.colSpecCd.ReadOnly = True
        Me.colSpecCd.Visible = False
        '
        'colCoating
        '
        Me.colCoating.HeaderText = "Coating"
        Me.colCoating.Name = "colCoating"
        Me.colCoating.ReadOnly = True
        '
        'colOiling
        '
        Me.colOiling.HeaderText = "Oiling"
        Me.colOiling.Name = "colOiling"
        Me.colOiling.ReadOnly = True
        '
        'colThick
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colThick.DefaultCellStyle = DataGridViewCellStyle2
        Me.colThick.HeaderText = "Thick"
        Me.colThick.Name = "colThick"
        Me.colThick.ReadOnly = True
        '
        'colWidth
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWidth.DefaultCellStyle = DataGridViewCellStyle3
        Me.colWidth.HeaderText = "Width"
        Me.colWidth.Name = "colWidth"
        Me.colWidth.ReadOnly = True
        '
        'colLength1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength1.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLength1.HeaderText = "Length 1"
        Me.colLength1.Name = "colLength1"
        Me.colLength1.ReadOnly = True
        '
        'colLength2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength2.DefaultCellStyle = DataGridViewCellStyle5
        Me.colLength2.HeaderText = "Length 2"
        Me.colLength2.Name = "colLength2"
        Me.colLength2.ReadOnly = True
        '
        'colUOM
        '
        Me.colUOM.HeaderText = "UOM"
        Me.colUOM.Name = "colUOM"
        Me.colUOM.ReadOnly = True
        '
        'colCase
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCase.DefaultCellStyle = DataGridViewCellStyle6
        Me.colCase.HeaderText = "Case"
        Me.colCase.Name = "colCase"
        Me.colCase.ReadOnly = True
        '
        'colQty
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle7
        Me.colQty.HeaderText = "Qty"
        Me.colQty.Name = "colQty"
        Me.colQty.ReadOnly = True
        '
        'colWeight
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWeight.DefaultCellStyle = DataGridViewCellStyle8
        Me.colWeight.HeaderText = "Weight"
        Me.colWeight.Name = "colWeight"
        Me.colWeight.ReadOnly = True
        '
        'colCurrency
        '
        Me.colCurrency.HeaderText = "Currency"
        Me.colCurrency.Name = "colCurrency"
        Me.colCurrency.ReadOnly = True
        '
        'colUnitPrice
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colUnitPrice.DefaultCellStyle = DataGridViewCellStyle9
        Me.colUnitPrice.HeaderText = "Unit Price"
        Me.colUnitPrice.Name = "colUnitPrice"
        Me.colUnitPrice.ReadOnly = True
        '
        'colAmount
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle10
        Me.colAmount.HeaderText = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.ReadOnly = True
        '
        'colCustSect
        '
        Me.colCustSect.HeaderText = "Customer Section"
        Me.colCustSect.Name = "colCustSect"
        Me.colCustSect.ReadOnly = True
        Me.colCustSect.Visible = False
        '
        'colDcSeqNo
        '
        Me.colDcSeqNo.HeaderText = "SeqNo"
        Me.colDcSeqNo.Name = "colDcSeqNo"
        Me.colDcSeqNo.ReadOnly = True
        Me.colDcSeqNo.Visible = False
        '
        'colCustSpec
        '
        Me.colCustSpec.HeaderText = "CustomerSpec"
        Me.colCustSpec.Name = "colCustSpec"
        Me.colCustSpec.ReadOnly = True
        Me.colCustSpec.Visible = False
        '
        'gpApply
        '
        Me.gpApply.Controls.Add(Me.btnApply)
        Me.gpApply.Controls.Add(Me.TxtUnitPrice)
        Me.gpApply.Controls.Add(Me.CbCurrency)
        Me.gpApply.Controls.Add(Me.CbUom)
        Me.gpApply.Controls.Add(Me.Label9)
        Me.gpApply.Controls.Add(Me.Label8)
        Me.gpApply.Controls.Add(Me.Label7)
        Me.gpApply.Controls.Add(Me.ChkApplyAll)
        Me.gpApply.Location = New System.Drawing.Point(6, 85)
        Me.gpApply.Name = "gpApply"
        Me.gpApply.Size = New System.Drawing.Size(1199, 55)
        Me.gpApply.TabIndex = 18
        Me.gpApply.TabStop = False
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(1110, 15)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(78, 29)
        Me.btnApply.TabIndex = 23
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'TxtUnitPrice
        '
        Me.TxtUnitPrice.Location = New System.Drawing.Point(833, 17)
        Me.TxtUnitPrice.MaxLength = 16
        Me.TxtUnitPrice.Name = "TxtUnitPrice"
        Me.TxtUnitPrice.Size = New System.Drawing.Size(117, 21)
        Me.TxtUnitPrice.TabIndex = 22
        Me.TxtUnitPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CbCurrency
        '
        Me.CbCurrency.FormattingEnabled = True
        Me.CbCurrency.Location = New System.Drawing.Point(622, 16)
        Me.CbCurrency.MaxLength = 3
        Me.CbCurrency.Name = "CbCurrency"
        Me.CbCurrency.Size = New System.Drawing.Size(92, 23)
        Me.CbCurrency.TabIndex = 21
        '
        'CbUom
        '
        Me.CbUom.FormattingEnabled = True
        Me.CbUom.Location = New System.Drawing.Point(444, 16)
        Me.CbUom.MaxLength = 10
        Me.CbUom.Name = "CbUom"
        Me.CbUom.Size = New System.Drawing.Size(92, 23)
        Me.CbUom.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(767, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 15)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Unit Price"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(560, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Currency"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(404, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "UOM"
        '
        'ChkApplyAll
        '
        Me.ChkApplyAll.AutoSize = True
        Me.ChkApplyAll.Location = New System.Drawing.Point(15, 20)
        Me.ChkApplyAll.Name = "ChkApplyAll"
        Me.ChkApplyAll.Size = New System.Drawing.Size(292, 19)
        Me.ChkApplyAll.TabIndex = 19
        Me.ChkApplyAll.Text = "Apply for same Product No and Customer PO No"
        Me.ChkApplyAll.UseVisualStyleBackColor = True
        '
        'TxtDelvChargNo
        '
        Me.TxtDelvChargNo.Location = New System.Drawing.Point(268, 37)
        Me.TxtDelvChargNo.Name = "TxtDelvChargNo"
        Me.TxtDelvChargNo.ReadOnly = True
        Me.TxtDelvChargNo.Size = New System.Drawing.Size(59, 21)
        Me.TxtDelvChargNo.TabIndex = 99
        Me.TxtDelvChargNo.TabStop = False
        Me.TxtDelvChargNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Delivery Charge Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Delivery Charge No."
        '
        'pnlModified
        '
        Me.pnlModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlModified.Controls.Add(Me.txtModTime)
        Me.pnlModified.Controls.Add(Me.Label27)
        Me.pnlModified.Controls.Add(Me.txtModUser)
        Me.pnlModified.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlModified.Location = New System.Drawing.Point(312, 690)
        Me.pnlModified.Name = "pnlModified"
        Me.pnlModified.Size = New System.Drawing.Size(297, 29)
        Me.pnlModified.TabIndex = 295
        '
        'txtModTime
        '
        Me.txtModTime.Location = New System.Drawing.Point(159, 3)
        Me.txtModTime.Name = "txtModTime"
        Me.txtModTime.ReadOnly = True
        Me.txtModTime.Size = New System.Drawing.Size(129, 20)
        Me.txtModTime.TabIndex = 99
        Me.txtModTime.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 14)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Last Modified"
        '
        'txtModUser
        '
        Me.txtModUser.Location = New System.Drawing.Point(88, 3)
        Me.txtModUser.Name = "txtModUser"
        Me.txtModUser.ReadOnly = True
        Me.txtModUser.Size = New System.Drawing.Size(65, 20)
        Me.txtModUser.TabIndex = 99
        Me.txtModUser.TabStop = False
        '
        'pnlCreated
        '
        Me.pnlCreated.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCreated.Controls.Add(Me.Label10)
        Me.pnlCreated.Controls.Add(Me.txtCreatedUserId)
        Me.pnlCreated.Controls.Add(Me.txtCreatedTime)
        Me.pnlCreated.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCreated.Location = New System.Drawing.Point(9, 690)
        Me.pnlCreated.Name = "pnlCreated"
        Me.pnlCreated.Size = New System.Drawing.Size(297, 29)
        Me.pnlCreated.TabIndex = 294
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 14)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Created"
        '
        'txtCreatedUserId
        '
        Me.txtCreatedUserId.Location = New System.Drawing.Point(87, 3)
        Me.txtCreatedUserId.Name = "txtCreatedUserId"
        Me.txtCreatedUserId.ReadOnly = True
        Me.txtCreatedUserId.Size = New System.Drawing.Size(65, 20)
        Me.txtCreatedUserId.TabIndex = 99
        Me.txtCreatedUserId.TabStop = False
        '
        'txtCreatedTime
        '
        Me.txtCreatedTime.Location = New System.Drawing.Point(158, 3)
        Me.txtCreatedTime.Name = "txtCreatedTime"
        Me.txtCreatedTime.ReadOnly = True
        Me.txtCreatedTime.Size = New System.Drawing.Size(129, 20)
        Me.txtCreatedTime.TabIndex = 99
        Me.txtCreatedTime.TabStop = False
        '
        'frmEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1236, 722)
        Me.Controls.Add(Me.pnlModified)
        Me.Controls.Add(Me.pnlCreated)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlBtn)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1252, 761)
        Me.MinimumSize = New System.Drawing.Size(1252, 761)
        Me.Name = "frmEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC01DlvCharge | Delivery Charge - Entry"
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.gpFind.ResumeLayout(False)
        Me.gpFind.PerformLayout()
        CType(Me.GridEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpApply.ResumeLayout(False)
        Me.gpApply.PerformLayout()
        Me.pnlModified.ResumeLayout(False)
        Me.pnlModified.PerformLayout()
        Me.pnlCreated.ResumeLayout(False)
        Me.pnlCreated.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
