' Designer half of a form that declares its panels, a tooltip and private state fields, calls
' InitializeComponent on construction, and on disposal frees the component container before the
' base form.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Diagnostics

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAlign
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the partial class attach to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents pnlFreq As System.Windows.Forms.Panel
    Friend WithEvents pnlModbal As System.Windows.Forms.Panel
    Friend WithEvents pnlDev As System.Windows.Forms.Panel
    Friend WithEvents pnlPower As System.Windows.Forms.Panel
    Friend WithEvents pnlUser As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Dim OldValue As Integer
    Dim NowTuning As Byte
    Dim setup As Byte
    Private ActiveFrame As String
    Private loading As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if freeing the container throws.
        Try
            ' The container is freed only on explicit disposal, and the Nothing check covers a
            ' container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
