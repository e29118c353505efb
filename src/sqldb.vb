' Maintenance screen for the local SQL Server Compact database: each button asks for confirmation,
' then creates, rebuilds, repairs or edits the data in it. Creating a database and emptying it
' both finish by calling Button3_Click, which sends a fixed list of CREATE TABLE, INSERT and ALTER
' TABLE statements one by one to SQL_KOS. Button8_Click reads every stock row and every
' current-account row through SQL_TABLO and writes back totals summed from the invoice and cash
' tables. All handlers share the module-level LNG, Dosya and B_SQL values. Each handler picks
' between English and Turkish message text by testing LNG against "E".
Imports System.Data
Imports System.Data.SqlServerCe
''' <summary>
''' Every handler here reads the shared LNG flag. The file and engine handlers also use Dosya and
''' B_SQL, which this form never assigns.
''' </summary>
Public Class sqldb
    ''' <summary>
    ''' Builds a brand-new database and then its schema. The order matters: the old file is deleted
    ''' first, then the file is created, then the tables are added through Button3_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim SQLCeDbName As String = ""
        Dim SQLCeAccess As SqlServerCe.SqlCeEngine

        If LNG = "E" Then
            ' MsgBoxStyle.YesNo returns only Yes or No, so every answer except No goes ahead; the
            ' same LNG-switched guard opens each destructive handler below.
            If MsgBox("All existing data will be deleted on SQL Server.", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("SQL Server Üzerinde Varolan Tüm veriler silinecektir.", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The wait cursor is put back on both the failure exit and the success path below, so the
        ' form never stays busy after an error.
        Cursor.Current = Cursors.WaitCursor

        ' The empty Catch lets creation go on when Dosya is missing, locked or invalid; any
        ' resulting problem shows up only when CreateDatabase runs.
        Try
            IO.File.Delete(Dosya)
        Catch ex As Exception
        End Try

        ' The engine takes B_SQL as its connection string, so B_SQL, not TextBox1 or Dosya,
        ' decides which file gets created.
        SQLCeAccess = New SqlServerCe.SqlCeEngine(B_SQL)

        Try
            ' SqlCeEngine.CreateDatabase throws if the target file already exists, for example
            ' when the delete above was skipped by its Catch. In that case the message is shown
            ' and no tables are built.
            SQLCeAccess.CreateDatabase()
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

        ' Passes the same sender and e on, so the schema and seed rows are written straight after
        ' creation and the user then sees Button3's completion message.
        Button3_Click(sender, e)


    End Sub

    ''' <summary>
    ''' Disposing the form closes it without running any database work.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the shared Dosya path in TextBox1, then applies captions for the current LNG value.
    ''' </summary>
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Dosya
        Lisan(LNG)
    End Sub

    ''' <summary>
    ''' Only "E" has a case. Any other value leaves the captions exactly as the designer set them,
    ''' so no reset is needed when switching back.
    ''' </summary>
    Public Sub Lisan(ByVal L As String)

        Select Case L
            Case "E"
                Me.Text = "Database Operations"
                Label1.Text = "File Path and File Name"
                MenuItem1.Text = "Menu"
                MenuItem2.Text = "Open Keyboard"
                MenuItem3.Text = "Close Keyboard"
                Button1.Text = "Create Database"
                Button5.Text = "Empty Database"
                Button3.Text = "Update Tables"
                Button6.Text = "Reset count"
                Button4.Text = "Repair Database"
                Button7.Text = "Delete transfers"
                Button8.Text = "Calculate Totals"
                Button2.Text = "Exit"

        End Select

    End Sub

    ''' <summary>
    ''' Brings the schema up to the layout these statements describe. It runs whole tables first,
    ''' then seed rows, then column additions, with no Try and no check of any single outcome.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim sorgu As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' Each statement starts from a fresh string; the empty assignment is overwritten at once
        ' by the next line.
        sorgu = ""
        sorgu = "CREATE TABLE [tbl_mkilometre] ("
        sorgu = sorgu & " [a_bas]     [float] NOT NULL ,"
        sorgu = sorgu & " [a_bit]     [float] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mkilometre] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_bas]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        ' Every statement in this method goes to SQL_KOS with False and no result is read, so the
        ' method moves on to the next statement whatever the database answered.
        SQL_KOS(sorgu, False)

        sorgu = ""
        ' This table is keyed by text, an nvarchar(100), unlike the integer keys used elsewhere.
        sorgu = "CREATE TABLE [tbl_pdatanim] ("
        sorgu = sorgu & " [a_per]  [nvarchar] (100) NOT NULL ,"
        sorgu = sorgu & " [a_depo] [nvarchar] (100) NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_pdatanim] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_per]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)


        sorgu = ""
        ' Holds the per-item quantities a_giren, a_cikan and a_kalan that Button8_Click rewrites
        ' from invoice details.
        sorgu = "CREATE TABLE [tbl_mstok] ("
        sorgu = sorgu & " [a_id]      [int] NOT NULL ,"
        sorgu = sorgu & " [a_kod]     [nvarchar] (30) NOT NULL ,"
        sorgu = sorgu & " [a_adi]     [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_birim]   [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_barkod]  [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_okod]    [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_sisk]    [float] NULL ,"
        sorgu = sorgu & " [a_skdv]    [float] NULL ,"
        sorgu = sorgu & " [a_sfiyat]  [float] NULL ,"
        sorgu = sorgu & " [a_afiyat]  [float] NULL ,"
        sorgu = sorgu & " [a_ofiyat1] [float] NULL ,"
        sorgu = sorgu & " [a_ofiyat2] [float] NULL ,"
        sorgu = sorgu & " [a_ofiyat3] [float] NULL ,"
        sorgu = sorgu & " [a_giren]   [float] NULL ,"
        sorgu = sorgu & " [a_cikan]   [float] NULL ,"
        sorgu = sorgu & " [a_kalan]   [float] NULL ,"
        sorgu = sorgu & " [a_grup1]   [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_guncel]  [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mstok] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        ' Holds a_bbakiye, a_abakiye and a_bakiye, which Button8_Click recomputes from
        ' tbl_mnakitgc and tbl_mfatmas.
        sorgu = "CREATE TABLE [tbl_mcari] ("
        sorgu = sorgu & " [a_id]      [int] NOT NULL ,"
        sorgu = sorgu & " [a_kod]     [nvarchar] (20) NOT NULL ,"
        sorgu = sorgu & " [a_adi]     [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_fadres1] [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_fadres2] [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_fadres3] [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_ftel]    [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_ffax]    [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_fgsm]    [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_vn]      [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_vd]      [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_isk]     [float] NULL ,"
        sorgu = sorgu & " [a_bbakiye] [float] NULL ,"
        sorgu = sorgu & " [a_abakiye] [float] NULL ,"
        sorgu = sorgu & " [a_bakiye]  [float] NULL ,"
        sorgu = sorgu & " [a_rsira]   [int]   NULL ,"
        sorgu = sorgu & " [a_rztar]   [datetime] NULL ,"
        sorgu = sorgu & " [a_rsaat]   [datetime] NULL ,"
        sorgu = sorgu & " [a_rugra]   [nvarchar] (1) NULL ,"
        sorgu = sorgu & " [a_guncel]  [int] NULL ,"
        sorgu = sorgu & " [a_son]     [int] NULL , "
        sorgu = sorgu & " [a_sonk]    [int] NULL, "
        sorgu = sorgu & " [a_risklim] [float] NULL ,"
        sorgu = sorgu & " [a_risk]    [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mcari] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        ' The composite key (a_tur, a_id) lets the same a_id exist once for each a_tur value.
        ' Button8 filters on a_tur values 10, 11, 17 and 54.
        sorgu = "CREATE TABLE [tbl_mfatmas] ("
        sorgu = sorgu & " [a_tur]      [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]       [int] NOT NULL ,"
        sorgu = sorgu & " [a_cid]      [int] NULL ,"
        sorgu = sorgu & " [a_tarih]    [datetime] NULL ,"
        sorgu = sorgu & " [a_saat]     [datetime] NULL ,"
        sorgu = sorgu & " [a_belge]    [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_irsno]    [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_ack]      [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_isk]      [float] NULL ,"
        sorgu = sorgu & " [a_tkdv]     [float] NULL ,"
        sorgu = sorgu & " [a_tisk]     [float] NULL ,"
        sorgu = sorgu & " [a_tara]     [float] NULL ,"
        sorgu = sorgu & " [a_ttop]     [float] NULL ,"
        sorgu = sorgu & " [a_aktar]    [int] NULL ,"
        sorgu = sorgu & " [a_tahsilat] [float] NULL ,"
        sorgu = sorgu & " [a_tahtur]   [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_tahid]    [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mfatmas] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)


        sorgu = ""
        ' Detail rows reuse the header key and add a_sira, so one (a_tur, a_id) pair can hold many
        ' numbered lines. Button8 sums a_mik here per a_sid.
        sorgu = "CREATE TABLE [tbl_mfatdet] ("
        sorgu = sorgu & " [a_tur]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]      [int] NOT NULL ,"
        sorgu = sorgu & " [a_sira]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_sid]     [int] NULL ,"
        sorgu = sorgu & " [a_mik]     [float] NULL ,"
        sorgu = sorgu & " [a_brfiy]   [float] NULL ,"
        sorgu = sorgu & " [a_kdvy]    [float] NULL ,"
        sorgu = sorgu & " [a_isky]    [float] NULL ,"
        sorgu = sorgu & " [a_isky1]   [float] NULL ,"
        sorgu = sorgu & " [a_isky2]   [float] NULL ,"
        sorgu = sorgu & " [a_kdvt]    [float] NULL ,"
        sorgu = sorgu & " [a_iskt]    [float] NULL ,"
        sorgu = sorgu & " [a_tutar]   [float] NULL ,"
        sorgu = sorgu & " [a_ack]     [nvarchar] (100) NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mfatdet] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id], "
        sorgu = sorgu & " [a_sira] "
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)


        sorgu = ""
        ' Same header shape as tbl_mfatmas but without a_saat or the a_tah* columns. The three
        ' tables below follow the same header/detail pattern.
        sorgu = "CREATE TABLE [tbl_mirsmas] ("
        sorgu = sorgu & " [a_tur]   [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_cid]   [int] NULL ,"
        sorgu = sorgu & " [a_tarih] [datetime] NULL ,"
        sorgu = sorgu & " [a_belge] [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_irsno] [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_ack]   [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_isk]   [float] NULL ,"
        sorgu = sorgu & " [a_tkdv]  [float] NULL ,"
        sorgu = sorgu & " [a_tisk]  [float] NULL ,"
        sorgu = sorgu & " [a_tara]  [float] NULL ,"
        sorgu = sorgu & " [a_ttop]  [float] NULL ,"
        sorgu = sorgu & " [a_aktar] [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mirsmas] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "CREATE TABLE [tbl_mirsdet] ("
        sorgu = sorgu & " [a_tur]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]      [int] NOT NULL ,"
        sorgu = sorgu & " [a_sira]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_sid]     [int] NULL ,"
        sorgu = sorgu & " [a_mik]     [float] NULL ,"
        sorgu = sorgu & " [a_brfiy]   [float] NULL ,"
        sorgu = sorgu & " [a_kdvy]    [float] NULL ,"
        sorgu = sorgu & " [a_isky]    [float] NULL ,"
        sorgu = sorgu & " [a_isky1]   [float] NULL ,"
        sorgu = sorgu & " [a_isky2]   [float] NULL ,"
        sorgu = sorgu & " [a_kdvt]    [float] NULL ,"
        sorgu = sorgu & " [a_iskt]    [float] NULL ,"
        sorgu = sorgu & " [a_tutar]   [float] NULL ,"
        sorgu = sorgu & " [a_ack]     [nvarchar] (100) NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mirsdet] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id], "
        sorgu = sorgu & " [a_sira] "
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "CREATE TABLE [tbl_mirsamas] ("
        sorgu = sorgu & " [a_tur]   [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_cid]   [int] NULL ,"
        sorgu = sorgu & " [a_tarih] [datetime] NULL ,"
        sorgu = sorgu & " [a_belge] [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_irsno] [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_ack]   [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_isk]   [float] NULL ,"
        sorgu = sorgu & " [a_tkdv]  [float] NULL ,"
        sorgu = sorgu & " [a_tisk]  [float] NULL ,"
        sorgu = sorgu & " [a_tara]  [float] NULL ,"
        sorgu = sorgu & " [a_ttop]  [float] NULL ,"
        sorgu = sorgu & " [a_aktar] [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mirsamas] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "CREATE TABLE [tbl_mirsadet] ("
        sorgu = sorgu & " [a_tur]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]      [int] NOT NULL ,"
        sorgu = sorgu & " [a_sira]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_sid]     [int] NULL ,"
        sorgu = sorgu & " [a_mik]     [float] NULL ,"
        sorgu = sorgu & " [a_brfiy]   [float] NULL ,"
        sorgu = sorgu & " [a_kdvy]    [float] NULL ,"
        sorgu = sorgu & " [a_isky]    [float] NULL ,"
        sorgu = sorgu & " [a_isky1]   [float] NULL ,"
        sorgu = sorgu & " [a_isky2]   [float] NULL ,"
        sorgu = sorgu & " [a_kdvt]    [float] NULL ,"
        sorgu = sorgu & " [a_iskt]    [float] NULL ,"
        sorgu = sorgu & " [a_tutar]   [float] NULL ,"
        sorgu = sorgu & " [a_ack]     [nvarchar] (100) NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mirsadet] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id], "
        sorgu = sorgu & " [a_sira] "
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)


        sorgu = ""
        ' Button8 sums a_tutar here per a_cid, using a_tur 23 for one side of the balance and 24
        ' for the other.
        sorgu = "CREATE TABLE [tbl_mnakitgc] ("
        sorgu = sorgu & " [a_tur]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_cid]    [int] NULL ,"
        sorgu = sorgu & " [a_tarih]  [datetime] NULL ,"
        sorgu = sorgu & " [a_saat]   [datetime] NULL ,"
        sorgu = sorgu & " [a_belge]  [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_ack]    [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_stur]   [nvarchar] (10) NULL ,"
        sorgu = sorgu & " [a_vtarih] [datetime] NULL ,"
        sorgu = sorgu & " [a_borclu] [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_banka]  [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_sube]   [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_tutar]  [float] NULL ,"
        sorgu = sorgu & " [a_aktar]  [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mnakitgc] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_tur], "
        sorgu = sorgu & " [a_id] "
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)


        sorgu = ""
        ' Settings table; its seven rows are inserted further down in this method.
        sorgu = "CREATE TABLE [tbl_mtanim] ("
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_baslik] [nvarchar] (20) NULL ,"
        sorgu = sorgu & " [a_adeger] [nvarchar] (50) NULL ,"
        sorgu = sorgu & " [a_sdeger] [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_mtanim] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id] "
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"

        SQL_KOS(sorgu, False)

        sorgu = ""
        ' The key (a_id, a_barkod) lets one a_id carry several distinct a_barkod values, each with
        ' its own row of extra columns.
        sorgu = "CREATE TABLE [tbl_barkod] ("
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_barkod] [nvarchar] (30) NOT NULL ,"
        sorgu = sorgu & " [a_birim]  [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_carpan] [float] NULL ,"
        sorgu = sorgu & " [a_sfiyat] [float] NULL ,"
        sorgu = sorgu & " [a_kur_id] [int]  NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_barkod] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id],"
        sorgu = sorgu & " [a_barkod]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "CREATE TABLE [tbl_001_stok] ("
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_barkod] [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_kod]    [nvarchar] (30) NULL ,"
        sorgu = sorgu & " [a_adi]    [nvarchar] (100) NULL ,"
        sorgu = sorgu & " [a_sayim]  [float] NULL ,"
        sorgu = sorgu & " [a_sfiyat] [float] NULL ,"
        sorgu = sorgu & " [a_guncel] [int] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_001_stok] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "CREATE TABLE [tbl_depo] ("
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_adi]    [nvarchar] (30) NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_depo] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        ' tbl_drmas and tbl_drdet are emptied together by Button7_Click.
        sorgu = "CREATE TABLE [tbl_drmas] ("
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_tarih]  [datetime] NULL ,"
        sorgu = sorgu & " [a_gdep]   [int] NULL ,"
        sorgu = sorgu & " [a_cdep]   [int]  NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_drmas] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        ' Keyed by (a_id, a_sid), so a given a_sid appears at most once under each a_id.
        sorgu = "CREATE TABLE [tbl_drdet] ("
        sorgu = sorgu & " [a_id]     [int] NOT NULL ,"
        sorgu = sorgu & " [a_sid]    [int] NOT NULL ,"
        sorgu = sorgu & " [a_mik]    [float] NULL ,"
        sorgu = sorgu & " CONSTRAINT [PK_tbl_drdet] PRIMARY KEY "
        sorgu = sorgu & " ("
        sorgu = sorgu & " [a_id],"
        sorgu = sorgu & " [a_sid]"
        sorgu = sorgu & " )"
        sorgu = sorgu & " )"
        SQL_KOS(sorgu, False)

        sorgu = ""
        ' a_id is the primary key of tbl_mtanim, so these seven inserts (ids 1 to 7) can add rows
        ' only where those ids are not yet present.
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        sorgu = sorgu & " VALUES  (1,'Fatura No','',0)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        sorgu = sorgu & " VALUES  (2,'Seri Port No','COM5',5)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        ' 'chr(15)' is stored as plain text in a_adeger, next to the number 15 in a_sdeger.
        sorgu = sorgu & " VALUES  (3,'Yazıcı Daralt','chr(15)',15)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        sorgu = sorgu & " VALUES  (4,'Sayfa Satır','',66)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        sorgu = sorgu & " VALUES  (5,'Sayfa Sutun','',136)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        sorgu = sorgu & " VALUES  (6,'Fatura Kalem','',30)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "INSERT INTO tbl_mtanim (a_id, a_baslik, a_adeger, a_sdeger) "
        sorgu = sorgu & " VALUES  (7,'Yazici Bekleme','',250)"

        SQL_KOS(sorgu, False)

        sorgu = ""
        ' Each ALTER below adds a column that the matching CREATE TABLE above already declares. On
        ' a file just created here they target existing columns; they change only tables created
        ' earlier without those columns.
        sorgu = "ALTER TABLE tbl_mstok ADD"
        sorgu = sorgu & " a_afiyat float NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mstok ADD"
        sorgu = sorgu & " a_grup1 nvarchar (100) NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mstok ADD"
        sorgu = sorgu & " a_okod nvarchar (50) NULL "

        SQL_KOS(sorgu, False)


        ' One ALTER can add several columns by separating them with commas, as done here for the
        ' three a_ofiyat columns.
        sorgu = ""
        sorgu = "ALTER TABLE tbl_mstok ADD"
        sorgu = sorgu & " a_ofiyat1 float NULL ,"
        sorgu = sorgu & " a_ofiyat2 float NULL ,"
        sorgu = sorgu & " a_ofiyat3 float NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mcari ADD"
        sorgu = sorgu & " [a_son]     [int] NULL , "
        sorgu = sorgu & " [a_sonk]    [int] NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mcari ADD"
        sorgu = sorgu & " [a_risk]     [int]   NULL , "
        sorgu = sorgu & " [a_risklim]  [float] NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mcari ADD"
        sorgu = sorgu & " a_guncel int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mstok ADD"
        sorgu = sorgu & " a_guncel int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mcari ADD"
        sorgu = sorgu & " a_rsira int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mcari ADD"
        sorgu = sorgu & " a_rztar datetime NULL , "
        sorgu = sorgu & " a_rsaat datetime NULL , "
        sorgu = sorgu & " a_rugra nvarchar(1) NULL  "

        SQL_KOS(sorgu, False)

        sorgu = ""
        ' The detail-table ALTERs cover only tbl_mfatdet and tbl_mirsdet; tbl_mirsadet is left to
        ' its CREATE TABLE.
        sorgu = "ALTER TABLE tbl_mfatdet ADD"
        sorgu = sorgu & " [a_isky1]   [float] NULL ,"
        sorgu = sorgu & " [a_isky2]   [float] NULL "

        SQL_KOS(sorgu, False)


        sorgu = ""
        sorgu = "ALTER TABLE tbl_mirsdet ADD"
        sorgu = sorgu & " [a_isky1]   [float] NULL ,"
        sorgu = sorgu & " [a_isky2]   [float] NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mfatdet ADD"
        sorgu = sorgu & " a_ack nvarchar (100) NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mfatmas ADD"
        sorgu = sorgu & " a_tahtur nvarchar (10) NULL , "
        sorgu = sorgu & " a_tahid  int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mfatmas ADD"
        sorgu = sorgu & " a_aktar int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mirsamas ADD"
        sorgu = sorgu & " a_aktar int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mirsmas ADD"
        sorgu = sorgu & " a_aktar int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mfatmas ADD"
        sorgu = sorgu & " a_tahsilat float NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mfatmas ADD"
        sorgu = sorgu & " a_saat datetime NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mnakitgc ADD"
        sorgu = sorgu & " a_aktar int NULL "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "ALTER TABLE tbl_mnakitgc ADD"
        sorgu = sorgu & " a_saat   datetime NULL , "
        sorgu = sorgu & " a_stur   nvarchar (10) NULL ,"
        sorgu = sorgu & " a_vtarih datetime NULL ,"
        sorgu = sorgu & " a_borclu nvarchar (30) NULL ,"
        sorgu = sorgu & " a_banka  nvarchar (30) NULL ,"
        sorgu = sorgu & " a_sube   nvarchar (30) NULL "

        SQL_KOS(sorgu, False)


        ' The cursor is reset before the message because MsgBox blocks. The completion text
        ' appears regardless of how individual statements fared.
        Cursor.Current = Cursors.Default

        If LNG = "E" Then
            MsgBox("Operation completed.")
        Else
            MsgBox("İşlem tamamlandı")
        End If

    End Sub

    ''' <summary>
    ''' Drops a fixed list of tables, then rebuilds them through Button3_Click.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim sorgu As String = ""

        If LNG = "E" Then
            If MsgBox("All records in the database will be deleted.", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Veri tabanındaki tüm kayıtlar silinecektir.", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Ten tables are dropped. tbl_mkilometre, tbl_pdatanim, tbl_mirsmas, tbl_mirsdet,
        ' tbl_mirsamas, tbl_mirsadet and tbl_mtanim are not in this list, so they and their rows
        ' stay.
        sorgu = "DROP TABLE tbl_001_stok"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_depo"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_drmas"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_drdet"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_mstok"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_mcari"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_mfatmas"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_mfatdet"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_mnakitgc"
        SQL_KOS(sorgu, False)

        sorgu = "DROP TABLE tbl_barkod"
        SQL_KOS(sorgu, False)

        Cursor.Current = Cursors.Default
        ' Recreates the dropped tables empty, reapplies the inserts and ALTERs, and shows
        ' Button3's completion message.
        Button3_Click(sender, e)


    End Sub

    ''' <summary>
    ''' Runs the engine's repair on the database named by B_SQL; it changes no schema and no totals.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim SQLCeDbName As String = ""
        Dim SQLCeAccess As SqlServerCe.SqlCeEngine

        If LNG = "E" Then
            If MsgBox("Repairs will be applied on SQL Server.", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("SQL Server Üzerinde Onarım Uygulanacaktır.", MsgBoxStyle.YesNo, "Dikkat") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        SQLCeAccess = New SqlServerCe.SqlCeEngine(B_SQL)

        Try
            ' RecoverCorruptedRows asks the engine to keep rows it can read from damaged pages.
            ' Any exception is shown and the handler leaves.
            SQLCeAccess.Repair(Nothing, RepairOption.RecoverCorruptedRows)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Unlike the other data handlers, this one sets no wait cursor, since it sends a single
    ''' statement.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim sorgu As String = ""

        If LNG = "E" Then
            If MsgBox("All census results will be reset.", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Tüm sayım sonuçları sıfırlanacaktır.", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        sorgu = ""
        ' There is no WHERE clause, so every row of tbl_001_stok gets a_sayim = 0.
        sorgu = "Update tbl_001_stok "
        sorgu = sorgu & " Set a_sayim = 0"

        SQL_KOS(sorgu, False)

        If LNG = "E" Then
            MsgBox("Results of the census is reset", , "Bilgi")
        Else
            MsgBox("Sayım sonuçları sıfırlandı", , "Bilgi")
        End If

    End Sub

    ''' <summary>
    ''' Empties both transfer tables completely; both tables themselves remain.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim sorgu As String = ""

        If LNG = "E" Then
            If MsgBox("All Transfer Vouchers will be deleted.", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Tüm Transfer Fişleri Silinecektir.", MsgBoxStyle.YesNo, "Uyarı") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        sorgu = ""
        ' Detail rows are removed before their header rows, and each DELETE has no WHERE, so every
        ' row goes.
        sorgu = "Delete "
        sorgu = sorgu & " From tbl_drdet "

        SQL_KOS(sorgu, False)

        sorgu = ""
        sorgu = "Delete "
        sorgu = sorgu & " From tbl_drmas "

        SQL_KOS(sorgu, False)


        If LNG = "E" Then
            MsgBox("Deleted all Transfer Plugs", , "Bilgi")
        Else
            MsgBox("Tüm Transfer Fişleri Silindi", , "Bilgi")
        End If

    End Sub

    ''' <summary>
    ''' Enabling inputPanel1 and disabling it in MenuItem3_Click are the only changes these two menu
    ''' items make.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        inputPanel1.Enabled = True
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        inputPanel1.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds stored totals in two passes: first per stock item from invoice details, then per
    ''' current account from cash movements and invoice headers. Each item costs three statements
    ''' and each account five.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim sorgu As String = ""
        Dim TBLX, TBLY, TBLZ As DataTable
        Dim GIRIS, CIKIS, BAKIYE As Double
        Dim BGIRIS, BCIKIS, BBAKIYE As Double

        ' These empty tables are replaced by each SQL_TABLO result; TBLX is reused for every
        ' single-value sum.
        TBLX = New DataTable
        TBLY = New DataTable
        TBLZ = New DataTable

        GIRIS = 0
        CIKIS = 0
        BAKIYE = 0
        BGIRIS = 0
        BCIKIS = 0
        BBAKIYE = 0

        Dim I As Integer = 0

        If LNG = "E" Then
            If MsgBox("Stock quantity, the current balance is recalculated totals?", MsgBoxStyle.YesNo, "Bilgi") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("Stok miktar, Cari Bakiye Toplamları Yeniden Hesaplansın mı ?", MsgBoxStyle.YesNo, "Bilgi") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Only a_id from this result is used; the current total columns are overwritten without
        ' being read.
        sorgu = "SELECT a_id, a_giren, a_cikan, a_kalan "
        sorgu = sorgu & " FROM tbl_mstok "
        sorgu = sorgu & " ORDER BY a_id"

        TBLY = SQL_TABLO(sorgu, "STOK")

        ' The upper bound Rows.Count - 1 makes the loop run zero times on an empty table, so an
        ' empty tbl_mstok skips straight to the account pass.
        For I = 0 To TBLY.Rows.Count - 1

            ' Reset per item so one item's sums can never carry into the next.
            GIRIS = 0
            CIKIS = 0
            BAKIYE = 0

            ' SUM over no matching rows gives a single row holding NULL. The value read at row 0
            ' through NULD is what gets stored for an item with no movements.
            sorgu = "SELECT SUM(a_mik) AS TOPLAM  "
            sorgu = sorgu & " FROM tbl_mfatdet "
            sorgu = sorgu & " WHERE (a_tur = 10 or a_tur = 11) AND (a_sid = " & NULN(TBLY, I, "a_id") & ")"
            TBLX = SQL_TABLO(sorgu, "STOK")
            CIKIS = NULD(TBLX, 0, "TOPLAM")


            sorgu = "SELECT SUM(a_mik) AS TOPLAM  "
            sorgu = sorgu & " FROM tbl_mfatdet "
            sorgu = sorgu & " WHERE (a_tur = 17 or a_tur = 54) AND (a_sid = " & NULN(TBLY, I, "a_id") & ")"
            TBLX = SQL_TABLO(sorgu, "STOK")
            GIRIS = NULD(TBLX, 0, "TOPLAM")

            ' For example, a_tur 17/54 lines totalling 30 and 10/11 lines totalling 12 give
            ' a_giren 30, a_cikan 12 and a_kalan 18. More outgoing than incoming gives a negative
            ' a_kalan.
            BAKIYE = GIRIS - CIKIS


            sorgu = "UPDATE tbl_mstok "
            sorgu = sorgu & " SET"

            ' The invariant culture keeps a period as the decimal mark. A value like 2.5 under a
            ' culture using a comma would become "2,5", which the SQL would read as two items.
            sorgu = sorgu & " a_giren = " & GIRIS.ToString(Globalization.CultureInfo.InvariantCulture) & " ,"
            sorgu = sorgu & " a_cikan = " & CIKIS.ToString(Globalization.CultureInfo.InvariantCulture) & " , "
            sorgu = sorgu & " a_kalan = " & BAKIYE.ToString(Globalization.CultureInfo.InvariantCulture) & " "

            ' Matches the row on the same a_id used in both sums, so each item updates only
            ' itself.
            sorgu = sorgu & " WHERE a_id = " & NULN(TBLY, I, "a_id") & ""

            SQL_KOS(sorgu, False)


        Next

        ' Second pass: balances come from two sources, with cash totals read first and invoice
        ' totals then added onto them.
        sorgu = "SELECT a_id, a_bbakiye, a_abakiye, a_bakiye "
        sorgu = sorgu & " FROM tbl_mcari "
        sorgu = sorgu & " ORDER BY a_id"

        TBLZ = SQL_TABLO(sorgu, "CARI")

        For I = 0 To TBLZ.Rows.Count - 1

            ' Reset per account so nothing from the previous account's sums remains.
            BGIRIS = 0
            BCIKIS = 0
            BBAKIYE = 0

            ' Cash movements with a_tur 23 start BCIKIS, and those with a_tur 24 start BGIRIS just
            ' below.
            sorgu = "SELECT SUM(a_tutar) AS TOPLAM  "
            sorgu = sorgu & " FROM tbl_mnakitgc "
            sorgu = sorgu & " WHERE (a_tur = 23) AND (a_cid = " & NULN(TBLZ, I, "a_id") & ")"
            TBLX = SQL_TABLO(sorgu, "CARI")
            BCIKIS = NULD(TBLX, 0, "TOPLAM")


            sorgu = "SELECT SUM(a_tutar) AS TOPLAM  "
            sorgu = sorgu & " FROM tbl_mnakitgc "
            sorgu = sorgu & " WHERE (a_tur = 24) AND (a_cid = " & NULN(TBLZ, I, "a_id") & ")"
            TBLX = SQL_TABLO(sorgu, "CARI")
            BGIRIS = NULD(TBLX, 0, "TOPLAM")

            sorgu = "SELECT SUM(a_ttop) AS TOPLAM  "
            sorgu = sorgu & " FROM tbl_mfatmas "
            ' Invoice types 10 and 11 raise a_bbakiye while lowering stock above. Types 17 and 54
            ' raise a_abakiye while raising stock.
            sorgu = sorgu & " WHERE (a_tur = 10 or a_tur = 11) AND (a_cid = " & NULN(TBLZ, I, "a_id") & ")"
            TBLX = SQL_TABLO(sorgu, "CARI")
            ' Adds to the cash figure instead of replacing it, so BGIRIS ends as cash type 24 plus
            ' invoice types 10/11.
            BGIRIS = BGIRIS + NULD(TBLX, 0, "TOPLAM")

            sorgu = "SELECT SUM(a_ttop) AS TOPLAM  "
            sorgu = sorgu & " FROM tbl_mfatmas "
            sorgu = sorgu & " WHERE (a_tur = 17 or a_tur = 54) AND (a_cid = " & NULN(TBLZ, I, "a_id") & ")"
            TBLX = SQL_TABLO(sorgu, "CARI")
            ' BCIKIS likewise ends as cash type 23 plus invoice types 17/54.
            BCIKIS = BCIKIS + NULD(TBLX, 0, "TOPLAM")

            ' For example, cash 23 = 100, cash 24 = 50, invoices 10/11 = 400 and 17/54 = 150 give
            ' BGIRIS 450, BCIKIS 250 and a_bakiye 200.
            BBAKIYE = BGIRIS - BCIKIS

            sorgu = "UPDATE tbl_mcari "
            sorgu = sorgu & " SET"

            ' Written with the invariant culture for the same decimal-point reason as in the stock
            ' pass.
            sorgu = sorgu & " a_bbakiye = " & BGIRIS.ToString(Globalization.CultureInfo.InvariantCulture) & " ,"
            sorgu = sorgu & " a_abakiye = " & BCIKIS.ToString(Globalization.CultureInfo.InvariantCulture) & " , "
            sorgu = sorgu & " a_bakiye  = " & BBAKIYE.ToString(Globalization.CultureInfo.InvariantCulture) & " "

            sorgu = sorgu & " WHERE a_id = " & NULN(TBLZ, I, "a_id") & ""

            SQL_KOS(sorgu, False)

        Next

        ' The cursor is reset only after both passes finish; no Try surrounds the loops, so the
        ' completion message is reached only if every statement returned.
        Cursor.Current = Cursors.Default

        If LNG = "E" Then
            MsgBox("Complete totals calculation.", , "Bilgi")
        Else
            MsgBox("Toplamları Hesaplama İşlemi Tamamlandı.", , "Bilgi")
        End If
    End Sub
End Class
