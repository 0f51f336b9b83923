Imports AirBackSupport
Imports ReadWriteSettingFiles
Imports CommonVB
Imports ReadWriteSettingFiles.frmEasyCrypt
Imports AccessLog
Imports PanelController.Managed
Imports PanelController.Controls
Imports DispDriveInfo
Imports ProgressStep
Imports SetBackupFrom
Imports SetBackupTo
Imports CommunicateAgent

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

End Class
