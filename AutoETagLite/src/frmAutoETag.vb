' Holds the designer-generated half of a partial Windows Forms class: the form's controls as
' WithEvents fields, some form-level state fields, a constructor and disposal. The state fields
' start as empty strings, zero or False, and two reminder and frame timers and counters sit beside
' them. The constructor must call InitializeComponent before any control field is used. Dispose
' releases the designer's components container before the base form tears itself down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach each control, and WithEvents lets handler
    ''' methods in this class attach through Handles clauses, which rewire automatically if a field
    ''' is reassigned.
    ''' </summary>
    Friend WithEvents btnPrintRegistration As System.Windows.Forms.Button
    Friend WithEvents Support4075632820ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkRegisterOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTagIssued As System.Windows.Forms.Label
    Friend WithEvents txtCM As System.Windows.Forms.TextBox
    Friend WithEvents lblCM As System.Windows.Forms.Label
    Friend WithEvents txtHP As System.Windows.Forms.TextBox
    Friend WithEvents lblHP As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents lblLength As System.Windows.Forms.Label
    Friend WithEvents lblClickHere As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDebug As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboInsuranceType As System.Windows.Forms.ComboBox
    Friend WithEvents cboInsuranceCompany As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPolicyNo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuPrintBlankReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindCompanyByName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindCustomerByName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents mnuAppDebug As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblPOD2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Timer1 is a Windows Forms timer, so its Tick event is raised on the UI thread and handlers
    ''' can update controls without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnOrderNow As System.Windows.Forms.Button
    Friend WithEvents btnOrderNow2 As System.Windows.Forms.Button
    Friend WithEvents mnuImportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents p1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblp1 As System.Windows.Forms.Label
    Friend WithEvents chkTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents lblXFER As System.Windows.Forms.Label
    Friend WithEvents lblXFER2 As System.Windows.Forms.Label
    Friend WithEvents cboNewUsed As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTitleNo As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrintOrderForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMakePayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VisitWwwbellazocomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkPrintPaperTag As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Both are Public, so code outside the form may read or change them; nothing here keeps
    ''' intFrame within intMaxFrames.
    ''' </summary>
    Public intFrame As Integer = 0
    Public intMaxFrames As Integer = 3
    ''' <summary>
    ''' A class-level Dim is Private. These strings start as "" rather than Nothing, so they can be
    ''' concatenated or trimmed before first assignment without a null check.
    ''' </summary>
    Dim strDlrLogNumber As String = ""
    Dim strAddressUpdateCode As String = ""
    Dim strColorUpdateFlag As String = ""
    Dim strTransactionNumber As String = ""
    Dim strControlNumber As String = ""
    Dim strVehicleNumber As String = ""
    Dim strAddressNumber As String = ""
    ''' <summary>
    ''' strTransactionNo and strTransactionNumber are separate fields; writing one leaves the other
    ''' unchanged.
    ''' </summary>
    Dim strTransactionNo As String = ""
    Dim strAddress As String = ""
    Dim tmpDLSearch As String = ""
    ''' <summary>
    ''' Both lookup flags start False and keep that value until code in the class sets them.
    ''' </summary>
    Dim CustomerFound As Boolean = False
    Dim VehicleFound As Boolean = False
    Dim strIDNumber As String = ""
    ''' <summary>
    ''' Unlike the neighbouring Dim fields, strSending and strReceiving are Public, so other forms
    ''' or modules can set or read them directly.
    ''' </summary>
    Public strSending As String = ""
    Public strReceiving As String = ""
    Private intTagType As Integer = 0
    Dim IsTagPrinted As Boolean = False
    Dim IsRegistrationPrinted As Boolean = False
    Dim InHouseMake As Boolean = False
    ''' <summary>
    ''' This timer is created by a field initializer, which runs before the constructor body and
    ''' therefore before InitializeComponent. It is not placed in the components container.
    ''' </summary>
    Private WithEvents tmrReminder As New Timer

    ''' <summary>
    ''' InitializeComponent creates and lays out every control field, so any code that touches a
    ''' control has to follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone. A form with no designer components has components as Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
