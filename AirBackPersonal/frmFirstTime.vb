' Declares the controls and per-instance state of a form built from several ManagedPanel pages,
' and handles its construction and disposal. Each control is held in a WithEvents field, so
' handlers elsewhere in the partial class can bind to it. The constructor must run
' InitializeComponent before any control is used. Dispose releases the components container before
' the base form.
Option Explicit On
Option Infer Off

Imports System.Runtime.InteropServices
Imports AirBackSupport
Imports CommonVB
Imports PanelController
Imports PanelController.Controls
Imports DispDriveInfo
Imports ProgressStep
Imports WindowsAPI
Imports ReadWriteSetting
Imports SetBackupFrom
Imports SetBackupTo
Imports AccessLog
Imports CommunicateAgent
Imports MultiLanguage

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

    'Windowsフォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, reassigning one moves its Handles-clause event handlers
    ''' to the new control automatically.
    ''' </summary>
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents lblProgress9 As System.Windows.Forms.Label
    Friend WithEvents ManagedPanel8 As PanelController.Controls.ManagedPanel
    Friend WithEvents lblProgress10 As System.Windows.Forms.Label
    Friend WithEvents txtReEnter As System.Windows.Forms.TextBox
    Friend WithEvents PanelAdd3Compression As System.Windows.Forms.Panel
    Friend WithEvents rdbCompression1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCompression2 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelAdd3Encryption As System.Windows.Forms.Panel
    Friend WithEvents rdbEncryption1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncryption2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblFixAdd34 As System.Windows.Forms.Label
    Friend WithEvents txtPassphrase As System.Windows.Forms.TextBox
    Friend WithEvents lblFix73 As System.Windows.Forms.Label
    Friend WithEvents lblFix72 As System.Windows.Forms.Label
    Friend WithEvents lblFix71 As System.Windows.Forms.Label
    Friend WithEvents ManagedPanel9 As PanelController.Controls.ManagedPanel
    Friend WithEvents lblFix82 As System.Windows.Forms.Label
    Friend WithEvents numUpDwGeneration As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbGeneration As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCnvFileName As System.Windows.Forms.ComboBox
    Friend WithEvents lblFix70 As System.Windows.Forms.Label
    Friend WithEvents lblFix80 As System.Windows.Forms.Label
    Friend WithEvents lblFix85 As System.Windows.Forms.Label
    Friend WithEvents lblFix83 As System.Windows.Forms.Label
    Friend WithEvents lblFix81 As System.Windows.Forms.Label
    Friend WithEvents picCurrentIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblDisp79 As System.Windows.Forms.Label
    Friend WithEvents lblMsg79 As System.Windows.Forms.Label
    Friend WithEvents lblDisp78 As System.Windows.Forms.Label
    Friend WithEvents lblMsg78 As System.Windows.Forms.Label
    Friend WithEvents lblDisp77 As System.Windows.Forms.Label
    Friend WithEvents lblMsg77 As System.Windows.Forms.Label
    Friend WithEvents lblDisp76 As System.Windows.Forms.Label
    Friend WithEvents lblMsg76 As System.Windows.Forms.Label
    Friend WithEvents lblDisp710 As System.Windows.Forms.Label
    Friend WithEvents lblMsg710 As System.Windows.Forms.Label
    Friend WithEvents lblFix86 As System.Windows.Forms.Label
    Friend WithEvents lblProgress2 As System.Windows.Forms.Label
    Friend WithEvents ManagedPanel2 As PanelController.Controls.ManagedPanel
    Friend WithEvents UserControlSupport As AirBackSupport.userControlSupport
    Friend WithEvents lblGuide As System.Windows.Forms.Label
    Friend WithEvents lblVector As System.Windows.Forms.Label
    Friend WithEvents btnAccessVector As System.Windows.Forms.Button

    ''' <summary>
    ''' Holds the current page and starts at ManagePanel1 in every new form instance until other
    ''' code changes it.
    ''' </summary>
    Private _ePage As enmPage = enmPage.ManagePanel1

    ''' <summary>
    ''' Not initialized here, so it stays Nothing until assigned, and any code that reads it earlier
    ''' must check for Nothing.
    ''' </summary>
    Private _DispDriveInfo As List(Of DispDriveInfo.DispDriveInfo)    'ドライブ情報
    ''' <summary>
    ''' Starts False for each new instance of the form.
    ''' </summary>
    Private _IsFinalSetted As Boolean = False                  'セッティング終了

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, unlike the drive array below.
    ''' </summary>
    Private _SelDrive As String = ""
    ''' <summary>
    ''' Stays Nothing until assigned, so reading Length or indexing it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _lstDrive() As String
    ''' <summary>
    ''' Starts with no image, and the message text below starts empty.
    ''' </summary>
    Private _imgWelcomSave As Image = Nothing
    Private _txtMsgSave As String = ""

    ''' <summary>
    ''' InitializeComponent creates and lays out the controls declared above, so it must run before
    ''' anything touches those fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws, so
        ' the form's own resources are still released.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not
            ' during finalization, and only when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
