<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class coininout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(coininout))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Panel1 = New System.Windows.Forms.Panel()
        gcoin = New System.Windows.Forms.RadioButton()
        scoin = New System.Windows.Forms.RadioButton()
        GroupBox1 = New System.Windows.Forms.GroupBox()
        Label20 = New System.Windows.Forms.Label()
        byy = New System.Windows.Forms.TextBox()
        bmm = New System.Windows.Forms.TextBox()
        Label3 = New System.Windows.Forms.Label()
        Button1 = New System.Windows.Forms.Button()
        bdd = New System.Windows.Forms.TextBox()
        Label1 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        edd = New System.Windows.Forms.TextBox()
        Label2 = New System.Windows.Forms.Label()
        eyy = New System.Windows.Forms.TextBox()
        Label24 = New System.Windows.Forms.Label()
        emm = New System.Windows.Forms.TextBox()
        Grid1 = New System.Windows.Forms.DataGridView()
        Col2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Col3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Col4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Col5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Col6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Col7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Col8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        coinkind = New System.Windows.Forms.Label()
        TextBox2 = New System.Windows.Forms.TextBox()
        Label6 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        TextBox1 = New System.Windows.Forms.TextBox()
        Panel1.SuspendLayout()
        GroupBox1.SuspendLayout()
        CType(Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Panel1.Controls.Add(gcoin)
        Panel1.Controls.Add(scoin)
        resources.ApplyResources(Panel1, "Panel1")
        Panel1.Name = "Panel1"
        '
        'gcoin
        '
        resources.ApplyResources(gcoin, "gcoin")
        gcoin.Name = "gcoin"
        gcoin.UseVisualStyleBackColor = True
        '
        'scoin
        '
        resources.ApplyResources(scoin, "scoin")
        scoin.Checked = True
        scoin.Name = "scoin"
        scoin.TabStop = True
        scoin.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(Label20)
        GroupBox1.Controls.Add(byy)
        GroupBox1.Controls.Add(bmm)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(Button1)
        GroupBox1.Controls.Add(bdd)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(Label4)
        GroupBox1.Controls.Add(edd)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(eyy)
        GroupBox1.Controls.Add(Label24)
        GroupBox1.Controls.Add(emm)
        resources.ApplyResources(GroupBox1, "GroupBox1")
        GroupBox1.Name = "GroupBox1"
        GroupBox1.TabStop = False
        '
        'Label20
        '
        resources.ApplyResources(Label20, "Label20")
        Label20.ForeColor = System.Drawing.Color.Red
        Label20.Name = "Label20"
        '
        'byy
        '
        resources.ApplyResources(byy, "byy")
        byy.Name = "byy"
        '
        'bmm
        '
        resources.ApplyResources(bmm, "bmm")
        bmm.Name = "bmm"
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        '
        'Button1
        '
        resources.ApplyResources(Button1, "Button1")
        Button1.Name = "Button1"
        Button1.UseVisualStyleBackColor = True
        '
        'bdd
        '
        resources.ApplyResources(bdd, "bdd")
        bdd.Name = "bdd"
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Label4, "Label4")
        Label4.Name = "Label4"
        '
        'edd
        '
        resources.ApplyResources(edd, "edd")
        edd.Name = "edd"
        '
        'Label2
        '
        resources.ApplyResources(Label2, "Label2")
        Label2.Name = "Label2"
        '
        'eyy
        '
        resources.ApplyResources(eyy, "eyy")
        eyy.Name = "eyy"
        '
        'Label24
        '
        resources.ApplyResources(Label24, "Label24")
        Label24.Name = "Label24"
        '
        'emm
        '
        resources.ApplyResources(emm, "emm")
        emm.Name = "emm"
        '
        'Grid1
        '
        Grid1.AllowUserToAddRows = False
        Grid1.AllowUserToDeleteRows = False
        Grid1.AllowUserToResizeColumns = False
        Grid1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Grid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Col2, Col3, Col4, Col5, Col6, Column3, Col7, Col8, Column1})
        Grid1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Grid1, "Grid1")
        Grid1.Name = "Grid1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Grid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Grid1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Grid1.RowTemplate.Height = 24
        '
        'Col2
        '
        resources.ApplyResources(Col2, "Col2")
        Col2.Name = "Col2"
        Col2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col3
        '
        resources.ApplyResources(Col3, "Col3")
        Col3.Name = "Col3"
        Col3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col4
        '
        resources.ApplyResources(Col4, "Col4")
        Col4.Name = "Col4"
        Col4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col5
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Col5.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Col5, "Col5")
        Col5.Name = "Col5"
        Col5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col6
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Col6.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Col6, "Col6")
        Col6.Name = "Col6"
        Col6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Column3.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Column3, "Column3")
        Column3.Name = "Column3"
        Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col7
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Col7.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Col7, "Col7")
        Col7.Name = "Col7"
        Col7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Col8
        '
        resources.ApplyResources(Col8, "Col8")
        Col8.Name = "Col8"
        Col8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        resources.ApplyResources(Column1, "Column1")
        Column1.Name = "Column1"
        '
        'coinkind
        '
        resources.ApplyResources(coinkind, "coinkind")
        coinkind.ForeColor = System.Drawing.Color.Red
        coinkind.Name = "coinkind"
        '
        'TextBox2
        '
        TextBox2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(TextBox2, "TextBox2")
        TextBox2.Name = "TextBox2"
        TextBox2.ReadOnly = True
        '
        'Label6
        '
        resources.ApplyResources(Label6, "Label6")
        Label6.ForeColor = System.Drawing.Color.Black
        Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Label5, "Label5")
        Label5.ForeColor = System.Drawing.Color.Black
        Label5.Name = "Label5"
        '
        'TextBox1
        '
        TextBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(TextBox1, "TextBox1")
        TextBox1.Name = "TextBox1"
        TextBox1.ReadOnly = True
        '
        'coininout
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(TextBox2)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label5)
        Me.Controls.Add(TextBox1)
        Me.Controls.Add(coinkind)
        Me.Controls.Add(Grid1)
        Me.Controls.Add(Panel1)
        Me.Controls.Add(GroupBox1)
        Me.Name = "coininout"
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gcoin As System.Windows.Forms.RadioButton
    Friend WithEvents scoin As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents byy As System.Windows.Forms.TextBox
    Friend WithEvents bmm As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bdd As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents edd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents eyy As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents emm As System.Windows.Forms.TextBox
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents coinkind As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Col2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
