<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLOGIN
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLOGIN))
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelCard = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelAccentTop = New System.Windows.Forms.Panel()
        Me.PanelPasswordLine = New System.Windows.Forms.Panel()
        Me.PanelUserLine = New System.Windows.Forms.Panel()
        Me.PanelBrand = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.lblhostname = New System.Windows.Forms.Label()
        Me.lblsisa = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelMain.SuspendLayout()
        Me.PanelCard.SuspendLayout()
        Me.PanelBrand.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.PanelMain.Controls.Add(Me.PanelCard)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Padding = New System.Windows.Forms.Padding(36, 28, 36, 28)
        Me.PanelMain.Size = New System.Drawing.Size(1408, 1064)
        Me.PanelMain.TabIndex = 0
        '
        'PanelCard
        '
        Me.PanelCard.BackColor = System.Drawing.Color.White
        Me.PanelCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCard.Controls.Add(Me.Label13)
        Me.PanelCard.Controls.Add(Me.PanelAccentTop)
        Me.PanelCard.Controls.Add(Me.PanelPasswordLine)
        Me.PanelCard.Controls.Add(Me.PanelUserLine)
        Me.PanelCard.Controls.Add(Me.PanelBrand)
        Me.PanelCard.Controls.Add(Me.SimpleButton3)
        Me.PanelCard.Controls.Add(Me.SimpleButton2)
        Me.PanelCard.Controls.Add(Me.SimpleButton1)
        Me.PanelCard.Controls.Add(Me.lblhostname)
        Me.PanelCard.Controls.Add(Me.lblsisa)
        Me.PanelCard.Controls.Add(Me.Label8)
        Me.PanelCard.Controls.Add(Me.Label7)
        Me.PanelCard.Controls.Add(Me.Label6)
        Me.PanelCard.Controls.Add(Me.TextBox2)
        Me.PanelCard.Controls.Add(Me.TextBox1)
        Me.PanelCard.Controls.Add(Me.Label3)
        Me.PanelCard.Controls.Add(Me.Label2)
        Me.PanelCard.Controls.Add(Me.Label1)
        Me.PanelCard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCard.Location = New System.Drawing.Point(36, 28)
        Me.PanelCard.Name = "PanelCard"
        Me.PanelCard.Size = New System.Drawing.Size(1336, 1008)
        Me.PanelCard.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(436, 177)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(495, 37)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Masuk untuk melanjutkan ke sistem ERP."
        '
        'PanelAccentTop
        '
        Me.PanelAccentTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.PanelAccentTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAccentTop.Location = New System.Drawing.Point(403, 0)
        Me.PanelAccentTop.Name = "PanelAccentTop"
        Me.PanelAccentTop.Size = New System.Drawing.Size(931, 10)
        Me.PanelAccentTop.TabIndex = 29
        '
        'PanelPasswordLine
        '
        Me.PanelPasswordLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.PanelPasswordLine.Location = New System.Drawing.Point(435, 424)
        Me.PanelPasswordLine.Name = "PanelPasswordLine"
        Me.PanelPasswordLine.Size = New System.Drawing.Size(456, 2)
        Me.PanelPasswordLine.TabIndex = 27
        '
        'PanelUserLine
        '
        Me.PanelUserLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.PanelUserLine.Location = New System.Drawing.Point(435, 313)
        Me.PanelUserLine.Name = "PanelUserLine"
        Me.PanelUserLine.Size = New System.Drawing.Size(456, 2)
        Me.PanelUserLine.TabIndex = 26
        '
        'PanelBrand
        '
        Me.PanelBrand.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.PanelBrand.Controls.Add(Me.Label12)
        Me.PanelBrand.Controls.Add(Me.Label11)
        Me.PanelBrand.Controls.Add(Me.Label10)
        Me.PanelBrand.Controls.Add(Me.Label9)
        Me.PanelBrand.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBrand.Location = New System.Drawing.Point(0, 0)
        Me.PanelBrand.Name = "PanelBrand"
        Me.PanelBrand.Size = New System.Drawing.Size(403, 1006)
        Me.PanelBrand.TabIndex = 25
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(20, 348)
        Me.Label12.MaximumSize = New System.Drawing.Size(226, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(212, 333)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Login ke sistem dengan akun Anda untuk mengakses dashboard, transaksi, dan laporan" &
    " dengan tampilan yang lebih modern."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(15, 294)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(184, 54)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Neo ERP"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI Semibold", 28.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(74, 170)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(266, 100)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "LOGIN"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(17, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(148, 37)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "WELCOME"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Appearance.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SimpleButton3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SimpleButton3.Appearance.Options.UseFont = True
        Me.SimpleButton3.Appearance.Options.UseForeColor = True
        Me.SimpleButton3.ImageOptions.Image = CType(resources.GetObject("SimpleButton3.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton3.Location = New System.Drawing.Point(435, 741)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(201, 76)
        Me.SimpleButton3.TabIndex = 17
        Me.SimpleButton3.Text = "Setting DB"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Appearance.BackColor = System.Drawing.Color.White
        Me.SimpleButton2.Appearance.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SimpleButton2.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.SimpleButton2.Appearance.Options.UseBackColor = True
        Me.SimpleButton2.Appearance.Options.UseFont = True
        Me.SimpleButton2.Appearance.Options.UseForeColor = True
        Me.SimpleButton2.ImageOptions.SvgImage = My.Resources.Resources.clearheaderandfooter
        Me.SimpleButton2.Location = New System.Drawing.Point(435, 552)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(456, 70)
        Me.SimpleButton2.TabIndex = 16
        Me.SimpleButton2.Text = "Keluar"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.SimpleButton1.Appearance.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.SimpleButton1.Appearance.ForeColor = System.Drawing.Color.White
        Me.SimpleButton1.Appearance.Options.UseBackColor = True
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.Appearance.Options.UseForeColor = True
        Me.SimpleButton1.ImageOptions.SvgImage = My.Resources.Resources.encrypt
        Me.SimpleButton1.Location = New System.Drawing.Point(435, 471)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(456, 72)
        Me.SimpleButton1.TabIndex = 15
        Me.SimpleButton1.Text = "Login"
        '
        'lblhostname
        '
        Me.lblhostname.AutoSize = True
        Me.lblhostname.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhostname.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.lblhostname.Location = New System.Drawing.Point(615, 672)
        Me.lblhostname.Name = "lblhostname"
        Me.lblhostname.Size = New System.Drawing.Size(0, 36)
        Me.lblhostname.TabIndex = 14
        '
        'lblsisa
        '
        Me.lblsisa.AutoSize = True
        Me.lblsisa.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsisa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(9, Byte), Integer))
        Me.lblsisa.Location = New System.Drawing.Point(414, 860)
        Me.lblsisa.Name = "lblsisa"
        Me.lblsisa.Size = New System.Drawing.Size(206, 32)
        Me.lblsisa.TabIndex = 13
        Me.lblsisa.Text = "Massa Support :: -"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(590, 672)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 36)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = ":"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(435, 672)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 36)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Host Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(116, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(435, 640)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(417, 32)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Gunakan login sesuai hak akses Anda."
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.TextBox2.Location = New System.Drawing.Point(435, 368)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.TextBox2.Size = New System.Drawing.Size(456, 50)
        Me.TextBox2.TabIndex = 6
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.TextBox1.Location = New System.Drawing.Point(435, 256)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(456, 50)
        Me.TextBox1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(432, 333)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 37)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Password :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(432, 221)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 37)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Username :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(430, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(547, 65)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sign In To Your Account"
        '
        'FLOGIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1408, 1064)
        Me.Controls.Add(Me.PanelMain)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FLOGIN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOGIN"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelCard.ResumeLayout(False)
        Me.PanelCard.PerformLayout()
        Me.PanelBrand.ResumeLayout(False)
        Me.PanelBrand.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelMain As Panel
    Friend WithEvents PanelCard As Panel
    Friend WithEvents PanelBrand As Panel
    Friend WithEvents PanelAccentTop As Panel
    Friend WithEvents PanelPasswordLine As Panel
    Friend WithEvents PanelUserLine As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblsisa As Label
    Friend WithEvents lblhostname As Label
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
End Class
