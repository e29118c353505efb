Partial Public Class Fatura
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents B_Gizle As System.Windows.Forms.Button
    Friend WithEvents B_Kaydet As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents B_BAKIYE As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.D1 = New System.Windows.Forms.DateTimePicker
        Me.D2 = New System.Windows.Forms.DateTimePicker
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.DG0 = New System.Windows.Forms.DataGrid
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.D3 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.FAT_NO = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.IRS_NO = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.DGS = New System.Windows.Forms.DataGrid
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label22 = New System.Windows.Forms.Label
        Me.B_Gizle = New System.Windows.Forms.Button
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.B_Kaydet = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.T_kdv = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.T_isk = New System.Windows.Forms.TextBox
        Me.T_isk1 = New System.Windows.Forms.TextBox
        Me.T_isk2 = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.T_fiyat = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.T_miktar = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label41 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Button20 = New System.Windows.Forms.Button
        Me.Label26 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.D4 = New System.Windows.Forms.DateTimePicker
        Me.B_BAKIYE = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Button18 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.DG1 = New System.Windows.Forms.DataGrid
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.FIYAT = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(237, 240)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.Button23)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.Button11)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.DG0)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.D2)
        Me.TabPage1.Controls.Add(Me.D1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(229, 211)
        Me.TabPage1.Text = "Liste"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button27)
        Me.TabPage2.Controls.Add(Me.Button25)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.TextBox9)
        Me.TabPage2.Controls.Add(Me.TextBox8)
        Me.TabPage2.Controls.Add(Me.DGS)
        Me.TabPage2.Controls.Add(Me.ComboBox1)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.IRS_NO)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.FAT_NO)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.D3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(229, 211)
        Me.TabPage2.Text = "Fatura"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.Text = "Tarih Aralığı"
        '
        'D1
        '
        Me.D1.CustomFormat = "dd.MM.yyyy"
        Me.D1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D1.Location = New System.Drawing.Point(70, 3)
        Me.D1.Name = "D1"
        Me.D1.Size = New System.Drawing.Size(78, 20)
        Me.D1.TabIndex = 1
        '
        'D2
        '
        Me.D2.CustomFormat = "dd.MM.yyyy"
        Me.D2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D2.Location = New System.Drawing.Point(149, 3)
        Me.D2.Name = "D2"
        Me.D2.Size = New System.Drawing.Size(78, 20)
        Me.D2.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(38, 19)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Cari"
        '
        'TextBox1
        '
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Location = New System.Drawing.Point(43, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(108, 19)
        Me.TextBox1.TabIndex = 4
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(153, 24)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(73, 19)
        Me.Button9.TabIndex = 5
        Me.Button9.Text = "Bul"
        '
        'DG0
        '
        Me.DG0.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DG0.Location = New System.Drawing.Point(3, 45)
        Me.DG0.Name = "DG0"
        Me.DG0.Size = New System.Drawing.Size(223, 143)
        Me.DG0.TabIndex = 6
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(3, 190)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(36, 20)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "Yeni"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(41, 190)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(30, 20)
        Me.Button11.TabIndex = 8
        Me.Button11.Text = "Aç"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(73, 190)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(30, 20)
        Me.Button12.TabIndex = 9
        Me.Button12.Text = "Sil"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(105, 190)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(74, 20)
        Me.Button23.TabIndex = 10
        Me.Button23.Text = "Toplamlar"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(181, 190)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(45, 20)
        Me.Button13.TabIndex = 11
        Me.Button13.Text = "Çıkış"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Button24)
        Me.Panel4.Controls.Add(Me.Label38)
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Panel4.Controls.Add(Me.Label37)
        Me.Panel4.Controls.Add(Me.Label32)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.Label31)
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.Label30)
        Me.Panel4.Controls.Add(Me.Label34)
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Location = New System.Drawing.Point(3, 51)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(223, 141)
        Me.Panel4.Visible = False
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(3, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(105, 16)
        Me.Label29.Text = "Kayıt Sayısı"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(114, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(102, 16)
        Me.Label34.Text = "0"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(3, 34)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(105, 16)
        Me.Label30.Text = "İskonto Toplamı"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(114, 34)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(102, 16)
        Me.Label35.Text = "0"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(3, 52)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(105, 16)
        Me.Label31.Text = "KDV Toplamı"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(114, 52)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(102, 16)
        Me.Label36.Text = "0"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(3, 70)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(105, 16)
        Me.Label32.Text = "Ara Toplam"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(114, 70)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(102, 16)
        Me.Label37.Text = "0"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(3, 89)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(105, 16)
        Me.Label33.Text = "Genel Toplam"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(114, 89)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(102, 16)
        Me.Label38.Text = "0"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(114, 108)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(102, 28)
        Me.Button24.TabIndex = 12
        Me.Button24.Text = "Kapat"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(3, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(38, 19)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Cari"
        '
        'TextBox2
        '
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Location = New System.Drawing.Point(43, 3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(183, 19)
        Me.TextBox2.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.Text = "Tarih"
        '
        'D3
        '
        Me.D3.CustomFormat = "dd.MM.yyyy"
        Me.D3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D3.Location = New System.Drawing.Point(43, 23)
        Me.D3.Name = "D3"
        Me.D3.Size = New System.Drawing.Size(80, 20)
        Me.D3.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(126, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 16)
        Me.Label12.Text = "Fat.No"
        '
        'FAT_NO
        '
        Me.FAT_NO.Location = New System.Drawing.Point(166, 23)
        Me.FAT_NO.Name = "FAT_NO"
        Me.FAT_NO.Size = New System.Drawing.Size(60, 19)
        Me.FAT_NO.TabIndex = 16
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(3, 46)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(38, 16)
        Me.Label23.Text = "İrs.No"
        '
        'IRS_NO
        '
        Me.IRS_NO.Location = New System.Drawing.Point(43, 45)
        Me.IRS_NO.Name = "IRS_NO"
        Me.IRS_NO.Size = New System.Drawing.Size(80, 19)
        Me.IRS_NO.TabIndex = 17
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(126, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(38, 16)
        Me.Label24.Text = "Yazdır"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(166, 45)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(60, 19)
        Me.ComboBox1.TabIndex = 18
        '
        'DGS
        '
        Me.DGS.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DGS.Location = New System.Drawing.Point(3, 66)
        Me.DGS.Name = "DGS"
        Me.DGS.Size = New System.Drawing.Size(223, 98)
        Me.DGS.TabIndex = 19
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(3, 166)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(30, 19)
        Me.TextBox8.TabIndex = 20
        Me.TextBox8.Text = "0"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(35, 166)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(89, 19)
        Me.TextBox9.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(126, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.Text = "0"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(3, 188)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 20)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "+"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(30, 188)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(25, 20)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "-"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(57, 188)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(30, 20)
        Me.Button25.TabIndex = 24
        Me.Button25.Text = "Not"
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(89, 188)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(30, 20)
        Me.Button27.TabIndex = 25
        Me.Button27.Text = "Düz"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(121, 188)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(50, 20)
        Me.Button4.TabIndex = 26
        Me.Button4.Text = "Kaydet"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(173, 188)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(53, 20)
        Me.Button6.TabIndex = 27
        Me.Button6.Text = "Yazdır"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.T_miktar)
        Me.Panel5.Controls.Add(Me.Label40)
        Me.Panel5.Controls.Add(Me.T_fiyat)
        Me.Panel5.Controls.Add(Me.Label39)
        Me.Panel5.Controls.Add(Me.T_isk2)
        Me.Panel5.Controls.Add(Me.T_isk1)
        Me.Panel5.Controls.Add(Me.T_isk)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.T_kdv)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.B_Kaydet)
        Me.Panel5.Controls.Add(Me.TextBox5)
        Me.Panel5.Controls.Add(Me.B_Gizle)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(229, 207)
        Me.Panel5.Visible = False
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(4, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(155, 19)
        Me.Label22.Text = "Fatura Kalem Açıklaması"
        '
        'B_Gizle
        '
        Me.B_Gizle.Location = New System.Drawing.Point(161, 5)
        Me.B_Gizle.Name = "B_Gizle"
        Me.B_Gizle.Size = New System.Drawing.Size(63, 21)
        Me.B_Gizle.TabIndex = 28
        Me.B_Gizle.Text = "Gizle"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(3, 30)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(156, 19)
        Me.TextBox5.TabIndex = 29
        '
        'B_Kaydet
        '
        Me.B_Kaydet.Location = New System.Drawing.Point(161, 28)
        Me.B_Kaydet.Name = "B_Kaydet"
        Me.B_Kaydet.Size = New System.Drawing.Size(63, 21)
        Me.B_Kaydet.TabIndex = 30
        Me.B_Kaydet.Text = "Kaydet"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 19)
        Me.Label7.Text = "Kdv %"
        '
        'T_kdv
        '
        Me.T_kdv.Location = New System.Drawing.Point(76, 57)
        Me.T_kdv.Name = "T_kdv"
        Me.T_kdv.Size = New System.Drawing.Size(83, 19)
        Me.T_kdv.TabIndex = 31
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(4, 80)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 19)
        Me.Label28.Text = "İsk % 1,2,3"
        '
        'T_isk
        '
        Me.T_isk.Location = New System.Drawing.Point(76, 80)
        Me.T_isk.Name = "T_isk"
        Me.T_isk.Size = New System.Drawing.Size(27, 19)
        Me.T_isk.TabIndex = 32
        '
        'T_isk1
        '
        Me.T_isk1.Location = New System.Drawing.Point(104, 80)
        Me.T_isk1.Name = "T_isk1"
        Me.T_isk1.Size = New System.Drawing.Size(27, 19)
        Me.T_isk1.TabIndex = 33
        '
        'T_isk2
        '
        Me.T_isk2.Location = New System.Drawing.Point(132, 80)
        Me.T_isk2.Name = "T_isk2"
        Me.T_isk2.Size = New System.Drawing.Size(27, 19)
        Me.T_isk2.TabIndex = 34
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(4, 103)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(70, 19)
        Me.Label39.Text = "Br.Fiy."
        '
        'T_fiyat
        '
        Me.T_fiyat.Location = New System.Drawing.Point(76, 103)
        Me.T_fiyat.Name = "T_fiyat"
        Me.T_fiyat.Size = New System.Drawing.Size(83, 19)
        Me.T_fiyat.TabIndex = 35
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(4, 126)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(70, 19)
        Me.Label40.Text = "Miktar"
        '
        'T_miktar
        '
        Me.T_miktar.Location = New System.Drawing.Point(76, 126)
        Me.T_miktar.Name = "T_miktar"
        Me.T_miktar.Size = New System.Drawing.Size(83, 19)
        Me.T_miktar.TabIndex = 36
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.TextBox15)
        Me.Panel3.Controls.Add(Me.Label46)
        Me.Panel3.Controls.Add(Me.TextBox14)
        Me.Panel3.Controls.Add(Me.Label45)
        Me.Panel3.Controls.Add(Me.TextBox13)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Controls.Add(Me.TextBox12)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.B_BAKIYE)
        Me.Panel3.Controls.Add(Me.D4)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.Button21)
        Me.Panel3.Controls.Add(Me.Button26)
        Me.Panel3.Controls.Add(Me.TextBox10)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Button20)
        Me.Panel3.Controls.Add(Me.TextBox11)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.ComboBox3)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Location = New System.Drawing.Point(0, 20)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(230, 190)
        Me.Panel3.Visible = False
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(3, 4)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(65, 15)
        Me.Label41.Text = "Tahsil Türü"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(68, 4)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(162, 19)
        Me.ComboBox3.TabIndex = 37
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(3, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(65, 15)
        Me.Label25.Text = "Açıklama"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(68, 25)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(125, 19)
        Me.TextBox11.TabIndex = 38
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(194, 26)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(35, 18)
        Me.Button20.TabIndex = 39
        Me.Button20.Text = "Kayıt"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(3, 45)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 15)
        Me.Label26.Text = "Tutar"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(68, 45)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(60, 19)
        Me.TextBox10.TabIndex = 40
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(130, 46)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(63, 18)
        Me.Button26.TabIndex = 41
        Me.Button26.Text = "<-Bakiye"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(194, 46)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(35, 18)
        Me.Button21.TabIndex = 42
        Me.Button21.Text = "Çık"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(3, 66)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(65, 15)
        Me.Label42.Text = "V.Tarihi"
        '
        'D4
        '
        Me.D4.CustomFormat = "dd.MM.yyyy"
        Me.D4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D4.Location = New System.Drawing.Point(68, 66)
        Me.D4.Name = "D4"
        Me.D4.Size = New System.Drawing.Size(75, 20)
        Me.D4.TabIndex = 43
        '
        'B_BAKIYE
        '
        Me.B_BAKIYE.ForeColor = System.Drawing.Color.Red
        Me.B_BAKIYE.Location = New System.Drawing.Point(145, 70)
        Me.B_BAKIYE.Name = "B_BAKIYE"
        Me.B_BAKIYE.Size = New System.Drawing.Size(84, 16)
        Me.B_BAKIYE.Text = "0"
        Me.B_BAKIYE.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(3, 89)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(65, 15)
        Me.Label43.Text = "Borçlusu"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(68, 89)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(161, 19)
        Me.TextBox12.TabIndex = 44
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(3, 110)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(65, 15)
        Me.Label44.Text = "Belge No"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(68, 109)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(161, 19)
        Me.TextBox13.TabIndex = 45
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(3, 130)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 15)
        Me.Label45.Text = "Banka"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(68, 130)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(62, 19)
        Me.TextBox14.TabIndex = 46
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(132, 132)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(32, 15)
        Me.Label46.Text = "Şube"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(167, 130)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(62, 19)
        Me.TextBox15.TabIndex = 47
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button18)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Button17)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.BackColor = System.Drawing.SystemColors.Info
        Me.Panel2.Location = New System.Drawing.Point(3, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(223, 165)
        Me.Panel2.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 16)
        Me.Label3.Text = "Genel İsk %"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(114, 3)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(102, 20)
        Me.Button17.TabIndex = 48
        Me.Button17.Text = "Uygula"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 16)
        Me.Label4.Text = "Fatura Toplamı"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(114, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 16)
        Me.Label16.Text = "0"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(3, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 16)
        Me.Label13.Text = "İskonto Toplamı"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(114, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(102, 16)
        Me.Label17.Text = "0"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(3, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(105, 16)
        Me.Label20.Text = "Ara Toplam"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(114, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(102, 16)
        Me.Label21.Text = "0"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(3, 82)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 16)
        Me.Label14.Text = "KDV Toplamı"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(114, 82)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(102, 16)
        Me.Label18.Text = "0"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(3, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 16)
        Me.Label15.Text = "Genel Toplam"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(114, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 16)
        Me.Label19.Text = "0"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(114, 124)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(102, 28)
        Me.Button18.TabIndex = 49
        Me.Button18.Text = "Kapat"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Button15)
        Me.Panel1.Controls.Add(Me.Button14)
        Me.Panel1.Controls.Add(Me.TextBox7)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.FIYAT)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.TextBox4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.DG1)
        Me.Panel1.Controls.Add(Me.ComboBox4)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 243)
        Me.Panel1.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(3, 3)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(120, 19)
        Me.TextBox3.TabIndex = 50
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(125, 3)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(60, 19)
        Me.ComboBox2.TabIndex = 51
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(187, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(40, 19)
        Me.Button8.TabIndex = 52
        Me.Button8.Text = "Bul"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(3, 24)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(120, 19)
        Me.ComboBox4.TabIndex = 53
        '
        'DG1
        '
        Me.DG1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DG1.Location = New System.Drawing.Point(3, 46)
        Me.DG1.Name = "DG1"
        Me.DG1.Size = New System.Drawing.Size(224, 110)
        Me.DG1.TabIndex = 54
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 16)
        Me.Label8.Text = "Miktar"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(50, 158)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(60, 19)
        Me.TextBox4.TabIndex = 55
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(115, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 16)
        Me.Label9.Text = "Fiyat"
        '
        'FIYAT
        '
        Me.FIYAT.Location = New System.Drawing.Point(151, 158)
        Me.FIYAT.Name = "FIYAT"
        Me.FIYAT.Size = New System.Drawing.Size(76, 19)
        Me.FIYAT.TabIndex = 56
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 181)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 16)
        Me.Label10.Text = "Kdv %"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(50, 179)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(60, 19)
        Me.TextBox6.TabIndex = 57
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(115, 181)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 16)
        Me.Label11.Text = "İsk %"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(151, 179)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(76, 19)
        Me.TextBox7.TabIndex = 58
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(3, 202)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(110, 22)
        Me.Button14.TabIndex = 59
        Me.Button14.Text = "Ekle"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(117, 202)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(110, 22)
        Me.Button15.TabIndex = 60
        Me.Button15.Text = "Kapat"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem13)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem13
        '
        Me.MenuItem13.MenuItems.Add(Me.MenuItem14)
        Me.MenuItem13.MenuItems.Add(Me.MenuItem15)
        Me.MenuItem13.Text = "Menü"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "Klavye Aç"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "Klavye Kapat"
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem6)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem10)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem11)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem12)
        Me.MenuItem1.Enabled = False
        Me.MenuItem1.Text = "Fatura Menü"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "(+) Kalem Ekle"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "(-) Kalem Sil"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "(D) Kalem Düzelt"
        '
        'MenuItem7
        '
        Me.MenuItem7.Text = "(T) Tahsilat"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "(K) Kaydet"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "GPRS ile Merkeze Gönder"
        '
        'MenuItem10
        '
        Me.MenuItem10.Text = "(E) Toplamlar"
        '
        'MenuItem11
        '
        Me.MenuItem11.Text = "-"
        '
        'MenuItem12
        '
        Me.MenuItem12.Text = "Çıkış"
        '
        'Fatura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.MainMenu1
        Me.Name = "Fatura"
        Me.Text = "Toptan Satış Faturası"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
