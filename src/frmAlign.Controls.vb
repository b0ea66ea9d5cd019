' Declares, as fields of the partial form class, the controls the form exposes: a group box, a
' panel, buttons, text boxes, labels, horizontal scroll bars, radio buttons and a check box. Each
' field is Public and WithEvents, so outside code can read or replace any control, and methods
' declared with Handles on a field are attached to whatever control that field holds. No control
' is created here, so every field stays Nothing until something assigns it. Option Strict Off
' permits late binding and implicit narrowing conversions across the whole class, while Option
' Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On
Partial Public Class frmAlign
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Assigning a new control to a WithEvents field detaches its Handles methods from the old
	''' control and attaches them to the new one, so a control swapped at run time keeps raising the
	''' same handlers.
	''' </summary>
	Public WithEvents FrameSelect As System.Windows.Forms.GroupBox
	Public WithEvents cmdPower As System.Windows.Forms.Button
	Public WithEvents cmdModBal As System.Windows.Forms.Button
	Public WithEvents cmdUser As System.Windows.Forms.Button
	Public WithEvents cmdFreq As System.Windows.Forms.Button
	Public WithEvents cmdDev As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents txtFreq As System.Windows.Forms.TextBox
	Public WithEvents _lblFreq_0 As System.Windows.Forms.Label
	Public WithEvents _lbl2_1 As System.Windows.Forms.Label
	Public WithEvents lblModel As System.Windows.Forms.Label
	Public WithEvents lblCustID As System.Windows.Forms.Label
	Public WithEvents _txtAdjust_1 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_2 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_3 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_3 As System.Windows.Forms.RadioButton
	Public WithEvents _cmdCancel_1 As System.Windows.Forms.Button
	Public WithEvents _cmdSave_1 As System.Windows.Forms.Button
	Public WithEvents _cmdTune_1 As System.Windows.Forms.Button
	Public WithEvents _txtSelect_1 As System.Windows.Forms.TextBox
	''' <summary>
	''' Fields that share a numeric suffix, such as the tune, save and cancel buttons and the adjust
	''' text box and scroll bar ending in 1, are separate members with no array joining them, so
	''' code must name each one.
	''' </summary>
	Public WithEvents _hsbAdjust_1 As System.Windows.Forms.HScrollBar
	Public WithEvents _OptSelect_1 As System.Windows.Forms.RadioButton
	Public WithEvents _txtAdjust_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_5 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_5 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_4 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_4 As System.Windows.Forms.TextBox
	Public WithEvents _cmdTune_2 As System.Windows.Forms.Button
	Public WithEvents _cmdSave_2 As System.Windows.Forms.Button
	Public WithEvents _cmdCancel_2 As System.Windows.Forms.Button
	Public WithEvents _hsbAdjust_2 As System.Windows.Forms.HScrollBar
	Public WithEvents _txtAdjust_6 As System.Windows.Forms.TextBox
	Public WithEvents frachansel As System.Windows.Forms.Panel
	Public WithEvents _optchansel_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optchansel_0 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_29 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_29 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_28 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_28 As System.Windows.Forms.TextBox
	Public WithEvents _hsbAdjust_6 As System.Windows.Forms.HScrollBar
	Public WithEvents _OptSelect_27 As System.Windows.Forms.RadioButton
	Public WithEvents _cmdTune_6 As System.Windows.Forms.Button
	Public WithEvents _txtSelect_27 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_26 As System.Windows.Forms.RadioButton
	Public WithEvents _cmdSave_6 As System.Windows.Forms.Button
	Public WithEvents _cmdCancel_6 As System.Windows.Forms.Button
	Public WithEvents _txtSelect_26 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_10 As System.Windows.Forms.RadioButton
	Public WithEvents _OptSelect_11 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_10 As System.Windows.Forms.TextBox
	Public WithEvents _txtSelect_11 As System.Windows.Forms.TextBox
	Public WithEvents _cmdCancel_3 As System.Windows.Forms.Button
	Public WithEvents _cmdSave_3 As System.Windows.Forms.Button
	Public WithEvents _cmdTune_3 As System.Windows.Forms.Button
	Public WithEvents _hsbAdjust_3 As System.Windows.Forms.HScrollBar
	Public WithEvents chkInvPow As System.Windows.Forms.CheckBox
	Public WithEvents _OptSelect_14 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_14 As System.Windows.Forms.TextBox
	Public WithEvents _OptSelect_15 As System.Windows.Forms.RadioButton
	Public WithEvents _txtSelect_15 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents _OptSelect_16 As System.Windows.Forms.RadioButton
	''' <summary>
	''' Because these fields are Public rather than Friend or Private, any code holding a reference
	''' to the form can change these controls' properties or replace them.
	''' </summary>
	Public WithEvents _OptSelect_17 As System.Windows.Forms.RadioButton
#End Region 
End Class
