Partial Class newtransfer
    Inherits System.Windows.Forms.Form

    'NOTE: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(newtransfer))
        Me.dailylist = New System.Windows.Forms.GroupBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.nday = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Tday = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.csavetotal = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.bsavetotal = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Paycoin = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Col3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Col4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Col7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Col8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Col9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.bdd = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.byy = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.bmm = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gcoin = New System.Windows.Forms.RadioButton
        Me.scoin = New System.Windows.Forms.RadioButton
        Me.Button7 = New System.Windows.Forms.Button
        Me.group1 = New System.Windows.Forms.GroupBox
        Me.bctotal = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.bfreeout = New System.Windows.Forms.TextBox
        Me.closs = New System.Windows.Forms.TextBox
        Me.cfreeout = New System.Windows.Forms.TextBox
        Me.bloss = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.bnewout = New System.Windows.Forms.TextBox
        Me.cnewin = New System.Windows.Forms.TextBox
        Me.cnewout = New System.Windows.Forms.TextBox
        Me.bnewin = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.userid = New System.Windows.Forms.TextBox
        Me.label100 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.bmachout = New System.Windows.Forms.TextBox
        Me.cmachin = New System.Windows.Forms.TextBox
        Me.cmachout = New System.Windows.Forms.TextBox
        Me.bmachin = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.batmout = New System.Windows.Forms.TextBox
        Me.batmin = New System.Windows.Forms.TextBox
        Me.catmin = New System.Windows.Forms.TextBox
        Me.catmout = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btrueout = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.bboothout = New System.Windows.Forms.TextBox
        Me.cboothout = New System.Windows.Forms.TextBox
        Me.bboothin = New System.Windows.Forms.TextBox
        Me.cboothin = New System.Windows.Forms.TextBox
        Me.ctrueout = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.ctotal = New System.Windows.Forms.TextBox
        Me.btotal = New System.Windows.Forms.TextBox
        Me.ccoinin = New System.Windows.Forms.TextBox
        Me.overtime = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.bcoinin = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.credit = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.sPrintDoc = New System.Drawing.Printing.PrintDocument
        Me.sPrintPre = New System.Windows.Forms.PrintPreviewDialog
        Me.sPrintDia = New System.Windows.Forms.PrintDialog
        Me.tPrintDoc = New System.Drawing.Printing.PrintDocument
        Me.dailylist.SuspendLayout()
        CType(Me.Paycoin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.group1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'dailylist
        '
        Me.dailylist.Controls.Add(Me.Label56)
        Me.dailylist.Controls.Add(Me.Label55)
        Me.dailylist.Controls.Add(Me.nday)
        Me.dailylist.Controls.Add(Me.Label54)
        Me.dailylist.Controls.Add(Me.Label53)
        Me.dailylist.Controls.Add(Me.Tday)
        Me.dailylist.Controls.Add(Me.Label40)
        Me.dailylist.Controls.Add(Me.Label52)
        Me.dailylist.Controls.Add(Me.csavetotal)
        Me.dailylist.Controls.Add(Me.Button8)
        Me.dailylist.Controls.Add(Me.Button6)
        Me.dailylist.Controls.Add(Me.bsavetotal)
        Me.dailylist.Controls.Add(Me.Button5)
        Me.dailylist.Controls.Add(Me.Paycoin)
        Me.dailylist.Controls.Add(Me.Label41)
        Me.dailylist.Controls.Add(Me.Label42)
        Me.dailylist.Controls.Add(Me.Label43)
        Me.dailylist.Controls.Add(Me.Label44)
        Me.dailylist.Controls.Add(Me.Label45)
        Me.dailylist.Controls.Add(Me.Label46)
        Me.dailylist.Controls.Add(Me.Label47)
        Me.dailylist.Controls.Add(Me.Label48)
        Me.dailylist.Controls.Add(Me.Label49)
        Me.dailylist.Controls.Add(Me.Label50)
        Me.dailylist.Controls.Add(Me.Label51)
        Me.dailylist.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.dailylist.Location = New System.Drawing.Point(3, 3)
        Me.dailylist.Name = "dailylist"
        Me.dailylist.Size = New System.Drawing.Size(1012, 693)
        Me.dailylist.TabIndex = 155
        Me.dailylist.TabStop = False
        Me.dailylist.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(4, 25)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(54, 21)
        Me.Label56.TabIndex = 169
        Me.Label56.Text = "營業"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(862, 621)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(76, 16)
        Me.Label55.TabIndex = 168
        Me.Label55.Text = "本日結存"
        '
        'nday
        '
        Me.nday.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.nday.Location = New System.Drawing.Point(854, 640)
        Me.nday.MaxLength = 2
        Me.nday.Name = "nday"
        Me.nday.ReadOnly = True
        Me.nday.Size = New System.Drawing.Size(90, 27)
        Me.nday.TabIndex = 167
        Me.nday.Text = "0"
        Me.nday.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(5, 624)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(76, 16)
        Me.Label54.TabIndex = 166
        Me.Label54.Text = "上月結存"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(736, 624)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(76, 16)
        Me.Label53.TabIndex = 165
        Me.Label53.Text = "前日結存"
        '
        'Tday
        '
        Me.Tday.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Tday.Location = New System.Drawing.Point(722, 643)
        Me.Tday.MaxLength = 2
        Me.Tday.Name = "Tday"
        Me.Tday.ReadOnly = True
        Me.Tday.Size = New System.Drawing.Size(90, 27)
        Me.Tday.TabIndex = 164
        Me.Tday.Text = "0"
        Me.Tday.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(812, 659)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(0, 16)
        Me.Label40.TabIndex = 163
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label52.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label52.ForeColor = System.Drawing.Color.Blue
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(818, 14)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(120, 39)
        Me.Label52.TabIndex = 162
        Me.Label52.Text = "結存數量"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'csavetotal
        '
        Me.csavetotal.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.csavetotal.Location = New System.Drawing.Point(82, 646)
        Me.csavetotal.MaxLength = 2
        Me.csavetotal.Name = "csavetotal"
        Me.csavetotal.ReadOnly = True
        Me.csavetotal.Size = New System.Drawing.Size(66, 27)
        Me.csavetotal.TabIndex = 161
        Me.csavetotal.Text = "0"
        Me.csavetotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Button8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button8.Location = New System.Drawing.Point(457, 624)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(210, 39)
        Me.Button8.TabIndex = 159
        Me.Button8.Text = "列印當日明細"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button6.Location = New System.Drawing.Point(232, 621)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(209, 39)
        Me.Button6.TabIndex = 158
        Me.Button6.Text = "列印交班核簽單"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'bsavetotal
        '
        Me.bsavetotal.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.bsavetotal.Location = New System.Drawing.Point(6, 644)
        Me.bsavetotal.MaxLength = 2
        Me.bsavetotal.Name = "bsavetotal"
        Me.bsavetotal.ReadOnly = True
        Me.bsavetotal.Size = New System.Drawing.Size(66, 27)
        Me.bsavetotal.TabIndex = 160
        Me.bsavetotal.Text = "0"
        Me.bsavetotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(949, 12)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(48, 40)
        Me.Button5.TabIndex = 157
        Me.Button5.Text = "X"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Paycoin
        '
        Me.Paycoin.AllowUserToAddRows = False
        Me.Paycoin.AllowUserToDeleteRows = False
        Me.Paycoin.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Paycoin.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.Paycoin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Paycoin.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.Col3, Me.Col4, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.Col7, Me.Col8, Me.Col9, Me.DataGridViewTextBoxColumn10, Me.Column2, Me.Column6, Me.Column8, Me.Column7, Me.Column3, Me.Column4, Me.Column1, Me.Column5})
        Me.Paycoin.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Paycoin.Location = New System.Drawing.Point(8, 65)
        Me.Paycoin.Name = "Paycoin"
        Me.Paycoin.RowHeadersWidth = 50
        Me.Paycoin.RowTemplate.Height = 24
        Me.Paycoin.Size = New System.Drawing.Size(996, 534)
        Me.Paycoin.TabIndex = 143
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn6.HeaderText = "交班時間"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col3
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Col3.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col3.HeaderText = "包"
        Me.Col3.Name = "Col3"
        Me.Col3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col3.Width = 60
        '
        'Col4
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Col4.DefaultCellStyle = DataGridViewCellStyle3
        Me.Col4.HeaderText = "個"
        Me.Col4.Name = "Col4"
        Me.Col4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col4.Width = 60
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn8.HeaderText = "個"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 60
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn9.HeaderText = "個"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 60
        '
        'Col7
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Col7.DefaultCellStyle = DataGridViewCellStyle6
        Me.Col7.HeaderText = "個"
        Me.Col7.Name = "Col7"
        Me.Col7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col7.Width = 60
        '
        'Col8
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Col8.DefaultCellStyle = DataGridViewCellStyle8
        Me.Col8.HeaderText = "個"
        Me.Col8.Name = "Col8"
        Me.Col8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col8.Width = 60
        '
        'Col9
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Col9.DefaultCellStyle = DataGridViewCellStyle9
        Me.Col9.HeaderText = "個"
        Me.Col9.Name = "Col9"
        Me.Col9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col9.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn10.HeaderText = "個"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.Width = 60
        '
        'Column2
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle11
        Me.Column2.HeaderText = "個"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 60
        '
        'Column6
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column6.HeaderText = "個"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 60
        '
        'Column8
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle13
        Me.Column8.HeaderText = "個"
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Visible = False
        Me.Column8.Width = 60
        '
        'Column7
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle14
        Me.Column7.HeaderText = "個"
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 60
        '
        'Column3
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle15
        Me.Column3.HeaderText = "包"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 60
        '
        'Column4
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle16
        Me.Column4.HeaderText = "個"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 60
        '
        'Column1
        '
        Me.Column1.HeaderText = "登入人員"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 120
        '
        'Column5
        '
        Me.Column5.HeaderText = "幣別"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(461, 16)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(54, 39)
        Me.Label41.TabIndex = 148
        Me.Label41.Text = "實際" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "用量"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.ForeColor = System.Drawing.Color.Blue
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(702, 15)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 40)
        Me.Label42.TabIndex = 150
        Me.Label42.Text = "機台借出"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(60, 17)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(98, 39)
        Me.Label43.TabIndex = 144
        Me.Label43.Text = "營業日期"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(517, 15)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(63, 39)
        Me.Label44.TabIndex = 149
        Me.Label44.Text = "兌幣機領用"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label45.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label45.ForeColor = System.Drawing.Color.Blue
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(161, 17)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(115, 39)
        Me.Label45.TabIndex = 145
        Me.Label45.Text = "開箱數量"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label46.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label46.ForeColor = System.Drawing.Color.Blue
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(343, 17)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(54, 39)
        Me.Label46.TabIndex = 146
        Me.Label46.Text = "櫃台領用"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label47.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(403, 15)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(54, 40)
        Me.Label47.TabIndex = 147
        Me.Label47.Text = "代幣" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "退回"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label48.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label48.ForeColor = System.Drawing.Color.Blue
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(282, 15)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(54, 40)
        Me.Label48.TabIndex = 153
        Me.Label48.Text = "買賣調撥"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label49.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label49.ForeColor = System.Drawing.Color.Blue
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(581, 14)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(64, 40)
        Me.Label49.TabIndex = 154
        Me.Label49.Text = "兌幣機退回"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label50.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label50.ForeColor = System.Drawing.Color.Blue
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(648, 15)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(49, 38)
        Me.Label50.TabIndex = 155
        Me.Label50.Text = "公關用量"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label51.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label51.ForeColor = System.Drawing.Color.Blue
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(760, 15)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(54, 40)
        Me.Label51.TabIndex = 156
        Me.Label51.Text = "盤差數量"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.bdd)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.byy)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.bmm)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(708, 61)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(467, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 27)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "日"
        '
        'bdd
        '
        Me.bdd.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bdd.Location = New System.Drawing.Point(421, 16)
        Me.bdd.MaxLength = 2
        Me.bdd.Name = "bdd"
        Me.bdd.Size = New System.Drawing.Size(40, 40)
        Me.bdd.TabIndex = 119
        Me.bdd.Text = "12"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(279, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 27)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "年"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(371, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 27)
        Me.Label1.TabIndex = 117
        Me.Label1.Text = "月"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(6, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(180, 27)
        Me.Label20.TabIndex = 112
        Me.Label20.Text = "交班結帳日期"
        '
        'byy
        '
        Me.byy.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.byy.Location = New System.Drawing.Point(192, 19)
        Me.byy.MaxLength = 4
        Me.byy.Name = "byy"
        Me.byy.Size = New System.Drawing.Size(71, 40)
        Me.byy.TabIndex = 113
        Me.byy.Text = "2015"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(513, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(175, 45)
        Me.Button1.TabIndex = 116
        Me.Button1.Text = "統計交班資料"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'bmm
        '
        Me.bmm.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bmm.Location = New System.Drawing.Point(325, 16)
        Me.bmm.MaxLength = 2
        Me.bmm.Name = "bmm"
        Me.bmm.Size = New System.Drawing.Size(40, 40)
        Me.bmm.TabIndex = 114
        Me.bmm.Text = "12"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(211, 19)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(0, 24)
        Me.Label24.TabIndex = 115
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.gcoin)
        Me.Panel1.Controls.Add(Me.scoin)
        Me.Panel1.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Panel1.Location = New System.Drawing.Point(726, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(153, 55)
        Me.Panel1.TabIndex = 169
        '
        'gcoin
        '
        Me.gcoin.AutoSize = True
        Me.gcoin.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.gcoin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gcoin.Location = New System.Drawing.Point(18, 30)
        Me.gcoin.Name = "gcoin"
        Me.gcoin.Size = New System.Drawing.Size(128, 20)
        Me.gcoin.TabIndex = 1
        Me.gcoin.Text = "活動用金代幣"
        Me.gcoin.UseVisualStyleBackColor = True
        '
        'scoin
        '
        Me.scoin.AutoSize = True
        Me.scoin.Checked = True
        Me.scoin.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.scoin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.scoin.Location = New System.Drawing.Point(18, 4)
        Me.scoin.Name = "scoin"
        Me.scoin.Size = New System.Drawing.Size(128, 20)
        Me.scoin.TabIndex = 0
        Me.scoin.TabStop = True
        Me.scoin.Text = "營業用銀代幣"
        Me.scoin.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button7.Location = New System.Drawing.Point(885, 12)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(111, 56)
        Me.Button7.TabIndex = 170
        Me.Button7.Text = "交班明細"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'group1
        '
        Me.group1.Controls.Add(Me.bctotal)
        Me.group1.Controls.Add(Me.Label57)
        Me.group1.Controls.Add(Me.Label26)
        Me.group1.Controls.Add(Me.Label25)
        Me.group1.Controls.Add(Me.Label16)
        Me.group1.Controls.Add(Me.Button4)
        Me.group1.Controls.Add(Me.Label23)
        Me.group1.Controls.Add(Me.Label22)
        Me.group1.Controls.Add(Me.GroupBox6)
        Me.group1.Controls.Add(Me.GroupBox5)
        Me.group1.Controls.Add(Me.Button2)
        Me.group1.Controls.Add(Me.userid)
        Me.group1.Controls.Add(Me.label100)
        Me.group1.Controls.Add(Me.GroupBox4)
        Me.group1.Controls.Add(Me.GroupBox3)
        Me.group1.Controls.Add(Me.GroupBox1)
        Me.group1.Controls.Add(Me.Button3)
        Me.group1.Controls.Add(Me.ctotal)
        Me.group1.Controls.Add(Me.btotal)
        Me.group1.Controls.Add(Me.ccoinin)
        Me.group1.Controls.Add(Me.overtime)
        Me.group1.Controls.Add(Me.Label14)
        Me.group1.Controls.Add(Me.bcoinin)
        Me.group1.Controls.Add(Me.Label13)
        Me.group1.Controls.Add(Me.Label6)
        Me.group1.Controls.Add(Me.Label5)
        Me.group1.Controls.Add(Me.Label4)
        Me.group1.Controls.Add(Me.credit)
        Me.group1.Controls.Add(Me.Label58)
        Me.group1.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.group1.Location = New System.Drawing.Point(3, 79)
        Me.group1.Name = "group1"
        Me.group1.Size = New System.Drawing.Size(984, 639)
        Me.group1.TabIndex = 171
        Me.group1.TabStop = False
        '
        'bctotal
        '
        Me.bctotal.AutoSize = True
        Me.bctotal.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bctotal.ForeColor = System.Drawing.Color.Black
        Me.bctotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bctotal.Location = New System.Drawing.Point(629, 510)
        Me.bctotal.Name = "bctotal"
        Me.bctotal.Size = New System.Drawing.Size(26, 27)
        Me.bctotal.TabIndex = 169
        Me.bctotal.Text = "0"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label57.ForeColor = System.Drawing.Color.Blue
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(467, 510)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(111, 27)
        Me.Label57.TabIndex = 168
        Me.Label57.Text = "=總枚數"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(615, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(26, 27)
        Me.Label26.TabIndex = 166
        Me.Label26.Text = "x"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(527, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(68, 27)
        Me.Label25.TabIndex = 142
        Me.Label25.Text = "樓層"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(855, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 27)
        Me.Label16.TabIndex = 165
        Me.Label16.Text = "0"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button4.Location = New System.Drawing.Point(839, 386)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(111, 63)
        Me.Button4.TabIndex = 167
        Me.Button4.Text = " 一般查帳"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(681, 93)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(68, 27)
        Me.Label23.TabIndex = 164
        Me.Label23.Text = "包數"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(855, 93)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(68, 27)
        Me.Label22.TabIndex = 163
        Me.Label22.Text = "枚數"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.bfreeout)
        Me.GroupBox6.Controls.Add(Me.closs)
        Me.GroupBox6.Controls.Add(Me.cfreeout)
        Me.GroupBox6.Controls.Add(Me.bloss)
        Me.GroupBox6.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox6.Location = New System.Drawing.Point(494, 244)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(456, 122)
        Me.GroupBox6.TabIndex = 162
        Me.GroupBox6.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(23, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(138, 27)
        Me.Label19.TabIndex = 126
        Me.Label19.Text = "公關用量*"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(23, 82)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(138, 27)
        Me.Label21.TabIndex = 128
        Me.Label21.Text = "盤差數量*"
        '
        'bfreeout
        '
        Me.bfreeout.BackColor = System.Drawing.Color.White
        Me.bfreeout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bfreeout.Location = New System.Drawing.Point(181, 23)
        Me.bfreeout.MaxLength = 4
        Me.bfreeout.Name = "bfreeout"
        Me.bfreeout.ReadOnly = True
        Me.bfreeout.Size = New System.Drawing.Size(95, 40)
        Me.bfreeout.TabIndex = 140
        Me.bfreeout.Text = "0"
        Me.bfreeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'closs
        '
        Me.closs.BackColor = System.Drawing.Color.White
        Me.closs.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.closs.ForeColor = System.Drawing.Color.Blue
        Me.closs.Location = New System.Drawing.Point(355, 69)
        Me.closs.MaxLength = 4
        Me.closs.Name = "closs"
        Me.closs.ReadOnly = True
        Me.closs.Size = New System.Drawing.Size(95, 40)
        Me.closs.TabIndex = 149
        Me.closs.Text = "0"
        Me.closs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cfreeout
        '
        Me.cfreeout.BackColor = System.Drawing.Color.White
        Me.cfreeout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cfreeout.ForeColor = System.Drawing.Color.Blue
        Me.cfreeout.Location = New System.Drawing.Point(355, 23)
        Me.cfreeout.MaxLength = 4
        Me.cfreeout.Name = "cfreeout"
        Me.cfreeout.ReadOnly = True
        Me.cfreeout.Size = New System.Drawing.Size(95, 40)
        Me.cfreeout.TabIndex = 148
        Me.cfreeout.Text = "0"
        Me.cfreeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bloss
        '
        Me.bloss.BackColor = System.Drawing.Color.White
        Me.bloss.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bloss.Location = New System.Drawing.Point(181, 69)
        Me.bloss.MaxLength = 4
        Me.bloss.Name = "bloss"
        Me.bloss.ReadOnly = True
        Me.bloss.Size = New System.Drawing.Size(95, 40)
        Me.bloss.TabIndex = 141
        Me.bloss.Text = "0"
        Me.bloss.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.bnewout)
        Me.GroupBox5.Controls.Add(Me.cnewin)
        Me.GroupBox5.Controls.Add(Me.cnewout)
        Me.GroupBox5.Controls.Add(Me.bnewin)
        Me.GroupBox5.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(494, 123)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(456, 122)
        Me.GroupBox5.TabIndex = 161
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "買進賣出"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(23, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(138, 27)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "售出調出*"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(23, 82)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(124, 27)
        Me.Label18.TabIndex = 128
        Me.Label18.Text = "買入調入"
        '
        'bnewout
        '
        Me.bnewout.BackColor = System.Drawing.Color.White
        Me.bnewout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bnewout.Location = New System.Drawing.Point(181, 23)
        Me.bnewout.MaxLength = 4
        Me.bnewout.Name = "bnewout"
        Me.bnewout.ReadOnly = True
        Me.bnewout.Size = New System.Drawing.Size(95, 40)
        Me.bnewout.TabIndex = 140
        Me.bnewout.Text = "0"
        Me.bnewout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cnewin
        '
        Me.cnewin.BackColor = System.Drawing.Color.White
        Me.cnewin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cnewin.ForeColor = System.Drawing.Color.Blue
        Me.cnewin.Location = New System.Drawing.Point(355, 69)
        Me.cnewin.MaxLength = 4
        Me.cnewin.Name = "cnewin"
        Me.cnewin.ReadOnly = True
        Me.cnewin.Size = New System.Drawing.Size(95, 40)
        Me.cnewin.TabIndex = 149
        Me.cnewin.Text = "0"
        Me.cnewin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cnewout
        '
        Me.cnewout.BackColor = System.Drawing.Color.White
        Me.cnewout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cnewout.ForeColor = System.Drawing.Color.Blue
        Me.cnewout.Location = New System.Drawing.Point(355, 23)
        Me.cnewout.MaxLength = 4
        Me.cnewout.Name = "cnewout"
        Me.cnewout.ReadOnly = True
        Me.cnewout.Size = New System.Drawing.Size(95, 40)
        Me.cnewout.TabIndex = 148
        Me.cnewout.Text = "0"
        Me.cnewout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bnewin
        '
        Me.bnewin.BackColor = System.Drawing.Color.White
        Me.bnewin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bnewin.Location = New System.Drawing.Point(181, 69)
        Me.bnewin.MaxLength = 4
        Me.bnewin.Name = "bnewin"
        Me.bnewin.ReadOnly = True
        Me.bnewin.Size = New System.Drawing.Size(95, 40)
        Me.bnewin.TabIndex = 141
        Me.bnewin.Text = "0"
        Me.bnewin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button2.Enabled = False
        Me.Button2.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(686, 386)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(115, 64)
        Me.Button2.TabIndex = 144
        Me.Button2.Text = "交班確認"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'userid
        '
        Me.userid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.userid.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.userid.ForeColor = System.Drawing.Color.Black
        Me.userid.Location = New System.Drawing.Point(703, 553)
        Me.userid.MaxLength = 4
        Me.userid.Name = "userid"
        Me.userid.ReadOnly = True
        Me.userid.Size = New System.Drawing.Size(247, 40)
        Me.userid.TabIndex = 160
        Me.userid.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label100
        '
        Me.label100.AutoSize = True
        Me.label100.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.label100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label100.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.label100.Location = New System.Drawing.Point(573, 556)
        Me.label100.Name = "label100"
        Me.label100.Size = New System.Drawing.Size(124, 27)
        Me.label100.TabIndex = 159
        Me.label100.Text = "登入者ID"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.bmachout)
        Me.GroupBox4.Controls.Add(Me.cmachin)
        Me.GroupBox4.Controls.Add(Me.cmachout)
        Me.GroupBox4.Controls.Add(Me.bmachin)
        Me.GroupBox4.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(11, 386)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(456, 115)
        Me.GroupBox4.TabIndex = 157
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "機台借補幣"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(23, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(138, 27)
        Me.Label11.TabIndex = 126
        Me.Label11.Text = "機台借出*"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(23, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(124, 27)
        Me.Label12.TabIndex = 128
        Me.Label12.Text = "機台補回"
        Me.Label12.Visible = False
        '
        'bmachout
        '
        Me.bmachout.BackColor = System.Drawing.Color.White
        Me.bmachout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bmachout.Location = New System.Drawing.Point(181, 23)
        Me.bmachout.MaxLength = 4
        Me.bmachout.Name = "bmachout"
        Me.bmachout.ReadOnly = True
        Me.bmachout.Size = New System.Drawing.Size(95, 40)
        Me.bmachout.TabIndex = 140
        Me.bmachout.Text = "0"
        Me.bmachout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmachin
        '
        Me.cmachin.BackColor = System.Drawing.Color.White
        Me.cmachin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cmachin.ForeColor = System.Drawing.Color.Blue
        Me.cmachin.Location = New System.Drawing.Point(355, 69)
        Me.cmachin.MaxLength = 4
        Me.cmachin.Name = "cmachin"
        Me.cmachin.ReadOnly = True
        Me.cmachin.Size = New System.Drawing.Size(95, 40)
        Me.cmachin.TabIndex = 149
        Me.cmachin.Text = "0"
        Me.cmachin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmachin.Visible = False
        '
        'cmachout
        '
        Me.cmachout.BackColor = System.Drawing.Color.White
        Me.cmachout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cmachout.ForeColor = System.Drawing.Color.Blue
        Me.cmachout.Location = New System.Drawing.Point(355, 23)
        Me.cmachout.MaxLength = 4
        Me.cmachout.Name = "cmachout"
        Me.cmachout.ReadOnly = True
        Me.cmachout.Size = New System.Drawing.Size(95, 40)
        Me.cmachout.TabIndex = 148
        Me.cmachout.Text = "0"
        Me.cmachout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bmachin
        '
        Me.bmachin.BackColor = System.Drawing.Color.White
        Me.bmachin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bmachin.Location = New System.Drawing.Point(181, 69)
        Me.bmachin.MaxLength = 4
        Me.bmachin.Name = "bmachin"
        Me.bmachin.ReadOnly = True
        Me.bmachin.Size = New System.Drawing.Size(95, 40)
        Me.bmachin.TabIndex = 141
        Me.bmachin.Text = "0"
        Me.bmachin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.bmachin.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.batmout)
        Me.GroupBox3.Controls.Add(Me.batmin)
        Me.GroupBox3.Controls.Add(Me.catmin)
        Me.GroupBox3.Controls.Add(Me.catmout)
        Me.GroupBox3.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(11, 261)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(456, 122)
        Me.GroupBox3.TabIndex = 156
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ATM兌幣機"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 27)
        Me.Label10.TabIndex = 124
        Me.Label10.Text = "兌幣用量*"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(8, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(138, 27)
        Me.Label15.TabIndex = 151
        Me.Label15.Text = "兌幣退回*"
        '
        'batmout
        '
        Me.batmout.BackColor = System.Drawing.Color.White
        Me.batmout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.batmout.Location = New System.Drawing.Point(181, 29)
        Me.batmout.MaxLength = 4
        Me.batmout.Name = "batmout"
        Me.batmout.ReadOnly = True
        Me.batmout.Size = New System.Drawing.Size(95, 40)
        Me.batmout.TabIndex = 137
        Me.batmout.Text = "0"
        Me.batmout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'batmin
        '
        Me.batmin.BackColor = System.Drawing.Color.White
        Me.batmin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.batmin.Location = New System.Drawing.Point(181, 75)
        Me.batmin.MaxLength = 4
        Me.batmin.Name = "batmin"
        Me.batmin.ReadOnly = True
        Me.batmin.Size = New System.Drawing.Size(95, 40)
        Me.batmin.TabIndex = 152
        Me.batmin.Text = "0"
        Me.batmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'catmin
        '
        Me.catmin.BackColor = System.Drawing.Color.White
        Me.catmin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.catmin.ForeColor = System.Drawing.Color.Blue
        Me.catmin.Location = New System.Drawing.Point(355, 75)
        Me.catmin.MaxLength = 4
        Me.catmin.Name = "catmin"
        Me.catmin.ReadOnly = True
        Me.catmin.Size = New System.Drawing.Size(95, 40)
        Me.catmin.TabIndex = 153
        Me.catmin.Text = "0"
        Me.catmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'catmout
        '
        Me.catmout.BackColor = System.Drawing.Color.White
        Me.catmout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.catmout.ForeColor = System.Drawing.Color.Blue
        Me.catmout.Location = New System.Drawing.Point(355, 29)
        Me.catmout.MaxLength = 4
        Me.catmout.Name = "catmout"
        Me.catmout.ReadOnly = True
        Me.catmout.Size = New System.Drawing.Size(95, 40)
        Me.catmout.TabIndex = 147
        Me.catmout.Text = "0"
        Me.catmout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.btrueout)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.bboothout)
        Me.GroupBox1.Controls.Add(Me.cboothout)
        Me.GroupBox1.Controls.Add(Me.bboothin)
        Me.GroupBox1.Controls.Add(Me.cboothin)
        Me.GroupBox1.Controls.Add(Me.ctrueout)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Font = New System.Drawing.Font("新細明體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 155)
        Me.GroupBox1.TabIndex = 155
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "兌幣台"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(23, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 27)
        Me.Label7.TabIndex = 118
        Me.Label7.Text = "櫃台用量"
        '
        'btrueout
        '
        Me.btrueout.BackColor = System.Drawing.Color.White
        Me.btrueout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.btrueout.Location = New System.Drawing.Point(178, 112)
        Me.btrueout.MaxLength = 4
        Me.btrueout.Name = "btrueout"
        Me.btrueout.ReadOnly = True
        Me.btrueout.Size = New System.Drawing.Size(95, 40)
        Me.btrueout.TabIndex = 154
        Me.btrueout.Text = "0"
        Me.btrueout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(23, 79)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 27)
        Me.Label8.TabIndex = 120
        Me.Label8.Text = "代幣退回"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(23, 123)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(138, 27)
        Me.Label9.TabIndex = 122
        Me.Label9.Text = "實際用量*"
        '
        'bboothout
        '
        Me.bboothout.BackColor = System.Drawing.Color.White
        Me.bboothout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bboothout.Location = New System.Drawing.Point(178, 23)
        Me.bboothout.MaxLength = 4
        Me.bboothout.Name = "bboothout"
        Me.bboothout.ReadOnly = True
        Me.bboothout.Size = New System.Drawing.Size(95, 40)
        Me.bboothout.TabIndex = 136
        Me.bboothout.Text = "0"
        Me.bboothout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboothout
        '
        Me.cboothout.BackColor = System.Drawing.Color.White
        Me.cboothout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cboothout.ForeColor = System.Drawing.Color.Blue
        Me.cboothout.Location = New System.Drawing.Point(355, 23)
        Me.cboothout.MaxLength = 4
        Me.cboothout.Name = "cboothout"
        Me.cboothout.ReadOnly = True
        Me.cboothout.Size = New System.Drawing.Size(95, 40)
        Me.cboothout.TabIndex = 150
        Me.cboothout.Text = "0"
        Me.cboothout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bboothin
        '
        Me.bboothin.BackColor = System.Drawing.Color.White
        Me.bboothin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bboothin.Location = New System.Drawing.Point(178, 66)
        Me.bboothin.MaxLength = 4
        Me.bboothin.Name = "bboothin"
        Me.bboothin.ReadOnly = True
        Me.bboothin.Size = New System.Drawing.Size(95, 40)
        Me.bboothin.TabIndex = 146
        Me.bboothin.Text = "0"
        Me.bboothin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboothin
        '
        Me.cboothin.BackColor = System.Drawing.Color.White
        Me.cboothin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.cboothin.ForeColor = System.Drawing.Color.Blue
        Me.cboothin.Location = New System.Drawing.Point(355, 66)
        Me.cboothin.MaxLength = 4
        Me.cboothin.Name = "cboothin"
        Me.cboothin.ReadOnly = True
        Me.cboothin.Size = New System.Drawing.Size(95, 40)
        Me.cboothin.TabIndex = 139
        Me.cboothin.Text = "0"
        Me.cboothin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctrueout
        '
        Me.ctrueout.BackColor = System.Drawing.Color.White
        Me.ctrueout.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.ctrueout.ForeColor = System.Drawing.Color.Blue
        Me.ctrueout.Location = New System.Drawing.Point(355, 110)
        Me.ctrueout.MaxLength = 4
        Me.ctrueout.Name = "ctrueout"
        Me.ctrueout.ReadOnly = True
        Me.ctrueout.Size = New System.Drawing.Size(95, 40)
        Me.ctrueout.TabIndex = 138
        Me.ctrueout.Text = "0"
        Me.ctrueout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.Label38)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.GroupBox7.Location = New System.Drawing.Point(-390, -232)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(1237, 619)
        Me.GroupBox7.TabIndex = 155
        Me.GroupBox7.TabStop = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(764, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 38)
        Me.Label27.TabIndex = 151
        Me.Label27.Text = "機台補回"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(461, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(54, 39)
        Me.Label28.TabIndex = 148
        Me.Label28.Text = "實際" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "用量"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(702, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(54, 40)
        Me.Label29.TabIndex = 150
        Me.Label29.Text = "機台借出"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(60, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(98, 39)
        Me.Label30.TabIndex = 144
        Me.Label30.Text = "營業日期"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(517, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(63, 39)
        Me.Label31.TabIndex = 149
        Me.Label31.Text = "兌幣機領用"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(161, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(115, 39)
        Me.Label32.TabIndex = 145
        Me.Label32.Text = "開箱數量"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(343, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 39)
        Me.Label33.TabIndex = 146
        Me.Label33.Text = "櫃台領用"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(403, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(54, 40)
        Me.Label34.TabIndex = 147
        Me.Label34.Text = "代幣" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "退回"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(282, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 40)
        Me.Label35.TabIndex = 153
        Me.Label35.Text = "買進賣出"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(581, 14)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 40)
        Me.Label36.TabIndex = 154
        Me.Label36.Text = "兌幣機退回"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label37.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(648, 15)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 38)
        Me.Label37.TabIndex = 155
        Me.Label37.Text = "公關用量"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label38.ForeColor = System.Drawing.Color.Blue
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(823, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 40)
        Me.Label38.TabIndex = 156
        Me.Label38.Text = "盤差數量"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label39.ForeColor = System.Drawing.Color.Blue
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(881, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(120, 39)
        Me.Label39.TabIndex = 152
        Me.Label39.Text = "結存數量"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button3.Font = New System.Drawing.Font("新細明體", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(555, 386)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(115, 64)
        Me.Button3.TabIndex = 145
        Me.Button3.Text = "取消離開"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'ctotal
        '
        Me.ctotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ctotal.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.ctotal.ForeColor = System.Drawing.Color.Blue
        Me.ctotal.Location = New System.Drawing.Point(366, 507)
        Me.ctotal.MaxLength = 4
        Me.ctotal.Name = "ctotal"
        Me.ctotal.ReadOnly = True
        Me.ctotal.Size = New System.Drawing.Size(95, 40)
        Me.ctotal.TabIndex = 143
        Me.ctotal.Text = "0"
        Me.ctotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btotal
        '
        Me.btotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btotal.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.btotal.Location = New System.Drawing.Point(192, 507)
        Me.btotal.MaxLength = 4
        Me.btotal.Name = "btotal"
        Me.btotal.ReadOnly = True
        Me.btotal.Size = New System.Drawing.Size(95, 40)
        Me.btotal.TabIndex = 142
        Me.btotal.Text = "0"
        Me.btotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ccoinin
        '
        Me.ccoinin.BackColor = System.Drawing.Color.White
        Me.ccoinin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.ccoinin.ForeColor = System.Drawing.Color.Blue
        Me.ccoinin.Location = New System.Drawing.Point(366, 54)
        Me.ccoinin.MaxLength = 4
        Me.ccoinin.Name = "ccoinin"
        Me.ccoinin.ReadOnly = True
        Me.ccoinin.Size = New System.Drawing.Size(95, 40)
        Me.ccoinin.TabIndex = 135
        Me.ccoinin.Text = "0"
        Me.ccoinin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'overtime
        '
        Me.overtime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.overtime.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.overtime.Location = New System.Drawing.Point(284, 553)
        Me.overtime.MaxLength = 4
        Me.overtime.Name = "overtime"
        Me.overtime.ReadOnly = True
        Me.overtime.Size = New System.Drawing.Size(274, 40)
        Me.overtime.TabIndex = 134
        Me.overtime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(126, 566)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 27)
        Me.Label14.TabIndex = 133
        Me.Label14.Text = "結帳時間"
        '
        'bcoinin
        '
        Me.bcoinin.BackColor = System.Drawing.Color.White
        Me.bcoinin.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.bcoinin.Location = New System.Drawing.Point(192, 54)
        Me.bcoinin.MaxLength = 4
        Me.bcoinin.Name = "bcoinin"
        Me.bcoinin.ReadOnly = True
        Me.bcoinin.Size = New System.Drawing.Size(95, 40)
        Me.bcoinin.TabIndex = 132
        Me.bcoinin.Text = "0"
        Me.bcoinin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(6, 518)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(180, 27)
        Me.Label13.TabIndex = 130
        Me.Label13.Text = "本日總異動數"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(210, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 27)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "包數"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(383, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 27)
        Me.Label5.TabIndex = 116
        Me.Label5.Text = "枚數"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(17, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 27)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "開箱數量*"
        '
        'credit
        '
        Me.credit.BackColor = System.Drawing.Color.White
        Me.credit.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.credit.ForeColor = System.Drawing.Color.Blue
        Me.credit.Location = New System.Drawing.Point(714, 455)
        Me.credit.MaxLength = 4
        Me.credit.Name = "credit"
        Me.credit.ReadOnly = True
        Me.credit.Size = New System.Drawing.Size(153, 40)
        Me.credit.TabIndex = 171
        Me.credit.Text = "0"
        Me.credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("新細明體", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label58.ForeColor = System.Drawing.Color.Blue
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(597, 460)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(111, 27)
        Me.Label58.TabIndex = 170
        Me.Label58.Text = "電子幣="
        '
        'sPrintPre
        '
        Me.sPrintPre.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.sPrintPre.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.sPrintPre.ClientSize = New System.Drawing.Size(400, 300)
        Me.sPrintPre.Document = Me.sPrintDoc
        Me.sPrintPre.Enabled = True
        Me.sPrintPre.Icon = CType(resources.GetObject("sPrintPre.Icon"), System.Drawing.Icon)
        Me.sPrintPre.Name = "sPrintPre"
        Me.sPrintPre.UseAntiAlias = True
        Me.sPrintPre.Visible = False
        '
        'sPrintDia
        '
        Me.sPrintDia.Document = Me.sPrintDoc
        Me.sPrintDia.UseEXDialog = True
        '
        'newtransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 702)
        Me.Controls.Add(Me.dailylist)
        Me.Controls.Add(Me.group1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "newtransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "交班結帳 "
        Me.dailylist.ResumeLayout(False)
        Me.dailylist.PerformLayout()
        CType(Me.Paycoin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.group1.ResumeLayout(False)
        Me.group1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
