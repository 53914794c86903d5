<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wordback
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wordback))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tenkey0 = New System.Windows.Forms.Button()
        Me.tenkey9 = New System.Windows.Forms.Button()
        Me.tenkey8 = New System.Windows.Forms.Button()
        Me.tenkey7 = New System.Windows.Forms.Button()
        Me.tenkey6 = New System.Windows.Forms.Button()
        Me.tenkey5 = New System.Windows.Forms.Button()
        Me.tenkey4 = New System.Windows.Forms.Button()
        Me.tenkey3 = New System.Windows.Forms.Button()
        Me.tenkey2 = New System.Windows.Forms.Button()
        Me.tenkey1 = New System.Windows.Forms.Button()
        Me.tenkeyx = New System.Windows.Forms.Button()
        Me.tenback = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Wordx = New System.Windows.Forms.Button()
        Me.Wordclear = New System.Windows.Forms.Button()
        Me.Wordc = New System.Windows.Forms.Button()
        Me.Wordv = New System.Windows.Forms.Button()
        Me.Wordb = New System.Windows.Forms.Button()
        Me.Wordn = New System.Windows.Forms.Button()
        Me.Wordm = New System.Windows.Forms.Button()
        Me.Wordz = New System.Windows.Forms.Button()
        Me.Worda = New System.Windows.Forms.Button()
        Me.Words = New System.Windows.Forms.Button()
        Me.Wordd = New System.Windows.Forms.Button()
        Me.Wordf = New System.Windows.Forms.Button()
        Me.Wordg = New System.Windows.Forms.Button()
        Me.Wordh = New System.Windows.Forms.Button()
        Me.Wordj = New System.Windows.Forms.Button()
        Me.Wordk = New System.Windows.Forms.Button()
        Me.Wordl = New System.Windows.Forms.Button()
        Me.Wordw = New System.Windows.Forms.Button()
        Me.Worde = New System.Windows.Forms.Button()
        Me.Wordr = New System.Windows.Forms.Button()
        Me.Wordt = New System.Windows.Forms.Button()
        Me.Wordy = New System.Windows.Forms.Button()
        Me.Wordu = New System.Windows.Forms.Button()
        Me.Wordi = New System.Windows.Forms.Button()
        Me.Wordo = New System.Windows.Forms.Button()
        Me.Wordp = New System.Windows.Forms.Button()
        Me.Wordq = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Wordenter = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.code = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.WordShow = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.Panel2.Name = "Panel2"
        '
        'tenkey0
        '
        resources.ApplyResources(Me.tenkey0, "tenkey0")
        Me.tenkey0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey0.ForeColor = System.Drawing.Color.Navy
        Me.tenkey0.Name = "tenkey0"
        Me.tenkey0.UseVisualStyleBackColor = False
        '
        'tenkey9
        '
        resources.ApplyResources(Me.tenkey9, "tenkey9")
        Me.tenkey9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey9.ForeColor = System.Drawing.Color.Navy
        Me.tenkey9.Name = "tenkey9"
        Me.tenkey9.UseVisualStyleBackColor = False
        '
        'tenkey8
        '
        resources.ApplyResources(Me.tenkey8, "tenkey8")
        Me.tenkey8.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey8.ForeColor = System.Drawing.Color.Navy
        Me.tenkey8.Name = "tenkey8"
        Me.tenkey8.UseVisualStyleBackColor = False
        '
        'tenkey7
        '
        resources.ApplyResources(Me.tenkey7, "tenkey7")
        Me.tenkey7.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey7.ForeColor = System.Drawing.Color.Navy
        Me.tenkey7.Name = "tenkey7"
        Me.tenkey7.UseVisualStyleBackColor = False
        '
        'tenkey6
        '
        resources.ApplyResources(Me.tenkey6, "tenkey6")
        Me.tenkey6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey6.ForeColor = System.Drawing.Color.Navy
        Me.tenkey6.Name = "tenkey6"
        Me.tenkey6.UseVisualStyleBackColor = False
        '
        'tenkey5
        '
        resources.ApplyResources(Me.tenkey5, "tenkey5")
        Me.tenkey5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey5.ForeColor = System.Drawing.Color.Navy
        Me.tenkey5.Name = "tenkey5"
        Me.tenkey5.UseVisualStyleBackColor = False
        '
        'tenkey4
        '
        resources.ApplyResources(Me.tenkey4, "tenkey4")
        Me.tenkey4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey4.ForeColor = System.Drawing.Color.Navy
        Me.tenkey4.Name = "tenkey4"
        Me.tenkey4.UseVisualStyleBackColor = False
        '
        'tenkey3
        '
        resources.ApplyResources(Me.tenkey3, "tenkey3")
        Me.tenkey3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey3.ForeColor = System.Drawing.Color.Navy
        Me.tenkey3.Name = "tenkey3"
        Me.tenkey3.UseVisualStyleBackColor = False
        '
        'tenkey2
        '
        resources.ApplyResources(Me.tenkey2, "tenkey2")
        Me.tenkey2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey2.ForeColor = System.Drawing.Color.Navy
        Me.tenkey2.Name = "tenkey2"
        Me.tenkey2.UseVisualStyleBackColor = False
        '
        'tenkey1
        '
        resources.ApplyResources(Me.tenkey1, "tenkey1")
        Me.tenkey1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenkey1.ForeColor = System.Drawing.Color.Navy
        Me.tenkey1.Name = "tenkey1"
        Me.tenkey1.UseVisualStyleBackColor = False
        '
        'tenkeyx
        '
        resources.ApplyResources(Me.tenkeyx, "tenkeyx")
        Me.tenkeyx.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tenkeyx.ForeColor = System.Drawing.Color.Black
        Me.tenkeyx.Name = "tenkeyx"
        Me.tenkeyx.UseVisualStyleBackColor = False
        '
        'tenback
        '
        resources.ApplyResources(Me.tenback, "tenback")
        Me.tenback.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tenback.ForeColor = System.Drawing.Color.Navy
        Me.tenback.Name = "tenback"
        Me.tenback.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.tenback)
        Me.Panel1.Controls.Add(Me.Wordx)
        Me.Panel1.Controls.Add(Me.Wordclear)
        Me.Panel1.Controls.Add(Me.Wordc)
        Me.Panel1.Controls.Add(Me.Wordv)
        Me.Panel1.Controls.Add(Me.Wordb)
        Me.Panel1.Controls.Add(Me.Wordn)
        Me.Panel1.Controls.Add(Me.Wordm)
        Me.Panel1.Controls.Add(Me.Wordz)
        Me.Panel1.Controls.Add(Me.Worda)
        Me.Panel1.Controls.Add(Me.Words)
        Me.Panel1.Controls.Add(Me.Wordd)
        Me.Panel1.Controls.Add(Me.Wordf)
        Me.Panel1.Controls.Add(Me.Wordg)
        Me.Panel1.Controls.Add(Me.Wordh)
        Me.Panel1.Controls.Add(Me.Wordj)
        Me.Panel1.Controls.Add(Me.Wordk)
        Me.Panel1.Controls.Add(Me.Wordl)
        Me.Panel1.Controls.Add(Me.Wordw)
        Me.Panel1.Controls.Add(Me.Worde)
        Me.Panel1.Controls.Add(Me.Wordr)
        Me.Panel1.Controls.Add(Me.Wordt)
        Me.Panel1.Controls.Add(Me.Wordy)
        Me.Panel1.Controls.Add(Me.Wordu)
        Me.Panel1.Controls.Add(Me.Wordi)
        Me.Panel1.Controls.Add(Me.Wordo)
        Me.Panel1.Controls.Add(Me.Wordp)
        Me.Panel1.Controls.Add(Me.Wordq)
        Me.Panel1.Name = "Panel1"
        '
        'Wordx
        '
        resources.ApplyResources(Me.Wordx, "Wordx")
        Me.Wordx.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordx.ForeColor = System.Drawing.Color.Navy
        Me.Wordx.Name = "Wordx"
        Me.Wordx.UseVisualStyleBackColor = False
        '
        'Wordclear
        '
        resources.ApplyResources(Me.Wordclear, "Wordclear")
        Me.Wordclear.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordclear.ForeColor = System.Drawing.Color.Navy
        Me.Wordclear.Name = "Wordclear"
        Me.Wordclear.UseVisualStyleBackColor = False
        '
        'Wordc
        '
        resources.ApplyResources(Me.Wordc, "Wordc")
        Me.Wordc.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordc.ForeColor = System.Drawing.Color.Navy
        Me.Wordc.Name = "Wordc"
        Me.Wordc.UseVisualStyleBackColor = False
        '
        'Wordv
        '
        resources.ApplyResources(Me.Wordv, "Wordv")
        Me.Wordv.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordv.ForeColor = System.Drawing.Color.Navy
        Me.Wordv.Name = "Wordv"
        Me.Wordv.UseVisualStyleBackColor = False
        '
        'Wordb
        '
        resources.ApplyResources(Me.Wordb, "Wordb")
        Me.Wordb.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordb.ForeColor = System.Drawing.Color.Navy
        Me.Wordb.Name = "Wordb"
        Me.Wordb.UseVisualStyleBackColor = False
        '
        'Wordn
        '
        resources.ApplyResources(Me.Wordn, "Wordn")
        Me.Wordn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordn.ForeColor = System.Drawing.Color.Navy
        Me.Wordn.Name = "Wordn"
        Me.Wordn.UseVisualStyleBackColor = False
        '
        'Wordm
        '
        resources.ApplyResources(Me.Wordm, "Wordm")
        Me.Wordm.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordm.ForeColor = System.Drawing.Color.Navy
        Me.Wordm.Name = "Wordm"
        Me.Wordm.UseVisualStyleBackColor = False
        '
        'Wordz
        '
        resources.ApplyResources(Me.Wordz, "Wordz")
        Me.Wordz.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordz.ForeColor = System.Drawing.Color.Navy
        Me.Wordz.Name = "Wordz"
        Me.Wordz.UseVisualStyleBackColor = False
        '
        'Worda
        '
        resources.ApplyResources(Me.Worda, "Worda")
        Me.Worda.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Worda.ForeColor = System.Drawing.Color.Navy
        Me.Worda.Name = "Worda"
        Me.Worda.UseVisualStyleBackColor = False
        '
        'Words
        '
        resources.ApplyResources(Me.Words, "Words")
        Me.Words.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Words.ForeColor = System.Drawing.Color.Navy
        Me.Words.Name = "Words"
        Me.Words.UseVisualStyleBackColor = False
        '
        'Wordd
        '
        resources.ApplyResources(Me.Wordd, "Wordd")
        Me.Wordd.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordd.ForeColor = System.Drawing.Color.Navy
        Me.Wordd.Name = "Wordd"
        Me.Wordd.UseVisualStyleBackColor = False
        '
        'Wordf
        '
        resources.ApplyResources(Me.Wordf, "Wordf")
        Me.Wordf.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordf.ForeColor = System.Drawing.Color.Navy
        Me.Wordf.Name = "Wordf"
        Me.Wordf.UseVisualStyleBackColor = False
        '
        'Wordg
        '
        resources.ApplyResources(Me.Wordg, "Wordg")
        Me.Wordg.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordg.ForeColor = System.Drawing.Color.Navy
        Me.Wordg.Name = "Wordg"
        Me.Wordg.UseVisualStyleBackColor = False
        '
        'Wordh
        '
        resources.ApplyResources(Me.Wordh, "Wordh")
        Me.Wordh.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordh.ForeColor = System.Drawing.Color.Navy
        Me.Wordh.Name = "Wordh"
        Me.Wordh.UseVisualStyleBackColor = False
        '
        'Wordj
        '
        resources.ApplyResources(Me.Wordj, "Wordj")
        Me.Wordj.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordj.ForeColor = System.Drawing.Color.Navy
        Me.Wordj.Name = "Wordj"
        Me.Wordj.UseVisualStyleBackColor = False
        '
        'Wordk
        '
        resources.ApplyResources(Me.Wordk, "Wordk")
        Me.Wordk.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordk.ForeColor = System.Drawing.Color.Navy
        Me.Wordk.Name = "Wordk"
        Me.Wordk.UseVisualStyleBackColor = False
        '
        'Wordl
        '
        resources.ApplyResources(Me.Wordl, "Wordl")
        Me.Wordl.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordl.ForeColor = System.Drawing.Color.Navy
        Me.Wordl.Name = "Wordl"
        Me.Wordl.UseVisualStyleBackColor = False
        '
        'Wordw
        '
        resources.ApplyResources(Me.Wordw, "Wordw")
        Me.Wordw.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordw.ForeColor = System.Drawing.Color.Navy
        Me.Wordw.Name = "Wordw"
        Me.Wordw.UseVisualStyleBackColor = False
        '
        'Worde
        '
        resources.ApplyResources(Me.Worde, "Worde")
        Me.Worde.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Worde.ForeColor = System.Drawing.Color.Navy
        Me.Worde.Name = "Worde"
        Me.Worde.UseVisualStyleBackColor = False
        '
        'Wordr
        '
        resources.ApplyResources(Me.Wordr, "Wordr")
        Me.Wordr.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordr.ForeColor = System.Drawing.Color.Navy
        Me.Wordr.Name = "Wordr"
        Me.Wordr.UseVisualStyleBackColor = False
        '
        'Wordt
        '
        resources.ApplyResources(Me.Wordt, "Wordt")
        Me.Wordt.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordt.ForeColor = System.Drawing.Color.Navy
        Me.Wordt.Name = "Wordt"
        Me.Wordt.UseVisualStyleBackColor = False
        '
        'Wordy
        '
        resources.ApplyResources(Me.Wordy, "Wordy")
        Me.Wordy.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordy.ForeColor = System.Drawing.Color.Navy
        Me.Wordy.Name = "Wordy"
        Me.Wordy.UseVisualStyleBackColor = False
        '
        'Wordu
        '
        resources.ApplyResources(Me.Wordu, "Wordu")
        Me.Wordu.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordu.ForeColor = System.Drawing.Color.Navy
        Me.Wordu.Name = "Wordu"
        Me.Wordu.UseVisualStyleBackColor = False
        '
        'Wordi
        '
        resources.ApplyResources(Me.Wordi, "Wordi")
        Me.Wordi.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordi.ForeColor = System.Drawing.Color.Navy
        Me.Wordi.Name = "Wordi"
        Me.Wordi.UseVisualStyleBackColor = False
        '
        'Wordo
        '
        resources.ApplyResources(Me.Wordo, "Wordo")
        Me.Wordo.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordo.ForeColor = System.Drawing.Color.Navy
        Me.Wordo.Name = "Wordo"
        Me.Wordo.UseVisualStyleBackColor = False
        '
        'Wordp
        '
        resources.ApplyResources(Me.Wordp, "Wordp")
        Me.Wordp.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordp.ForeColor = System.Drawing.Color.Navy
        Me.Wordp.Name = "Wordp"
        Me.Wordp.UseVisualStyleBackColor = False
        '
        'Wordq
        '
        resources.ApplyResources(Me.Wordq, "Wordq")
        Me.Wordq.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordq.ForeColor = System.Drawing.Color.Navy
        Me.Wordq.Name = "Wordq"
        Me.Wordq.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Wordenter
        '
        resources.ApplyResources(Me.Wordenter, "Wordenter")
        Me.Wordenter.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wordenter.ForeColor = System.Drawing.Color.Navy
        Me.Wordenter.Name = "Wordenter"
        Me.Wordenter.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.code)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.tenkeyx)
        Me.Panel3.Controls.Add(Me.Wordenter)
        Me.Panel3.Controls.Add(Me.WordShow)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Name = "Panel3"
        '
        'code
        '
        resources.ApplyResources(Me.code, "code")
        Me.code.Name = "code"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'WordShow
        '
        resources.ApplyResources(Me.WordShow, "WordShow")
        Me.WordShow.Name = "WordShow"
        '
        'Wordback
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Wordback"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tenback As System.Windows.Forms.Button
    Friend WithEvents tenkey0 As System.Windows.Forms.Button
    Friend WithEvents tenkey9 As System.Windows.Forms.Button
    Friend WithEvents tenkey8 As System.Windows.Forms.Button
    Friend WithEvents tenkey7 As System.Windows.Forms.Button
    Friend WithEvents tenkey6 As System.Windows.Forms.Button
    Friend WithEvents tenkey5 As System.Windows.Forms.Button
    Friend WithEvents tenkey4 As System.Windows.Forms.Button
    Friend WithEvents tenkey3 As System.Windows.Forms.Button
    Friend WithEvents tenkey2 As System.Windows.Forms.Button
    Friend WithEvents tenkey1 As System.Windows.Forms.Button
    Friend WithEvents tenkeyx As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Wordclear As System.Windows.Forms.Button
    Friend WithEvents Wordq As System.Windows.Forms.Button
    Friend WithEvents Wordw As System.Windows.Forms.Button
    Friend WithEvents Worde As System.Windows.Forms.Button
    Friend WithEvents Wordr As System.Windows.Forms.Button
    Friend WithEvents Wordt As System.Windows.Forms.Button
    Friend WithEvents Wordy As System.Windows.Forms.Button
    Friend WithEvents Wordu As System.Windows.Forms.Button
    Friend WithEvents Wordi As System.Windows.Forms.Button
    Friend WithEvents Wordo As System.Windows.Forms.Button
    Friend WithEvents Wordp As System.Windows.Forms.Button
    Friend WithEvents Wordx As System.Windows.Forms.Button
    Friend WithEvents Wordc As System.Windows.Forms.Button
    Friend WithEvents Wordv As System.Windows.Forms.Button
    Friend WithEvents Wordb As System.Windows.Forms.Button
    Friend WithEvents Wordn As System.Windows.Forms.Button
    Friend WithEvents Wordm As System.Windows.Forms.Button
    Friend WithEvents Wordz As System.Windows.Forms.Button
    Friend WithEvents Worda As System.Windows.Forms.Button
    Friend WithEvents Words As System.Windows.Forms.Button
    Friend WithEvents Wordd As System.Windows.Forms.Button
    Friend WithEvents Wordf As System.Windows.Forms.Button
    Friend WithEvents Wordg As System.Windows.Forms.Button
    Friend WithEvents Wordh As System.Windows.Forms.Button
    Friend WithEvents Wordj As System.Windows.Forms.Button
    Friend WithEvents Wordk As System.Windows.Forms.Button
    Friend WithEvents Wordl As System.Windows.Forms.Button
    Friend WithEvents Wordenter As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents WordShow As System.Windows.Forms.TextBox
    Friend WithEvents code As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
