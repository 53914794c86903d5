<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class userid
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(userid))
        Me.lv12 = New System.Windows.Forms.CheckBox()
        Me.lv09 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.usercode = New System.Windows.Forms.TextBox()
        Me.cname = New System.Windows.Forms.TextBox()
        Me.id = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lv21 = New System.Windows.Forms.CheckBox()
        Me.lv18 = New System.Windows.Forms.CheckBox()
        Me.lv15 = New System.Windows.Forms.CheckBox()
        Me.lv20 = New System.Windows.Forms.CheckBox()
        Me.lv17 = New System.Windows.Forms.CheckBox()
        Me.lv14 = New System.Windows.Forms.CheckBox()
        Me.lv16 = New System.Windows.Forms.CheckBox()
        Me.lv19 = New System.Windows.Forms.CheckBox()
        Me.lv13 = New System.Windows.Forms.CheckBox()
        Me.lv06 = New System.Windows.Forms.CheckBox()
        Me.lv03 = New System.Windows.Forms.CheckBox()
        Me.lv11 = New System.Windows.Forms.CheckBox()
        Me.lv08 = New System.Windows.Forms.CheckBox()
        Me.lv05 = New System.Windows.Forms.CheckBox()
        Me.lv02 = New System.Windows.Forms.CheckBox()
        Me.lv10 = New System.Windows.Forms.CheckBox()
        Me.lv04 = New System.Windows.Forms.CheckBox()
        Me.lv07 = New System.Windows.Forms.CheckBox()
        Me.lv01 = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.receiptname = New System.Windows.Forms.ComboBox()
        Me.DirPrint = New System.Drawing.Printing.PrintDocument()
        Me.sPrintDoc = New System.Drawing.Printing.PrintDocument()
        Me.sPrintPre = New System.Windows.Forms.PrintPreviewDialog()
        Me.sPrintDia = New System.Windows.Forms.PrintDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lv12
        '
        resources.ApplyResources(Me.lv12, "lv12")
        Me.lv12.Name = "lv12"
        Me.lv12.UseVisualStyleBackColor = True
        '
        'lv09
        '
        resources.ApplyResources(Me.lv09, "lv09")
        Me.lv09.Name = "lv09"
        Me.lv09.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.usercode)
        Me.GroupBox1.Controls.Add(Me.cname)
        Me.GroupBox1.Controls.Add(Me.id)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'usercode
        '
        resources.ApplyResources(Me.usercode, "usercode")
        Me.usercode.Name = "usercode"
        '
        'cname
        '
        resources.ApplyResources(Me.cname, "cname")
        Me.cname.Name = "cname"
        '
        'id
        '
        resources.ApplyResources(Me.id, "id")
        Me.id.Name = "id"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lv21)
        Me.GroupBox3.Controls.Add(Me.lv18)
        Me.GroupBox3.Controls.Add(Me.lv15)
        Me.GroupBox3.Controls.Add(Me.lv20)
        Me.GroupBox3.Controls.Add(Me.lv17)
        Me.GroupBox3.Controls.Add(Me.lv14)
        Me.GroupBox3.Controls.Add(Me.lv16)
        Me.GroupBox3.Controls.Add(Me.lv19)
        Me.GroupBox3.Controls.Add(Me.lv13)
        Me.GroupBox3.Controls.Add(Me.lv12)
        Me.GroupBox3.Controls.Add(Me.lv09)
        Me.GroupBox3.Controls.Add(Me.lv06)
        Me.GroupBox3.Controls.Add(Me.lv03)
        Me.GroupBox3.Controls.Add(Me.lv11)
        Me.GroupBox3.Controls.Add(Me.lv08)
        Me.GroupBox3.Controls.Add(Me.lv05)
        Me.GroupBox3.Controls.Add(Me.lv02)
        Me.GroupBox3.Controls.Add(Me.lv10)
        Me.GroupBox3.Controls.Add(Me.lv04)
        Me.GroupBox3.Controls.Add(Me.lv07)
        Me.GroupBox3.Controls.Add(Me.lv01)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lv21
        '
        resources.ApplyResources(Me.lv21, "lv21")
        Me.lv21.Name = "lv21"
        Me.lv21.UseVisualStyleBackColor = True
        '
        'lv18
        '
        resources.ApplyResources(Me.lv18, "lv18")
        Me.lv18.Name = "lv18"
        Me.lv18.UseVisualStyleBackColor = True
        '
        'lv15
        '
        resources.ApplyResources(Me.lv15, "lv15")
        Me.lv15.Name = "lv15"
        Me.lv15.UseVisualStyleBackColor = True
        '
        'lv20
        '
        resources.ApplyResources(Me.lv20, "lv20")
        Me.lv20.Name = "lv20"
        Me.lv20.UseVisualStyleBackColor = True
        '
        'lv17
        '
        resources.ApplyResources(Me.lv17, "lv17")
        Me.lv17.Name = "lv17"
        Me.lv17.UseVisualStyleBackColor = True
        '
        'lv14
        '
        resources.ApplyResources(Me.lv14, "lv14")
        Me.lv14.Name = "lv14"
        Me.lv14.UseVisualStyleBackColor = True
        '
        'lv16
        '
        resources.ApplyResources(Me.lv16, "lv16")
        Me.lv16.Name = "lv16"
        Me.lv16.UseVisualStyleBackColor = True
        '
        'lv19
        '
        resources.ApplyResources(Me.lv19, "lv19")
        Me.lv19.Name = "lv19"
        Me.lv19.UseVisualStyleBackColor = True
        '
        'lv13
        '
        resources.ApplyResources(Me.lv13, "lv13")
        Me.lv13.Name = "lv13"
        Me.lv13.UseVisualStyleBackColor = True
        '
        'lv06
        '
        resources.ApplyResources(Me.lv06, "lv06")
        Me.lv06.Name = "lv06"
        Me.lv06.UseVisualStyleBackColor = True
        '
        'lv03
        '
        resources.ApplyResources(Me.lv03, "lv03")
        Me.lv03.Name = "lv03"
        Me.lv03.UseVisualStyleBackColor = True
        '
        'lv11
        '
        resources.ApplyResources(Me.lv11, "lv11")
        Me.lv11.Name = "lv11"
        Me.lv11.UseVisualStyleBackColor = True
        '
        'lv08
        '
        resources.ApplyResources(Me.lv08, "lv08")
        Me.lv08.Name = "lv08"
        Me.lv08.UseVisualStyleBackColor = True
        '
        'lv05
        '
        resources.ApplyResources(Me.lv05, "lv05")
        Me.lv05.Name = "lv05"
        Me.lv05.UseVisualStyleBackColor = True
        '
        'lv02
        '
        resources.ApplyResources(Me.lv02, "lv02")
        Me.lv02.Name = "lv02"
        Me.lv02.UseVisualStyleBackColor = True
        '
        'lv10
        '
        resources.ApplyResources(Me.lv10, "lv10")
        Me.lv10.Name = "lv10"
        Me.lv10.UseVisualStyleBackColor = True
        '
        'lv04
        '
        resources.ApplyResources(Me.lv04, "lv04")
        Me.lv04.Name = "lv04"
        Me.lv04.UseVisualStyleBackColor = True
        '
        'lv07
        '
        resources.ApplyResources(Me.lv07, "lv07")
        Me.lv07.Name = "lv07"
        Me.lv07.UseVisualStyleBackColor = True
        '
        'lv01
        '
        resources.ApplyResources(Me.lv01, "lv01")
        Me.lv01.Name = "lv01"
        Me.lv01.UseVisualStyleBackColor = True
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeColumns = False
        Me.Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Grid1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.Grid1, "Grid1")
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowTemplate.Height = 24
        '
        'Column1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle6.NullValue = False
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'receiptname
        '
        resources.ApplyResources(Me.receiptname, "receiptname")
        Me.receiptname.FormattingEnabled = True
        Me.receiptname.Name = "receiptname"
        '
        'DirPrint
        '
        '
        'sPrintPre
        '
        resources.ApplyResources(Me.sPrintPre, "sPrintPre")
        Me.sPrintPre.Document = Me.sPrintDoc
        Me.sPrintPre.Name = "sPrintPre"
        Me.sPrintPre.UseAntiAlias = True
        '
        'sPrintDia
        '
        Me.sPrintDia.Document = Me.sPrintDoc
        Me.sPrintDia.UseEXDialog = True
        '
        'userid
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.receiptname)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "userid"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lv12 As System.Windows.Forms.CheckBox
    Friend WithEvents lv09 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents usercode As System.Windows.Forms.TextBox
    Friend WithEvents cname As System.Windows.Forms.TextBox
    Friend WithEvents id As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lv06 As System.Windows.Forms.CheckBox
    Friend WithEvents lv03 As System.Windows.Forms.CheckBox
    Friend WithEvents lv11 As System.Windows.Forms.CheckBox
    Friend WithEvents lv08 As System.Windows.Forms.CheckBox
    Friend WithEvents lv05 As System.Windows.Forms.CheckBox
    Friend WithEvents lv02 As System.Windows.Forms.CheckBox
    Friend WithEvents lv10 As System.Windows.Forms.CheckBox
    Friend WithEvents lv04 As System.Windows.Forms.CheckBox
    Friend WithEvents lv07 As System.Windows.Forms.CheckBox
    Friend WithEvents lv01 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lv21 As System.Windows.Forms.CheckBox
    Friend WithEvents lv18 As System.Windows.Forms.CheckBox
    Friend WithEvents lv15 As System.Windows.Forms.CheckBox
    Friend WithEvents lv20 As System.Windows.Forms.CheckBox
    Friend WithEvents lv17 As System.Windows.Forms.CheckBox
    Friend WithEvents lv14 As System.Windows.Forms.CheckBox
    Friend WithEvents lv16 As System.Windows.Forms.CheckBox
    Friend WithEvents lv19 As System.Windows.Forms.CheckBox
    Friend WithEvents lv13 As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents receiptname As System.Windows.Forms.ComboBox
    Friend WithEvents DirPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents sPrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents sPrintPre As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents sPrintDia As System.Windows.Forms.PrintDialog
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
