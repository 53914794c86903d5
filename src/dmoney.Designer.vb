<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dmoney
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dmoney))
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ReadCoinA = New System.IO.Ports.SerialPort(Me.components)
        Me.ReadCoinB = New System.IO.Ports.SerialPort(Me.components)
        Me.CoinNOA = New System.Windows.Forms.GroupBox
        Me.CloseX = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Grid1 = New System.Windows.Forms.DataGridView
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.machnoa = New System.Windows.Forms.TextBox
        Me.machsera = New System.Windows.Forms.TextBox
        Me.closea = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.reada = New System.Windows.Forms.Button
        Me.TNdatea = New System.Windows.Forms.MaskedTextBox
        Me.Zeroa = New System.Windows.Forms.Button
        Me.changea = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.machinea = New System.Windows.Forms.TextBox
        Me.Kinda = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.premetera = New System.Windows.Forms.Label
        Me.vdatedowna = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.machida = New System.Windows.Forms.TextBox
        Me.vdateupa = New System.Windows.Forms.Button
        Me.machno1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.machine1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.machser1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.machfl1 = New System.Windows.Forms.TextBox
        Me.CoinNOB = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Grid2 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.machnob = New System.Windows.Forms.TextBox
        Me.machserb = New System.Windows.Forms.TextBox
        Me.closeb = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.readb = New System.Windows.Forms.Button
        Me.TNdateb = New System.Windows.Forms.MaskedTextBox
        Me.Zerob = New System.Windows.Forms.Button
        Me.changeb = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.machineb = New System.Windows.Forms.TextBox
        Me.Kindb = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.premeterb = New System.Windows.Forms.Label
        Me.vdatedownb = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.machidb = New System.Windows.Forms.TextBox
        Me.vdateupb = New System.Windows.Forms.Button
        Me.machno2 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.machine2 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.machser2 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.machfl2 = New System.Windows.Forms.TextBox
        Me.CoinNOA.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CoinNOB.SuspendLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CoinNOA
        '
        Me.CoinNOA.Controls.Add(Me.CloseX)
        Me.CoinNOA.Controls.Add(Me.Label13)
        Me.CoinNOA.Controls.Add(Me.Grid1)
        Me.CoinNOA.Controls.Add(Me.machnoa)
        Me.CoinNOA.Controls.Add(Me.machsera)
        Me.CoinNOA.Controls.Add(Me.closea)
        Me.CoinNOA.Controls.Add(Me.Label15)
        Me.CoinNOA.Controls.Add(Me.Label5)
        Me.CoinNOA.Controls.Add(Me.reada)
        Me.CoinNOA.Controls.Add(Me.TNdatea)
        Me.CoinNOA.Controls.Add(Me.Zeroa)
        Me.CoinNOA.Controls.Add(Me.changea)
        Me.CoinNOA.Controls.Add(Me.Label8)
        Me.CoinNOA.Controls.Add(Me.machinea)
        Me.CoinNOA.Controls.Add(Me.Kinda)
        Me.CoinNOA.Controls.Add(Me.Label9)
        Me.CoinNOA.Controls.Add(Me.premetera)
        Me.CoinNOA.Controls.Add(Me.vdatedowna)
        Me.CoinNOA.Controls.Add(Me.Label12)
        Me.CoinNOA.Controls.Add(Me.machida)
        Me.CoinNOA.Controls.Add(Me.vdateupa)
        Me.CoinNOA.Controls.Add(Me.machno1)
        Me.CoinNOA.Controls.Add(Me.Label7)
        Me.CoinNOA.Controls.Add(Me.Label6)
        Me.CoinNOA.Controls.Add(Me.machine1)
        Me.CoinNOA.Controls.Add(Me.Label10)
        Me.CoinNOA.Controls.Add(Me.machser1)
        Me.CoinNOA.Controls.Add(Me.Label11)
        Me.CoinNOA.Controls.Add(Me.machfl1)
        resources.ApplyResources(Me.CoinNOA, "CoinNOA")
        Me.CoinNOA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CoinNOA.Name = "CoinNOA"
        Me.CoinNOA.TabStop = False
        '
        'CloseX
        '
        Me.CloseX.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.CloseX, "CloseX")
        Me.CloseX.Name = "CloseX"
        Me.CloseX.UseVisualStyleBackColor = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeColumns = False
        Me.Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column3, Me.Column9, Me.Column10, Me.Column2, Me.Column4, Me.Column5, Me.Column1, Me.Column7, Me.Column8, Me.Column11})
        Me.Grid1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.Grid1, "Grid1")
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowTemplate.Height = 24
        '
        'Column6
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column9
        '
        resources.ApplyResources(Me.Column9, "Column9")
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column10
        '
        resources.ApplyResources(Me.Column10, "Column10")
        Me.Column10.Name = "Column10"
        Me.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column8
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column11
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(Me.Column11, "Column11")
        Me.Column11.Name = "Column11"
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'machnoa
        '
        Me.machnoa.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machnoa, "machnoa")
        Me.machnoa.Name = "machnoa"
        '
        'machsera
        '
        Me.machsera.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machsera, "machsera")
        Me.machsera.Name = "machsera"
        '
        'closea
        '
        Me.closea.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.closea, "closea")
        Me.closea.Name = "closea"
        Me.closea.UseVisualStyleBackColor = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'reada
        '
        Me.reada.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.reada, "reada")
        Me.reada.Name = "reada"
        Me.reada.UseVisualStyleBackColor = False
        '
        'TNdatea
        '
        resources.ApplyResources(Me.TNdatea, "TNdatea")
        Me.TNdatea.Name = "TNdatea"
        Me.TNdatea.ValidatingType = GetType(Date)
        '
        'Zeroa
        '
        Me.Zeroa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Zeroa, "Zeroa")
        Me.Zeroa.Name = "Zeroa"
        Me.Zeroa.UseVisualStyleBackColor = False
        '
        'changea
        '
        Me.changea.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.changea, "changea")
        Me.changea.Name = "changea"
        Me.changea.UseVisualStyleBackColor = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'machinea
        '
        Me.machinea.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machinea, "machinea")
        Me.machinea.Name = "machinea"
        Me.machinea.ReadOnly = True
        '
        'Kinda
        '
        Me.Kinda.BackColor = System.Drawing.Color.Silver
        Me.Kinda.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Kinda, "Kinda")
        Me.Kinda.Name = "Kinda"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'premetera
        '
        Me.premetera.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.premetera.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.premetera, "premetera")
        Me.premetera.Name = "premetera"
        '
        'vdatedowna
        '
        Me.vdatedowna.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.vdatedowna, "vdatedowna")
        Me.vdatedowna.Name = "vdatedowna"
        Me.vdatedowna.UseVisualStyleBackColor = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'machida
        '
        Me.machida.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machida, "machida")
        Me.machida.Name = "machida"
        '
        'vdateupa
        '
        Me.vdateupa.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.vdateupa, "vdateupa")
        Me.vdateupa.Name = "vdateupa"
        Me.vdateupa.UseVisualStyleBackColor = False
        '
        'machno1
        '
        Me.machno1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machno1, "machno1")
        Me.machno1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machno1.Name = "machno1"
        Me.machno1.ReadOnly = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'machine1
        '
        Me.machine1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machine1, "machine1")
        Me.machine1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machine1.Name = "machine1"
        Me.machine1.ReadOnly = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'machser1
        '
        Me.machser1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machser1, "machser1")
        Me.machser1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machser1.Name = "machser1"
        Me.machser1.ReadOnly = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'machfl1
        '
        Me.machfl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machfl1, "machfl1")
        Me.machfl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machfl1.Name = "machfl1"
        Me.machfl1.ReadOnly = True
        '
        'CoinNOB
        '
        Me.CoinNOB.Controls.Add(Me.Label1)
        Me.CoinNOB.Controls.Add(Me.Grid2)
        Me.CoinNOB.Controls.Add(Me.machnob)
        Me.CoinNOB.Controls.Add(Me.machserb)
        Me.CoinNOB.Controls.Add(Me.closeb)
        Me.CoinNOB.Controls.Add(Me.Label2)
        Me.CoinNOB.Controls.Add(Me.Label3)
        Me.CoinNOB.Controls.Add(Me.readb)
        Me.CoinNOB.Controls.Add(Me.TNdateb)
        Me.CoinNOB.Controls.Add(Me.Zerob)
        Me.CoinNOB.Controls.Add(Me.changeb)
        Me.CoinNOB.Controls.Add(Me.Label4)
        Me.CoinNOB.Controls.Add(Me.machineb)
        Me.CoinNOB.Controls.Add(Me.Kindb)
        Me.CoinNOB.Controls.Add(Me.Label16)
        Me.CoinNOB.Controls.Add(Me.premeterb)
        Me.CoinNOB.Controls.Add(Me.vdatedownb)
        Me.CoinNOB.Controls.Add(Me.Label18)
        Me.CoinNOB.Controls.Add(Me.machidb)
        Me.CoinNOB.Controls.Add(Me.vdateupb)
        Me.CoinNOB.Controls.Add(Me.machno2)
        Me.CoinNOB.Controls.Add(Me.Label19)
        Me.CoinNOB.Controls.Add(Me.Label20)
        Me.CoinNOB.Controls.Add(Me.machine2)
        Me.CoinNOB.Controls.Add(Me.Label21)
        Me.CoinNOB.Controls.Add(Me.machser2)
        Me.CoinNOB.Controls.Add(Me.Label22)
        Me.CoinNOB.Controls.Add(Me.machfl2)
        resources.ApplyResources(Me.CoinNOB, "CoinNOB")
        Me.CoinNOB.ForeColor = System.Drawing.Color.Red
        Me.CoinNOB.Name = "CoinNOB"
        Me.CoinNOB.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Grid2
        '
        Me.Grid2.AllowUserToAddRows = False
        Me.Grid2.AllowUserToDeleteRows = False
        Me.Grid2.AllowUserToResizeColumns = False
        Me.Grid2.AllowUserToResizeRows = False
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle22
        Me.Grid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        Me.Grid2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.Grid2, "Grid2")
        Me.Grid2.Name = "Grid2"
        Me.Grid2.RowTemplate.Height = 24
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'machnob
        '
        Me.machnob.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machnob, "machnob")
        Me.machnob.Name = "machnob"
        '
        'machserb
        '
        Me.machserb.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machserb, "machserb")
        Me.machserb.Name = "machserb"
        '
        'closeb
        '
        Me.closeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.closeb, "closeb")
        Me.closeb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeb.Name = "closeb"
        Me.closeb.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'readb
        '
        Me.readb.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.readb, "readb")
        Me.readb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.readb.Name = "readb"
        Me.readb.UseVisualStyleBackColor = False
        '
        'TNdateb
        '
        resources.ApplyResources(Me.TNdateb, "TNdateb")
        Me.TNdateb.Name = "TNdateb"
        Me.TNdateb.ValidatingType = GetType(Date)
        '
        'Zerob
        '
        Me.Zerob.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Zerob, "Zerob")
        Me.Zerob.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Zerob.Name = "Zerob"
        Me.Zerob.UseVisualStyleBackColor = False
        '
        'changeb
        '
        Me.changeb.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.changeb, "changeb")
        Me.changeb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.changeb.Name = "changeb"
        Me.changeb.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'machineb
        '
        Me.machineb.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machineb, "machineb")
        Me.machineb.Name = "machineb"
        Me.machineb.ReadOnly = True
        '
        'Kindb
        '
        Me.Kindb.BackColor = System.Drawing.Color.Yellow
        Me.Kindb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Kindb, "Kindb")
        Me.Kindb.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Kindb.Name = "Kindb"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'premeterb
        '
        Me.premeterb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.premeterb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.premeterb.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.premeterb, "premeterb")
        Me.premeterb.ForeColor = System.Drawing.Color.Blue
        Me.premeterb.Name = "premeterb"
        '
        'vdatedownb
        '
        Me.vdatedownb.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.vdatedownb, "vdatedownb")
        Me.vdatedownb.Name = "vdatedownb"
        Me.vdatedownb.UseVisualStyleBackColor = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'machidb
        '
        Me.machidb.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machidb, "machidb")
        Me.machidb.Name = "machidb"
        '
        'vdateupb
        '
        Me.vdateupb.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.vdateupb, "vdateupb")
        Me.vdateupb.Name = "vdateupb"
        Me.vdateupb.UseVisualStyleBackColor = False
        '
        'machno2
        '
        Me.machno2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machno2, "machno2")
        Me.machno2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machno2.Name = "machno2"
        Me.machno2.ReadOnly = True
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'machine2
        '
        Me.machine2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machine2, "machine2")
        Me.machine2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machine2.Name = "machine2"
        Me.machine2.ReadOnly = True
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'machser2
        '
        Me.machser2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machser2, "machser2")
        Me.machser2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machser2.Name = "machser2"
        Me.machser2.ReadOnly = True
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'machfl2
        '
        Me.machfl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machfl2, "machfl2")
        Me.machfl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machfl2.Name = "machfl2"
        Me.machfl2.ReadOnly = True
        '
        'dmoney
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CoinNOB)
        Me.Controls.Add(Me.CoinNOA)
        Me.Name = "dmoney"
        Me.CoinNOA.ResumeLayout(False)
        Me.CoinNOA.PerformLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CoinNOB.ResumeLayout(False)
        Me.CoinNOB.PerformLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReadCoinA As System.IO.Ports.SerialPort
    Friend WithEvents ReadCoinB As System.IO.Ports.SerialPort
    Friend WithEvents CoinNOA As System.Windows.Forms.GroupBox
    Friend WithEvents machno1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents machine1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents machser1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents machfl1 As System.Windows.Forms.TextBox
    Friend WithEvents closea As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents reada As System.Windows.Forms.Button
    Friend WithEvents TNdatea As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Zeroa As System.Windows.Forms.Button
    Friend WithEvents changea As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents machinea As System.Windows.Forms.TextBox
    Friend WithEvents Kinda As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents premetera As System.Windows.Forms.Label
    Friend WithEvents vdatedowna As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents machida As System.Windows.Forms.TextBox
    Friend WithEvents vdateupa As System.Windows.Forms.Button
    Friend WithEvents machnoa As System.Windows.Forms.TextBox
    Friend WithEvents machsera As System.Windows.Forms.TextBox
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CoinNOB As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grid2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents machnob As System.Windows.Forms.TextBox
    Friend WithEvents machserb As System.Windows.Forms.TextBox
    Friend WithEvents closeb As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents readb As System.Windows.Forms.Button
    Friend WithEvents TNdateb As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Zerob As System.Windows.Forms.Button
    Friend WithEvents changeb As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents machineb As System.Windows.Forms.TextBox
    Friend WithEvents Kindb As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents premeterb As System.Windows.Forms.Label
    Friend WithEvents vdatedownb As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents machidb As System.Windows.Forms.TextBox
    Friend WithEvents vdateupb As System.Windows.Forms.Button
    Friend WithEvents machno2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents machine2 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents machser2 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents machfl2 As System.Windows.Forms.TextBox
    Friend WithEvents CloseX As System.Windows.Forms.Button
End Class
