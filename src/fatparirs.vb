' Declares the designer half of a Windows Forms form for the .NET Compact Framework on Windows CE.
' It holds the control fields, a serial port, a main menu and an on-screen input panel, plus
' public working state that other code can read and set directly. Controls are declared WithEvents
' so event handlers can bind to them with Handles clauses. Two DataTables, a two-dimensional
' character buffer and the row, column and count limits beside it are public fields. The
' constructor runs InitializeComponent, and Dispose releases the components container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fatparirs
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    ''' Only the field is declared here; no port name, baud rate or open call appears in this class,
    ''' so those must be set before the port is used.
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
    Friend WithEvents inputPanel1 As Microsoft.WindowsCE.Forms.InputPanel

    ''' <summary>
    ''' kalem and Tablo start as empty DataTables with no columns; each has to be given a schema
    ''' before rows can be added.
    ''' </summary>
    Public kalem As New DataTable()
    ''' <summary>
    ''' VB array bounds are inclusive, so this buffer has 1025 rows by 137 columns, indexed 0 to
    ''' 1024 and 0 to 136.
    ''' </summary>
    Public SAYFA(1024, 136) As Char
    ''' <summary>
    ''' TA, TB and TC each hold 51 strings, indexed 0 to 50, and start as Nothing rather than empty
    ''' strings.
    ''' </summary>
    Public TA(50) As String
    Public TB(50) As String
    Public TC(50) As String
    Public Tablo As New DataTable()
    ''' <summary>
    ''' STOKSEV and YAZSEC start from XL_Hayir, a value defined outside this class; YAZPORT starts
    ''' empty.
    ''' </summary>
    Public STOKSEV As String = XL_Hayir
    Public YAZPORT As String = ""
    Public YAZSEC As String = XL_Hayir
    Public YAZDARALT As Long = 15
    ''' <summary>
    ''' YAZSATIR and YAZSUTUN equal SAYFA's upper bounds, so a loop from 0 to either value stays
    ''' inside the buffer; raising them without enlarging SAYFA would index out of range.
    ''' </summary>
    Public YAZSATIR As Long = 1024
    Public YAZSUTUN As Long = 136
    Public YAZKALEM As Long = 33
    Public YAZBEKLE As Integer = 500
    ''' <summary>
    ''' EBSATIR and SONSATIR both start at zero.
    ''' </summary>
    Public EBSATIR As Long = 0
    Public SONSATIR As Long = 0
    Public MAXFATSAT As Long = 48

    ''' <summary>
    ''' InitializeComponent runs first so the control fields are created before any other code on
    ''' the form can use them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is skipped when components is Nothing, and
        ' it runs only on an explicit Dispose call (disposing True), not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose always runs, whatever the value of disposing, so the form's own
        ' resources are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
