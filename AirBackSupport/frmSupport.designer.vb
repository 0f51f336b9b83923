<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupport))
        Me.UserControlSupport = New AirBackSupport.userControlSupport()
        Me.SuspendLayout()
        '
        'UserControlSupport
        '
        Me.UserControlSupport._Activation = Nothing
        Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.AtNormal
        Me.UserControlSupport.BackColor = System.Drawing.Color.LightBlue
        Me.UserControlSupport.BaseColor = System.Drawing.Color.LightBlue
        Me.UserControlSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserControlSupport.kindVersion = AirBackSupport.userControlSupport.enmVersion.REGULAR
        Me.UserControlSupport.Location = New System.Drawing.Point(0, 0)
        Me.UserControlSupport.logDirectory = ""
        Me.UserControlSupport.MaximumSize = New System.Drawing.Size(504, 469)
        Me.UserControlSupport.MinimumSize = New System.Drawing.Size(439, 498)
        Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.Personal
        Me.UserControlSupport.ModeDebug = False
        Me.UserControlSupport.Name = "UserControlSupport"
        Me.UserControlSupport.ShowVersion = True
        Me.UserControlSupport.Size = New System.Drawing.Size(439, 498)
        Me.UserControlSupport.TabIndex = 0
        Me.UserControlSupport.VersionMain = ""
        Me.UserControlSupport.VersionMSSQL = ""
        Me.UserControlSupport.VersionOption = ""
        Me.UserControlSupport.withMenuButton = True
        '
        'frmSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 497)
        Me.Controls.Add(Me.UserControlSupport)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "サポート画面"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UserControlSupport As userControlSupport
End Class
