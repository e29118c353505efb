' Declares a Windows CE form with tabs, data grids, date pickers, text boxes, combo boxes, a main
' menu, a soft input panel and a serial port, plus public state fields for other code to read or
' change. The constructor runs InitializeComponent and nothing else. Dispose releases the
' components container before handing off to the base form. Two DataTables, a character page
' buffer, three string arrays and numeric settings are public fields, so any code holding the form
' can change them between calls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sipalis
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initializers such as kalem, Tablo and the arrays run before InitializeComponent, so
    ''' they already exist when designer code or handlers first touch them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The components container is disposed only when disposing is True. A finalizer call, where
    ''' disposing is False, leaves managed objects alone. The Nothing check covers a form whose
    ''' container was never created. The base call runs in both cases.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Every control is declared WithEvents, so Handles clauses in the partial class bind to
    ''' whatever instance the field holds. Assigning a new control to a field moves those handlers
    ''' to the new control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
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
    ''' Because the serial port is WithEvents, its DataReceived or ErrorReceived events can be
    ''' handled through Handles clauses like the controls.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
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
    ''' The Windows CE soft input panel is held here so code can react to its events or toggle it.
    ''' </summary>
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' The table is created with no columns or rows. Schema and data must be added before it is
    ''' bound to a grid.
    ''' </summary>
    Public kalem As New DataTable

    ''' <summary>
    ''' VB array bounds are inclusive, so the buffer is 1025 by 137 characters (140,425 cells) with
    ''' indices 0–1024 and 0–136. The default YAZSATIR and YAZSUTUN equal these upper bounds.
    ''' Raising those settings does not resize the array, so indices beyond 1024 or 136 throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public SAYFA(1024, 136) As Char
    ''' <summary>
    ''' Each of TA, TB and TC holds 51 elements, indices 0–50, and each element is Nothing until
    ''' assigned.
    ''' </summary>
    Public TA(50) As String
    Public TB(50) As String
    Public TC(50) As String
    Public Tablo As New DataTable
    ''' <summary>
    ''' STOKSEV and YAZSEC start from the shared XL_Hayir constant rather than a literal, so both
    ''' follow that constant's value.
    ''' </summary>
    Public STOKSEV As String = XL_Hayir
    Public YAZPORT As String = ""
    Public YAZSEC As String = XL_Hayir
    Public YAZDARALT As Int64 = 15
    Public YAZSATIR As Int64 = 1024
    Public YAZSUTUN As Int64 = 136
    Public YAZKALEM As Int64 = 33
    Public YAZBEKLE As Integer = 500
    ''' <summary>
    ''' EBSATIR and SONSATIR start at zero for every new form instance.
    ''' </summary>
    Public EBSATIR As Int64 = 0
    Public SONSATIR As Int64 = 0

    Public MAXFATSAT As Int64 = 48

#End Region

End Class
