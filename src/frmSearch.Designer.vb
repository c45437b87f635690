<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CbPostPeriod = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.TxtDelvDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TxtDelvDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CbHandClass = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtDelvOrdNo = New System.Windows.Forms.TextBox()
        Me.TxtCustPONo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtDelvChargeNo = New System.Windows.Forms.TextBox()
        Me.CbCustomer = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GridSearch = New System.Windows.Forms.DataGridView()
        Me.colPostingPeriod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDCNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDCDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHandlingClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDlvDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustPONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CbPostPeriod)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.TxtDelvDateTo)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.TxtDelvDateFrom)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CbHandClass)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtDelvOrdNo)
        Me.GroupBox1.Controls.Add(Me.TxtCustPONo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtDelvChargeNo)
        Me.GroupBox1.Controls.Add(Me.CbCustomer)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(881, 128)
        Me.GroupBox1.TabIndex = 71
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameter"
        '
        'CbPostPeriod
        '
        Me.CbPostPeriod.FormattingEnabled = True
        Me.CbPostPeriod.Location = New System.Drawing.Point(146, 15)
        Me.CbPostPeriod.MaxLength = 6
        Me.CbPostPeriod.Name = "CbPostPeriod"
        Me.CbPostPeriod.Size = New System.Drawing.Size(162, 23)
        Me.CbPostPeriod.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(27, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 15)
        Me.Label8.TabIndex = 448
        Me.Label8.Text = "Posting Period"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(770, 16)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(19, 21)
        Me.DateTimePicker2.TabIndex = 10
        Me.DateTimePicker2.TabStop = False
        '
        'TxtDelvDateTo
        '
        Me.TxtDelvDateTo.Location = New System.Drawing.Point(684, 16)
        Me.TxtDelvDateTo.Mask = "##/##/####"
        Me.TxtDelvDateTo.Name = "TxtDelvDateTo"
        Me.TxtDelvDateTo.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvDateTo.TabIndex = 9
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(646, 16)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 21)
        Me.DateTimePicker1.TabIndex = 8
        Me.DateTimePicker1.TabStop = False
        '
        'TxtDelvDateFrom
        '
        Me.TxtDelvDateFrom.Location = New System.Drawing.Point(560, 16)
        Me.TxtDelvDateFrom.Mask = "##/##/####"
        Me.TxtDelvDateFrom.Name = "TxtDelvDateFrom"
        Me.TxtDelvDateFrom.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvDateFrom.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(669, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 15)
        Me.Label7.TabIndex = 441
        Me.Label7.Text = "-"
        '
        'CbHandClass
        '
        Me.CbHandClass.DropDownWidth = 200
        Me.CbHandClass.FormattingEnabled = True
        Me.CbHandClass.Location = New System.Drawing.Point(146, 68)
        Me.CbHandClass.MaxLength = 1
        Me.CbHandClass.Name = "CbHandClass"
        Me.CbHandClass.Size = New System.Drawing.Size(126, 23)
        Me.CbHandClass.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 15)
        Me.Label1.TabIndex = 439
        Me.Label1.Text = "Handling Class"
        '
        'TxtDelvOrdNo
        '
        Me.TxtDelvOrdNo.Location = New System.Drawing.Point(560, 67)
        Me.TxtDelvOrdNo.MaxLength = 10
        Me.TxtDelvOrdNo.Name = "TxtDelvOrdNo"
        Me.TxtDelvOrdNo.Size = New System.Drawing.Size(175, 21)
        Me.TxtDelvOrdNo.TabIndex = 12
        '
        'TxtCustPONo
        '
        Me.TxtCustPONo.Location = New System.Drawing.Point(560, 42)
        Me.TxtCustPONo.MaxLength = 50
        Me.TxtCustPONo.Name = "TxtCustPONo"
        Me.TxtCustPONo.Size = New System.Drawing.Size(175, 21)
        Me.TxtCustPONo.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(453, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 15)
        Me.Label3.TabIndex = 433
        Me.Label3.Text = "Delivery Order No."
        '
        'TxtDelvChargeNo
        '
        Me.TxtDelvChargeNo.Location = New System.Drawing.Point(146, 44)
        Me.TxtDelvChargeNo.MaxLength = 11
        Me.TxtDelvChargeNo.Name = "TxtDelvChargeNo"
        Me.TxtDelvChargeNo.Size = New System.Drawing.Size(200, 21)
        Me.TxtDelvChargeNo.TabIndex = 4
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 300
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(146, 95)
        Me.CbCustomer.MaxLength = 12
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(162, 23)
        Me.CbCustomer.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(27, 99)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 15)
        Me.Label20.TabIndex = 405
        Me.Label20.Text = "Customer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(453, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 15)
        Me.Label2.TabIndex = 404
        Me.Label2.Text = "Delivery Date"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(453, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 15)
        Me.Label10.TabIndex = 403
        Me.Label10.Text = "Customer PO No."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(27, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 15)
        Me.Label4.TabIndex = 400
        Me.Label4.Text = "Delivery Charge No."
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.lblSearch)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Controls.Add(Me.btnSearch)
        Me.pnlBtn.Location = New System.Drawing.Point(6, 75)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(880, 56)
        Me.pnlBtn.TabIndex = 70
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(70, 38)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(31, 14)
        Me.lblNew.TabIndex = 49
        Me.lblNew.Text = "New"
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.Color.Khaki
        Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(5, 38)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(45, 14)
        Me.lblSearch.TabIndex = 8
        Me.lblSearch.Text = "Search"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(65, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 2
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.Location = New System.Drawing.Point(9, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(39, 36)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel2)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(5, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(881, 62)
        Me.pnlHeader.TabIndex = 69
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblCurrentTime)
        Me.Panel2.Controls.Add(Me.lblUsername)
        Me.Panel2.Location = New System.Drawing.Point(703, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(177, 62)
        Me.Panel2.TabIndex = 430
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.Location = New System.Drawing.Point(3, 29)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(168, 15)
        Me.lblCurrentTime.TabIndex = 25
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.Location = New System.Drawing.Point(3, 9)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 24
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(143, 1)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(554, 58)
        Me.lblProgramName.TabIndex = 13
        Me.lblProgramName.Text = "Delivery Charge"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'GridSearch
        '
        Me.GridSearch.AllowUserToAddRows = False
        Me.GridSearch.AllowUserToDeleteRows = False
        Me.GridSearch.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Wheat
        Me.GridSearch.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GridSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSearch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPostingPeriod, Me.colDCNo, Me.colDCDate, Me.colHandlingClass, Me.colCustomer, Me.colDlvDate, Me.colCustPONo, Me.colDONo, Me.colStatus})
        Me.GridSearch.Location = New System.Drawing.Point(5, 267)
        Me.GridSearch.Name = "GridSearch"
        Me.GridSearch.ReadOnly = True
        Me.GridSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridSearch.Size = New System.Drawing.Size(880, 421)
        Me.GridSearch.TabIndex = 13
        Me.GridSearch.TabStop = False
        '
        'colPostingPeriod
        '
        Me.colPostingPeriod.HeaderText = "Posting Period"
        Me.colPostingPeriod.Name = "colPostingPeriod"
        Me.colPostingPeriod.ReadOnly = True
        '
        'colDCNo
        '
        Me.colDCNo.HeaderText = "Delivery Charge No"
        Me.colDCNo.Name = "colDCNo"
        Me.colDCNo.ReadOnly = True
        Me.colDCNo.Width = 180
        '
        'colDCDate
        '
        Me.colDCDate.HeaderText = "Delivery Charge Date"
        Me.colDCDate.Name = "colDCDate"
        Me.colDCDate.ReadOnly = True
        Me.colDCDate.Width = 160
        '
        'colHandlingClass
        '
        Me.colHandlingClass.HeaderText = "Handling Class"
        Me.colHandlingClass.Name = "colHandlingClass"
        Me.colHandlingClass.ReadOnly = True
        '
        'colCustomer
        '
        Me.colCustomer.HeaderText = "Customer"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.ReadOnly = True
        '
        'colDlvDate
        '
        Me.colDlvDate.HeaderText = "Delivery Date"
        Me.colDlvDate.Name = "colDlvDate"
        Me.colDlvDate.ReadOnly = True
        Me.colDlvDate.Width = 150
        '
        'colCustPONo
        '
        Me.colCustPONo.HeaderText = "Customer PO No"
        Me.colCustPONo.Name = "colCustPONo"
        Me.colCustPONo.ReadOnly = True
        Me.colCustPONo.Width = 200
        '
        'colDONo
        '
        Me.colDONo.HeaderText = "Delivery Order No"
        Me.colDONo.Name = "colDONo"
        Me.colDONo.ReadOnly = True
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Visible = False
        '
        'Timer1
        '
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(895, 690)
        Me.Controls.Add(Me.GridSearch)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlBtn)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(911, 729)
        Me.MinimumSize = New System.Drawing.Size(911, 729)
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC01DlvCharge | Delivery Charge - Search"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CbCustomer As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents pnlBtn As Panel
    Friend WithEvents lblNew As Label
    Friend WithEvents lblSearch As Label
    Friend WithEvents btnNew As Button
    Friend WithEvents btnSearch As Button
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents lblProgramName As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblCurrentTime As Label
    Friend WithEvents lblUsername As Label
    Friend WithEvents TxtDelvOrdNo As TextBox
    Friend WithEvents TxtCustPONo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TxtDelvChargeNo As TextBox
    Friend WithEvents GridSearch As DataGridView
    Friend WithEvents CbHandClass As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents TxtDelvDateTo As MaskedTextBox
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents TxtDelvDateFrom As MaskedTextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CbPostPeriod As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents colPostingPeriod As DataGridViewTextBoxColumn
    Friend WithEvents colDCNo As DataGridViewTextBoxColumn
    Friend WithEvents colDCDate As DataGridViewTextBoxColumn
    Friend WithEvents colHandlingClass As DataGridViewTextBoxColumn
    Friend WithEvents colCustomer As DataGridViewTextBoxColumn
    Friend WithEvents colDlvDate As DataGridViewTextBoxColumn
    Friend WithEvents colCustPONo As DataGridViewTextBoxColumn
    Friend WithEvents colDONo As DataGridViewTextBoxColumn
    Friend WithEvents colStatus As DataGridViewTextBoxColumn
End Class
