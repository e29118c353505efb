' Holds the designer-generated half of the fatalis form for the .NET Compact Framework: its tab
' pages, buttons, data grids, date pickers, combo boxes, menus, a serial port and an input panel,
' along with public fields that hold data tables and a character page buffer with its layout
' limits. The constructor builds the controls through InitializeComponent, and Dispose releases
' the component container before the base Form cleans up. VB runs field initializers before the
' constructor body, so every default below is already set when the controls are created.
Imports System.IO.Ports
Imports system.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fatalis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind to each control's events
    ''' as soon as the field is assigned, so renaming or removing one of these fields breaks those
    ''' handlers.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents D1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DGS As System.Windows.Forms.DataGrid
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FIYAT As System.Windows.Forms.ComboBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents DG0 As System.Windows.Forms.DataGrid
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents D3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents D2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The serial port is a form field like the controls, so its events can be handled the same way
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents T_miktar As System.Windows.Forms.TextBox
    Friend WithEvents T_fiyat As System.Windows.Forms.TextBox
    Friend WithEvents T_isk As System.Windows.Forms.TextBox
    Friend WithEvents T_kdv As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents B_Kaydet As System.Windows.Forms.Button
    Friend WithEvents B_Gizle As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents IRS_NO As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' This type comes from Microsoft.WindowsCE.Forms, which ties the form to Windows CE devices
    ''' rather than the desktop framework.
    ''' </summary>
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label

    Public FTUR As Long = 17
    ''' <summary>
    ''' Declaring with New means the table exists from construction and is never Nothing, though it
    ''' starts with no columns or rows.
    ''' </summary>
    Public kalem As New DataTable
    ''' <summary>
    ''' VB array bounds are inclusive, so this is 1025 rows by 137 columns (indices 0..1024 and
    ''' 0..136), or 140,425 characters; the upper bounds match YAZSATIR and YAZSUTUN, and any code
    ''' indexing by those values must stay within them.
    ''' </summary>
    Public SAYFA(1024, 136) As Char
    ''' <summary>
    ''' All three arrays are String arrays with 51 elements each (indices 0..50), and every element
    ''' starts as Nothing.
    ''' </summary>
    Public TA(50), TB(50), TC(50) As String
    Public Tablo As New DataTable
    ''' <summary>
    ''' Starts with the same value as YAZSEC, taken from the XL_Hayir constant.
    ''' </summary>
    Public STOKSEV As String = XL_Hayir

    Public YAZPORT As String = "" ' "LPT1:" veya dosyaya yazmak icin dosya ismi
    Public YAZSEC As String = XL_Hayir 'E ise veya LPT ile baslayan isimde ise Yaz fonksiyonuna yazma var
    Public YAZDARALT As Long = 15
    ''' <summary>
    ''' If this limit is raised, the first bound of SAYFA must grow with it or writes past row 1024
    ''' will fail.
    ''' </summary>
    Public YAZSATIR As Long = 1024 ' maksimum sayfa boyu
    ''' <summary>
    ''' Like YAZSATIR, this must not exceed the second bound of SAYFA.
    ''' </summary>
    Public YAZSUTUN As Long = 136  ' maksimum sayfa eni
    Public YAZKALEM As Long = 33 ' kalem sayisi
    Public YAZBEKLE As Integer = 500 ' msek rezerv

    ''' <summary>
    ''' Both counters start at zero, so nothing counts as written until other code updates them.
    ''' </summary>
    Public EBSATIR As Long = 0 ' fatura ebati
    Public SONSATIR As Long = 0 ' son yazilan satir
    Public MAXFATSAT As Long = 48 ' sekilden gelecek

    ''' <summary>
    ''' InitializeComponent is the only step here, so any setup that depends on the controls
    ''' existing has to run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; on the finalizer path
        ' (disposing False) they are left alone because they may already have been finalized.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the Form can release its own window resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
