<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cashmoney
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cashmoney))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ReadCoin = New System.IO.Ports.SerialPort(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Kind = New System.Windows.Forms.Label()
        Me.premeter = New System.Windows.Forms.Label()
        Me.tencum = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.machno1 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tenback = New System.Windows.Forms.Button()
        Me.tenkey0 = New System.Windows.Forms.Button()
        Me.MachList = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.machser = New System.Windows.Forms.TextBox()
        Me.machfl = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.userid = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.readmeter = New System.Windows.Forms.GroupBox()
        Me.machid = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.machno = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.machserno = New System.Windows.Forms.TextBox()
        Me.machine = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.machine1 = New System.Windows.Forms.TextBox()
        Me.chok = New System.Windows.Forms.Button()
        Me.vdateup = New System.Windows.Forms.Button()
        Me.vdatedown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tenkey9 = New System.Windows.Forms.Button()
        Me.tenkey8 = New System.Windows.Forms.Button()
        Me.tenkey7 = New System.Windows.Forms.Button()
        Me.tenkey6 = New System.Windows.Forms.Button()
        Me.tenkey5 = New System.Windows.Forms.Button()
        Me.tenkey4 = New System.Windows.Forms.Button()
        Me.tenkey3 = New System.Windows.Forms.Button()
        Me.tenkey2 = New System.Windows.Forms.Button()
        Me.tenkey1 = New System.Windows.Forms.Button()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TNdate = New System.Windows.Forms.MaskedTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.machid1 = New System.Windows.Forms.TextBox()
        Me.machser1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.machfl1 = New System.Windows.Forms.TextBox()
        Me.CloseX = New System.Windows.Forms.Button()
        Me.coinprice = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cashno = New System.Windows.Forms.Label()
        Me.dollaritem = New System.Windows.Forms.GroupBox()
        Me.cashd10 = New System.Windows.Forms.RadioButton()
        Me.cashd5 = New System.Windows.Forms.RadioButton()
        Me.cashd1 = New System.Windows.Forms.RadioButton()
        Me.readmeter.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.dollaritem.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Kind
        '
        Me.Kind.BackColor = System.Drawing.Color.Silver
        Me.Kind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Kind, "Kind")
        Me.Kind.Name = "Kind"
        '
        'premeter
        '
        Me.premeter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.premeter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.premeter, "premeter")
        Me.premeter.Name = "premeter"
        '
        'tencum
        '
        Me.tencum.BackColor = System.Drawing.Color.White
        Me.tencum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.tencum, "tencum")
        Me.tencum.ForeColor = System.Drawing.Color.Black
        Me.tencum.Name = "tencum"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'machno1
        '
        Me.machno1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machno1, "machno1")
        Me.machno1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machno1.Name = "machno1"
        Me.machno1.ReadOnly = True
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button15.Name = "Button15"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'tenback
        '
        Me.tenback.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenback, "tenback")
        Me.tenback.ForeColor = System.Drawing.Color.Navy
        Me.tenback.Name = "tenback"
        Me.tenback.UseVisualStyleBackColor = False
        '
        'tenkey0
        '
        Me.tenkey0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey0, "tenkey0")
        Me.tenkey0.ForeColor = System.Drawing.Color.Navy
        Me.tenkey0.Name = "tenkey0"
        Me.tenkey0.UseVisualStyleBackColor = False
        '
        'MachList
        '
        Me.MachList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.MachList, "MachList")
        Me.MachList.FormattingEnabled = True
        Me.MachList.Name = "MachList"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'machser
        '
        Me.machser.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machser, "machser")
        Me.machser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machser.Name = "machser"
        Me.machser.ReadOnly = True
        '
        'machfl
        '
        Me.machfl.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machfl, "machfl")
        Me.machfl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machfl.Name = "machfl"
        Me.machfl.ReadOnly = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'userid
        '
        Me.userid.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.userid, "userid")
        Me.userid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.userid.Name = "userid"
        Me.userid.ReadOnly = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'readmeter
        '
        Me.readmeter.Controls.Add(Me.Label8)
        Me.readmeter.Controls.Add(Me.userid)
        Me.readmeter.Controls.Add(Me.Label9)
        Me.readmeter.Controls.Add(Me.machid)
        Me.readmeter.Controls.Add(Me.Label2)
        Me.readmeter.Controls.Add(Me.machno)
        Me.readmeter.Controls.Add(Me.Label15)
        Me.readmeter.Controls.Add(Me.machserno)
        Me.readmeter.Controls.Add(Me.machine)
        Me.readmeter.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.readmeter, "readmeter")
        Me.readmeter.Name = "readmeter"
        Me.readmeter.TabStop = False
        '
        'machid
        '
        Me.machid.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machid, "machid")
        Me.machid.Name = "machid"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'machno
        '
        Me.machno.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machno, "machno")
        Me.machno.Name = "machno"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'machserno
        '
        Me.machserno.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machserno, "machserno")
        Me.machserno.Name = "machserno"
        '
        'machine
        '
        Me.machine.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machine, "machine")
        Me.machine.Name = "machine"
        Me.machine.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'machine1
        '
        Me.machine1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machine1, "machine1")
        Me.machine1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machine1.Name = "machine1"
        Me.machine1.ReadOnly = True
        '
        'chok
        '
        Me.chok.BackColor = System.Drawing.Color.Cyan
        resources.ApplyResources(Me.chok, "chok")
        Me.chok.ForeColor = System.Drawing.Color.Navy
        Me.chok.Name = "chok"
        Me.chok.UseVisualStyleBackColor = False
        '
        'vdateup
        '
        Me.vdateup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.vdateup, "vdateup")
        Me.vdateup.Name = "vdateup"
        Me.vdateup.UseVisualStyleBackColor = False
        '
        'vdatedown
        '
        Me.vdatedown.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.vdatedown, "vdatedown")
        Me.vdatedown.Name = "vdatedown"
        Me.vdatedown.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.tencum)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.chok)
        Me.Panel2.Controls.Add(Me.Button15)
        Me.Panel2.Controls.Add(Me.tenback)
        Me.Panel2.Controls.Add(Me.tenkey0)
        Me.Panel2.Controls.Add(Me.tenkey9)
        Me.Panel2.Controls.Add(Me.tenkey8)
        Me.Panel2.Controls.Add(Me.tenkey7)
        Me.Panel2.Controls.Add(Me.tenkey6)
        Me.Panel2.Controls.Add(Me.tenkey5)
        Me.Panel2.Controls.Add(Me.tenkey4)
        Me.Panel2.Controls.Add(Me.tenkey3)
        Me.Panel2.Controls.Add(Me.tenkey2)
        Me.Panel2.Controls.Add(Me.tenkey1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'tenkey9
        '
        Me.tenkey9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey9, "tenkey9")
        Me.tenkey9.ForeColor = System.Drawing.Color.Navy
        Me.tenkey9.Name = "tenkey9"
        Me.tenkey9.UseVisualStyleBackColor = False
        '
        'tenkey8
        '
        Me.tenkey8.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey8, "tenkey8")
        Me.tenkey8.ForeColor = System.Drawing.Color.Navy
        Me.tenkey8.Name = "tenkey8"
        Me.tenkey8.UseVisualStyleBackColor = False
        '
        'tenkey7
        '
        Me.tenkey7.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey7, "tenkey7")
        Me.tenkey7.ForeColor = System.Drawing.Color.Navy
        Me.tenkey7.Name = "tenkey7"
        Me.tenkey7.UseVisualStyleBackColor = False
        '
        'tenkey6
        '
        Me.tenkey6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey6, "tenkey6")
        Me.tenkey6.ForeColor = System.Drawing.Color.Navy
        Me.tenkey6.Name = "tenkey6"
        Me.tenkey6.UseVisualStyleBackColor = False
        '
        'tenkey5
        '
        Me.tenkey5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey5, "tenkey5")
        Me.tenkey5.ForeColor = System.Drawing.Color.Navy
        Me.tenkey5.Name = "tenkey5"
        Me.tenkey5.UseVisualStyleBackColor = False
        '
        'tenkey4
        '
        Me.tenkey4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey4, "tenkey4")
        Me.tenkey4.ForeColor = System.Drawing.Color.Navy
        Me.tenkey4.Name = "tenkey4"
        Me.tenkey4.UseVisualStyleBackColor = False
        '
        'tenkey3
        '
        Me.tenkey3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey3, "tenkey3")
        Me.tenkey3.ForeColor = System.Drawing.Color.Navy
        Me.tenkey3.Name = "tenkey3"
        Me.tenkey3.UseVisualStyleBackColor = False
        '
        'tenkey2
        '
        Me.tenkey2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey2, "tenkey2")
        Me.tenkey2.ForeColor = System.Drawing.Color.Navy
        Me.tenkey2.Name = "tenkey2"
        Me.tenkey2.UseVisualStyleBackColor = False
        '
        'tenkey1
        '
        Me.tenkey1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.tenkey1, "tenkey1")
        Me.tenkey1.ForeColor = System.Drawing.Color.Navy
        Me.tenkey1.Name = "tenkey1"
        Me.tenkey1.UseVisualStyleBackColor = False
        '
        'Column8
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Column11
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Column11, "Column11")
        Me.Column11.Name = "Column11"
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TNdate
        '
        resources.ApplyResources(Me.TNdate, "TNdate")
        Me.TNdate.Name = "TNdate"
        Me.TNdate.ValidatingType = GetType(Date)
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Column7
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeColumns = False
        Me.Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column3, Me.Column9, Me.Column10, Me.Column2, Me.Column4, Me.Column5, Me.Column1, Me.Column7, Me.Column8, Me.Column11})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid1.DefaultCellStyle = DataGridViewCellStyle10
        Me.Grid1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.Grid1, "Grid1")
        Me.Grid1.Name = "Grid1"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.Grid1.RowTemplate.Height = 24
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
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'machid1
        '
        Me.machid1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machid1, "machid1")
        Me.machid1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machid1.Name = "machid1"
        Me.machid1.ReadOnly = True
        '
        'machser1
        '
        Me.machser1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machser1, "machser1")
        Me.machser1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machser1.Name = "machser1"
        Me.machser1.ReadOnly = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.machfl1)
        Me.Panel1.Controls.Add(Me.machid1)
        Me.Panel1.Controls.Add(Me.machser1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.MachList)
        Me.Panel1.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'machfl1
        '
        Me.machfl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.machfl1, "machfl1")
        Me.machfl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.machfl1.Name = "machfl1"
        Me.machfl1.ReadOnly = True
        '
        'CloseX
        '
        Me.CloseX.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.CloseX, "CloseX")
        Me.CloseX.Name = "CloseX"
        Me.CloseX.UseVisualStyleBackColor = False
        '
        'coinprice
        '
        Me.coinprice.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.coinprice, "coinprice")
        Me.coinprice.Name = "coinprice"
        Me.coinprice.ReadOnly = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'cashno
        '
        Me.cashno.BackColor = System.Drawing.Color.White
        Me.cashno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.cashno, "cashno")
        Me.cashno.Name = "cashno"
        '
        'dollaritem
        '
        Me.dollaritem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dollaritem.Controls.Add(Me.cashd10)
        Me.dollaritem.Controls.Add(Me.cashno)
        Me.dollaritem.Controls.Add(Me.cashd5)
        Me.dollaritem.Controls.Add(Me.cashd1)
        resources.ApplyResources(Me.dollaritem, "dollaritem")
        Me.dollaritem.ForeColor = System.Drawing.Color.Black
        Me.dollaritem.Name = "dollaritem"
        Me.dollaritem.TabStop = False
        '
        'cashd10
        '
        resources.ApplyResources(Me.cashd10, "cashd10")
        Me.cashd10.Name = "cashd10"
        Me.cashd10.UseVisualStyleBackColor = True
        '
        'cashd5
        '
        resources.ApplyResources(Me.cashd5, "cashd5")
        Me.cashd5.Name = "cashd5"
        Me.cashd5.UseVisualStyleBackColor = True
        '
        'cashd1
        '
        resources.ApplyResources(Me.cashd1, "cashd1")
        Me.cashd1.Checked = True
        Me.cashd1.Name = "cashd1"
        Me.cashd1.TabStop = True
        Me.cashd1.UseVisualStyleBackColor = True
        '
        'cashmoney
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.coinprice)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Kind)
        Me.Controls.Add(Me.premeter)
        Me.Controls.Add(Me.machno1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.machser)
        Me.Controls.Add(Me.machfl)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.readmeter)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.machine1)
        Me.Controls.Add(Me.vdateup)
        Me.Controls.Add(Me.vdatedown)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TNdate)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.CloseX)
        Me.Controls.Add(Me.dollaritem)
        Me.Name = "cashmoney"
        Me.readmeter.ResumeLayout(False)
        Me.readmeter.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.dollaritem.ResumeLayout(False)
        Me.dollaritem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ReadCoin As System.IO.Ports.SerialPort
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Kind As System.Windows.Forms.Label
    Friend WithEvents premeter As System.Windows.Forms.Label
    Friend WithEvents tencum As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents machno1 As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tenback As System.Windows.Forms.Button
    Friend WithEvents tenkey0 As System.Windows.Forms.Button
    Friend WithEvents MachList As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents machser As System.Windows.Forms.TextBox
    Friend WithEvents machfl As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents userid As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents readmeter As System.Windows.Forms.GroupBox
    Friend WithEvents machid As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents machno As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents machserno As System.Windows.Forms.TextBox
    Friend WithEvents machine As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents machine1 As System.Windows.Forms.TextBox
    Friend WithEvents chok As System.Windows.Forms.Button
    Friend WithEvents vdateup As System.Windows.Forms.Button
    Friend WithEvents vdatedown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tenkey9 As System.Windows.Forms.Button
    Friend WithEvents tenkey8 As System.Windows.Forms.Button
    Friend WithEvents tenkey7 As System.Windows.Forms.Button
    Friend WithEvents tenkey6 As System.Windows.Forms.Button
    Friend WithEvents tenkey5 As System.Windows.Forms.Button
    Friend WithEvents tenkey4 As System.Windows.Forms.Button
    Friend WithEvents tenkey3 As System.Windows.Forms.Button
    Friend WithEvents tenkey2 As System.Windows.Forms.Button
    Friend WithEvents tenkey1 As System.Windows.Forms.Button
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TNdate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents machid1 As System.Windows.Forms.TextBox
    Friend WithEvents machser1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents machfl1 As System.Windows.Forms.TextBox
    Friend WithEvents CloseX As System.Windows.Forms.Button
    Friend WithEvents coinprice As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cashno As System.Windows.Forms.Label
    Friend WithEvents dollaritem As System.Windows.Forms.GroupBox
    Friend WithEvents cashd10 As System.Windows.Forms.RadioButton
    Friend WithEvents cashd5 As System.Windows.Forms.RadioButton
    Friend WithEvents cashd1 As System.Windows.Forms.RadioButton
End Class
