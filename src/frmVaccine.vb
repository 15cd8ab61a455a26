' Declares a Windows Forms window with two tab areas: a left one whose two pages hold input
' fields, date pickers and buttons, and a right one whose three pages each hold a DataGridView. It
' also declares a toolbar, print components, a DataSet, a SqlDataAdapter and integer counters as
' instance state shared by the rest of the partial class. The constructor builds the controls, and
' Dispose releases the component container before handing off to the base form.
Imports System.Data
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmVaccine
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that Handles clauses elsewhere in the class can bind
    ''' to its events, and Friend so that other code in the assembly can reach it.
    ''' </summary>
    Friend WithEvents panLeft As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    ''' <summary>
    ''' The right tab control has three pages, tp1Right, tp2Right and tp3Right, holding dgvOut,
    ''' dgvIn and dgvStock respectively.
    ''' </summary>
    Friend WithEvents tbcRight As TabControl
    Friend WithEvents tp1Right As TabPage
    Friend WithEvents dgvOut As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents ToolStripLabel4 As ToolStripLabel
    Friend WithEvents ToolStripLabel5 As ToolStripLabel
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents tp2Right As TabPage
    Friend WithEvents dgvIn As DataGridView
    Friend WithEvents tp3Right As TabPage
    Friend WithEvents dgvStock As DataGridView
    Friend WithEvents Label1 As Label
    ''' <summary>
    ''' The left tab control has two pages: tp1Left groups the txtOut, cbOut and dtpUse inputs, and
    ''' tp2Left groups the txtIn, cbIn, dtpIn and dtpEffective inputs.
    ''' </summary>
    Friend WithEvents tbcLeft As TabControl
    Friend WithEvents tp1Left As TabPage
    Friend WithEvents btnUpdate As Button
    Friend WithEvents cbOutLot As ComboBox
    Friend WithEvents btnCancelSelect As Button
    Friend WithEvents btnDel As Button
    Friend WithEvents lblHidden As Label
    Friend WithEvents cbOutVacType As ComboBox
    Friend WithEvents cbOutVacName As ComboBox
    Friend WithEvents lblOutVacName As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtOutName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnInsert As Button
    Friend WithEvents lblOutLot As Label
    Friend WithEvents dtpUse As DateTimePicker
    Friend WithEvents lblOutVacType As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtOutPersonNum As TextBox
    Friend WithEvents tp2Left As TabPage
    Friend WithEvents btnInCancel As Button
    Friend WithEvents lblHidden2 As Label
    Friend WithEvents lblEtc As Label
    Friend WithEvents txtEtc As TextBox
    Friend WithEvents lblInEffective As Label
    Friend WithEvents dtpEffective As DateTimePicker
    Friend WithEvents cbInContact As ComboBox
    Friend WithEvents cbInCompany As ComboBox
    Friend WithEvents lblInCompany As Label
    Friend WithEvents lblInLot As Label
    Friend WithEvents txtInLot As TextBox
    Friend WithEvents cbInVacName As ComboBox
    Friend WithEvents btnInDel As Button
    Friend WithEvents cbInVacType As ComboBox
    Friend WithEvents lblInVacType As Label
    Friend WithEvents lblIndate As Label
    Friend WithEvents btnInIns As Button
    Friend WithEvents lblInCount As Label
    Friend WithEvents txtInCount As TextBox
    Friend WithEvents lblInPrice As Label
    Friend WithEvents txtInPrice As TextBox
    Friend WithEvents dtpIn As DateTimePicker
    Friend WithEvents lblInVacName As Label
    Friend WithEvents lblInContact As Label
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' Two PrintDialog and PrintDocument pairs, a preview dialog and a PrintForm are all declared.
    ''' </summary>
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents Button1 As Button
    Friend WithEvents lblOutPersonNum As Label
    Friend WithEvents txtOutPersonNum2 As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents PrintDialog2 As PrintDialog
    Friend WithEvents PrintDocument2 As Printing.PrintDocument
    Friend WithEvents PrintForm1 As PowerPacks.Printing.PrintForm
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Button3 As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents Button4 As Button

    Private iRowCount As Integer
    ''' <summary>
    ''' ds is created along with the form, so it is never Nothing, while dp stays Nothing until some
    ''' code assigns it.
    ''' </summary>
    Dim ds As New DataSet
    Dim dp As SqlDataAdapter

    Private iPage As Integer
    Private iPageNum As Integer
    Private cnt As Integer
    Private PageNo As Integer

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if releasing the components
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and the managed container
            ' is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
