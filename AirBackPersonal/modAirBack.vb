' Holds program-wide state as public module fields that any code can read or change: mode and
' start-form enums, settings and log objects, file paths, agent ports, form instances, licence
' data and the resource manager.
Imports System.Windows.Forms


Module modAirBack
    Public Enum enmModeAct
        LITE = 0
        NORMAL = 1
    End Enum

    ''' <summary>Values of My.Settings.ActMode: the form the program opens with.</summary>
    Public Enum enmActFrm
        ActivationForm = 0
        EasyForm = 1
        HomeForm = 2
    End Enum

    ''' <summary>
    ''' Starts at (-1, -1), not the (0, 0) of a default Point.
    ''' </summary>
    Public _FirstPoint As New Point(-1, -1)

    'Create Setting management
    Public _RdWrSettingFiles As ReadWriteSettingFiles.ReadWriteSettingFiles
    'Create Log management
    Public _AccessLog As AccessLog.AccessLog
    'main setting
    Public _SettingMain As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    'separate setting
    Public _SettingsSeparate() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    Public _SetPath As String
    Public _LogPath As String
    Public _TmpPath As String
    Public _LogLv As Integer
    Public _TimeOut As Integer

    Public _HostName As String
    Public _PortUiToAgent As Integer
    Public _PortAgentToUi As Integer

    Public _RestoreOrDelete As RestoreOrDelete

    ''' <summary>
    ''' WithEvents lets module methods handle these forms' events through Handles clauses.
    ''' </summary>
    Public WithEvents _frmEasyMenu As frmEasyMenu
    Public WithEvents _frmHome As frmHome
    Public WithEvents _frmEasyBackup As frmEasyBackup
    Public WithEvents _frmEasyRestore As frmEasyRestore
    Public WithEvents _frmEasySupport As frmEasySupport

    'hdd change
    Public _lstChgDrives() As String
    ''' <summary>
    ''' An array field declared without a size is Nothing until assigned, so indexing it first
    ''' throws.
    ''' </summary>
    Public _LicenceKey() As String
    Public _fingerPrint As String
    Public _debugMode As Boolean
    ''' <summary>
    ''' Starts as LITE, the enum's zero value, until assigned.
    ''' </summary>
    Public _eModeAct As enmModeAct

    Public _rm As System.Resources.ResourceManager
End Module
