' Declares a Windows Forms form for a Windows CE device: its tabs, grids, text boxes, buttons,
' menus, input panel and serial port, plus public state shared with the class's other partial
' code. The constructor builds the controls. Two DataTables, a Char page buffer and four string
' arrays are created with the instance, before any event handler can run. The numeric limit fields
' are plain public fields that other code may read or change, and SAYFA's bounds match the
' defaults of YAZSATIR and YAZSUTUN. Dispose frees the designer's component container before the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fatpar
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is a WithEvents field, so any method with a Handles clause for it is wired up
    ''' when the field is assigned; all of them are Nothing until the constructor's
    ''' InitializeComponent call has run.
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
    ''' As a WithEvents field, any Handles clause on the port's events follows whichever SerialPort
    ''' object is assigned here.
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
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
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
    ''' InputPanel comes from the Microsoft.WindowsCE.Forms library, which ties this form to the
    ''' .NET Compact Framework on Windows CE.
    ''' </summary>
    Friend WithEvents inputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents D4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents B_BAKIYE As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label

    ''' <summary>
    ''' A new DataTable has no columns and no rows, so other code must add the schema before rows
    ''' can hold data; the same holds for Tablo.
    ''' </summary>
    Public kalem As New DataTable()
    ''' <summary>
    ''' VB array bounds are inclusive, so this is 1025 rows by 137 columns (indices 0 to 1024 and 0
    ''' to 136), and every cell starts as ChrW(0).
    ''' </summary>
    Public SAYFA(1024, 136) As Char
    ''' <summary>
    ''' TA, TB, TC and TD each hold 51 strings with indices 0 to 50, and every element is Nothing
    ''' until assigned, so readers must allow for Nothing.
    ''' </summary>
    Public TA(50) As String
    Public TB(50) As String
    Public TC(50) As String
    Public TD(50) As String

    Public Tablo As New DataTable

    ''' <summary>
    ''' Starts as XL_Hayir, the same initial value YAZSEC gets.
    ''' </summary>
    Public STOKSEV As String = XL_Hayir

    Public YAZPORT As String = ""
    Public YAZSEC As String = XL_Hayir

    Public YAZDARALT As Long = 15

    ''' <summary>
    ''' Equals SAYFA's first upper bound; if it is used as a row index into SAYFA, raising it above
    ''' 1024 without resizing the array would throw IndexOutOfRangeException.
    ''' </summary>
    Public YAZSATIR As Long = 1024 ' /66 sayfa
    ''' <summary>
    ''' Equals SAYFA's second upper bound, so the same limit applies to columns above 136.
    ''' </summary>
    Public YAZSUTUN As Long = 136 ' 80 ep 120 el

    Public YAZKALEM As Long = 33

    Public YAZBEKLE As Integer = 500
    Public EBSATIR As Long = 0
    Public SONSATIR As Long = 0
    Public MAXFATSAT As Long = 48

    ''' <summary>
    ''' InitializeComponent must run first so every WithEvents control exists before any other code
    ''' touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, not the finalizer path, so managed
        ' components are released only then; components stays Nothing when the designer had no
        ' component needing the container, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both the disposing and finalizer paths, and only after the container has been
        ' disposed, so the base form is released last.
        MyBase.Dispose(disposing)
    End Sub
End Class
