' A Windows Forms dialog declares its labelled input controls (check boxes, combo boxes, text
' boxes, radio buttons, buttons and group boxes) as fields, plus a few private per-instance
' values. The constructor calls InitializeComponent to build the controls. Dispose releases the
' components container and then hands off to the base form's cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmConvChnl
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is declared without WithEvents, so no method can attach to its events through a
    ''' Handles clause.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses. Public access
    ''' lets code outside the form read and set the controls directly.
    ''' </summary>
    Public WithEvents chkNarrow As System.Windows.Forms.CheckBox
    Public WithEvents cmbSquelch As System.Windows.Forms.ComboBox
    Public WithEvents cmdPQC As System.Windows.Forms.Button
    Public WithEvents cmbRxFrqTable As System.Windows.Forms.ComboBox
    Public WithEvents txtDTMF As System.Windows.Forms.TextBox
    Public WithEvents chkTxClearToTalkEna As System.Windows.Forms.CheckBox
    Public WithEvents cmbTxScc As System.Windows.Forms.ComboBox
    Public WithEvents optHi As System.Windows.Forms.RadioButton
    Public WithEvents optLo As System.Windows.Forms.RadioButton
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents frmPwrGroup As System.Windows.Forms.GroupBox
    Public WithEvents chkTxInhibit As System.Windows.Forms.CheckBox
    Public WithEvents chkQCEncodePol As System.Windows.Forms.CheckBox
    Public WithEvents txtTxFreq As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents lblDTMF As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents FrameTX As System.Windows.Forms.GroupBox
    Public WithEvents chkPQC As System.Windows.Forms.CheckBox
    Public WithEvents chkScanResume As System.Windows.Forms.CheckBox
    Public WithEvents chkRXOnly As System.Windows.Forms.CheckBox
    Public WithEvents chkRxRogerBeep As System.Windows.Forms.CheckBox
    Public WithEvents chkMonitorLO As System.Windows.Forms.CheckBox
    Public WithEvents txtRxFreq As System.Windows.Forms.TextBox
    Public WithEvents cmbRxScc As System.Windows.Forms.ComboBox
    Public WithEvents chkQCDecodePol As System.Windows.Forms.CheckBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents FrameRX As System.Windows.Forms.GroupBox
    Public WithEvents cmdDone As System.Windows.Forms.Button
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblCustID As System.Windows.Forms.Label
    Public WithEvents lblModel As System.Windows.Forms.Label
    ''' <summary>
    ''' This panel is Friend rather than Public, so only code in the same assembly can reach it.
    ''' </summary>
    Friend WithEvents pnlRxFrqTable As System.Windows.Forms.Panel

    ''' <summary>
    ''' A class-level Dim is Private by default, so these values belong to each form instance and
    ''' are hidden from other classes.
    ''' </summary>
    Dim OldFreq As String
    Dim ButtonClicked As Boolean
    Dim SP As Short
    Dim loading As Boolean
    Dim SelectStr As String
    Dim UseDefaults As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not from the
        ' finalizer. The null test covers a form whose container was never assigned.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the form's own resources are freed either way.
        MyBase.Dispose(Disposing)
    End Sub
End Class
