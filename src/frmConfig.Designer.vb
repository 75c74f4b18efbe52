<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
        Me.pnlConfig = New System.Windows.Forms.Panel
        Me.chkUTforFS9Ported = New System.Windows.Forms.CheckBox
        Me.chkUTforFS9Installed = New System.Windows.Forms.CheckBox
        Me.lblFS = New System.Windows.Forms.Label
        Me.btnFindFSX = New System.Windows.Forms.Button
        Me.btnFindFS9 = New System.Windows.Forms.Button
        Me.txtFSXPath = New System.Windows.Forms.TextBox
        Me.txtFS9Path = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnInstall = New System.Windows.Forms.Button
        Me.chkInstallTraffic = New System.Windows.Forms.CheckBox
        Me.chkInstallFS9Landclass = New System.Windows.Forms.CheckBox
        Me.btnChangeFSXFolder = New System.Windows.Forms.Button
        Me.btnChangeFS9Folder = New System.Windows.Forms.Button
        Me.txtFSXInstallFolder = New System.Windows.Forms.TextBox
        Me.txtFS9InstallFolder = New System.Windows.Forms.TextBox
        Me.lblFSXFolder = New System.Windows.Forms.Label
        Me.lblFS9Folder = New System.Windows.Forms.Label
        Me.lblInstallFolders = New System.Windows.Forms.Label
        Me.chkFSXInstall = New System.Windows.Forms.CheckBox
        Me.chkFS9Install = New System.Windows.Forms.CheckBox
        Me.lblInstallFor = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlConfig
        '
        Me.pnlConfig.Controls.Add(Me.chkUTforFS9Ported)
        Me.pnlConfig.Controls.Add(Me.chkUTforFS9Installed)
        Me.pnlConfig.Controls.Add(Me.lblFS)
        Me.pnlConfig.Controls.Add(Me.btnFindFSX)
        Me.pnlConfig.Controls.Add(Me.btnFindFS9)
        Me.pnlConfig.Controls.Add(Me.txtFSXPath)
        Me.pnlConfig.Controls.Add(Me.txtFS9Path)
        Me.pnlConfig.Controls.Add(Me.btnCancel)
        Me.pnlConfig.Controls.Add(Me.btnFinish)
        Me.pnlConfig.Controls.Add(Me.btnInstall)
        Me.pnlConfig.Controls.Add(Me.chkInstallTraffic)
        Me.pnlConfig.Controls.Add(Me.chkInstallFS9Landclass)
        Me.pnlConfig.Controls.Add(Me.btnChangeFSXFolder)
        Me.pnlConfig.Controls.Add(Me.btnChangeFS9Folder)
        Me.pnlConfig.Controls.Add(Me.txtFSXInstallFolder)
        Me.pnlConfig.Controls.Add(Me.txtFS9InstallFolder)
        Me.pnlConfig.Controls.Add(Me.lblFSXFolder)
        Me.pnlConfig.Controls.Add(Me.lblFS9Folder)
        Me.pnlConfig.Controls.Add(Me.lblInstallFolders)
        Me.pnlConfig.Controls.Add(Me.chkFSXInstall)
        Me.pnlConfig.Controls.Add(Me.chkFS9Install)
        Me.pnlConfig.Controls.Add(Me.lblInstallFor)
        Me.pnlConfig.Controls.Add(Me.lblTitle)
        Me.pnlConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConfig.Location = New System.Drawing.Point(0, 0)
        Me.pnlConfig.Name = "pnlConfig"
        Me.pnlConfig.Size = New System.Drawing.Size(454, 358)
        Me.pnlConfig.TabIndex = 0
        '
        'chkUTforFS9Ported
        '
        Me.chkUTforFS9Ported.AutoSize = True
        Me.chkUTforFS9Ported.Location = New System.Drawing.Point(240, 272)
        Me.chkUTforFS9Ported.Name = "chkUTforFS9Ported"
        Me.chkUTforFS9Ported.Size = New System.Drawing.Size(144, 17)
        Me.chkUTforFS9Ported.TabIndex = 22
        Me.chkUTforFS9Ported.Text = "UT Ca/Ak Ported to FSX"
        Me.chkUTforFS9Ported.UseVisualStyleBackColor = True
        '
        'chkUTforFS9Installed
        '
        Me.chkUTforFS9Installed.AutoSize = True
        Me.chkUTforFS9Installed.Location = New System.Drawing.Point(240, 249)
        Me.chkUTforFS9Installed.Name = "chkUTforFS9Installed"
        Me.chkUTforFS9Installed.Size = New System.Drawing.Size(167, 17)
        Me.chkUTforFS9Installed.TabIndex = 21
        Me.chkUTforFS9Installed.Text = "UT Ca/Ak Installed (FS9 only)"
        Me.chkUTforFS9Installed.UseVisualStyleBackColor = True
        '
        'lblFS
        '
        Me.lblFS.AutoSize = True
        Me.lblFS.Location = New System.Drawing.Point(161, 44)
        Me.lblFS.Name = "lblFS"
        Me.lblFS.Size = New System.Drawing.Size(115, 13)
        Me.lblFS.TabIndex = 20
        Me.lblFS.Text = "Path to Flight Simulator"
        '
        'btnFindFSX
        '
        Me.btnFindFSX.Location = New System.Drawing.Point(354, 98)
        Me.btnFindFSX.Name = "btnFindFSX"
        Me.btnFindFSX.Size = New System.Drawing.Size(56, 29)
        Me.btnFindFSX.TabIndex = 19
        Me.btnFindFSX.Text = "Find"
        Me.btnFindFSX.UseVisualStyleBackColor = True
        '
        'btnFindFS9
        '
        Me.btnFindFS9.Location = New System.Drawing.Point(354, 63)
        Me.btnFindFS9.Name = "btnFindFS9"
        Me.btnFindFS9.Size = New System.Drawing.Size(56, 29)
        Me.btnFindFS9.TabIndex = 18
        Me.btnFindFS9.Text = "Find"
        Me.btnFindFS9.UseVisualStyleBackColor = True
        '
        'txtFSXPath
        '
        Me.txtFSXPath.Location = New System.Drawing.Point(91, 102)
        Me.txtFSXPath.Name = "txtFSXPath"
        Me.txtFSXPath.Size = New System.Drawing.Size(244, 20)
        Me.txtFSXPath.TabIndex = 17
        '
        'txtFS9Path
        '
        Me.txtFS9Path.Location = New System.Drawing.Point(91, 68)
        Me.txtFS9Path.Name = "txtFS9Path"
        Me.txtFS9Path.Size = New System.Drawing.Size(244, 20)
        Me.txtFS9Path.TabIndex = 16
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(313, 313)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 28)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Location = New System.Drawing.Point(186, 313)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 28)
        Me.btnFinish.TabIndex = 14
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'btnInstall
        '
        Me.btnInstall.Location = New System.Drawing.Point(68, 312)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(75, 29)
        Me.btnInstall.TabIndex = 13
        Me.btnInstall.Text = "Install"
        Me.btnInstall.UseVisualStyleBackColor = True
        '
        'chkInstallTraffic
        '
        Me.chkInstallTraffic.AutoSize = True
        Me.chkInstallTraffic.Location = New System.Drawing.Point(68, 272)
        Me.chkInstallTraffic.Name = "chkInstallTraffic"
        Me.chkInstallTraffic.Size = New System.Drawing.Size(128, 17)
        Me.chkInstallTraffic.TabIndex = 12
        Me.chkInstallTraffic.Text = "Install CYYJ AI Traffic"
        Me.chkInstallTraffic.UseVisualStyleBackColor = True
        '
        'chkInstallFS9Landclass
        '
        Me.chkInstallFS9Landclass.AutoSize = True
        Me.chkInstallFS9Landclass.Location = New System.Drawing.Point(68, 249)
        Me.chkInstallFS9Landclass.Name = "chkInstallFS9Landclass"
        Me.chkInstallFS9Landclass.Size = New System.Drawing.Size(154, 17)
        Me.chkInstallFS9Landclass.TabIndex = 11
        Me.chkInstallFS9Landclass.Text = "Install Landclass (FS9 only)"
        Me.chkInstallFS9Landclass.UseVisualStyleBackColor = True
        '
        'btnChangeFSXFolder
        '
        Me.btnChangeFSXFolder.Location = New System.Drawing.Point(354, 204)
        Me.btnChangeFSXFolder.Name = "btnChangeFSXFolder"
        Me.btnChangeFSXFolder.Size = New System.Drawing.Size(56, 28)
        Me.btnChangeFSXFolder.TabIndex = 10
        Me.btnChangeFSXFolder.Text = "Change"
        Me.btnChangeFSXFolder.UseVisualStyleBackColor = True
        '
        'btnChangeFS9Folder
        '
        Me.btnChangeFS9Folder.Location = New System.Drawing.Point(354, 169)
        Me.btnChangeFS9Folder.Name = "btnChangeFS9Folder"
        Me.btnChangeFS9Folder.Size = New System.Drawing.Size(56, 29)
        Me.btnChangeFS9Folder.TabIndex = 9
        Me.btnChangeFS9Folder.Text = "Change"
        Me.btnChangeFS9Folder.UseVisualStyleBackColor = True
        '
        'txtFSXInstallFolder
        '
        Me.txtFSXInstallFolder.Location = New System.Drawing.Point(68, 209)
        Me.txtFSXInstallFolder.Name = "txtFSXInstallFolder"
        Me.txtFSXInstallFolder.Size = New System.Drawing.Size(267, 20)
        Me.txtFSXInstallFolder.TabIndex = 8
        '
        'txtFS9InstallFolder
        '
        Me.txtFS9InstallFolder.Location = New System.Drawing.Point(68, 174)
        Me.txtFS9InstallFolder.Name = "txtFS9InstallFolder"
        Me.txtFS9InstallFolder.Size = New System.Drawing.Size(267, 20)
        Me.txtFS9InstallFolder.TabIndex = 7
        '
        'lblFSXFolder
        '
        Me.lblFSXFolder.AutoSize = True
        Me.lblFSXFolder.Location = New System.Drawing.Point(32, 213)
        Me.lblFSXFolder.Name = "lblFSXFolder"
        Me.lblFSXFolder.Size = New System.Drawing.Size(30, 13)
        Me.lblFSXFolder.TabIndex = 6
        Me.lblFSXFolder.Text = "FSX:"
        '
        'lblFS9Folder
        '
        Me.lblFS9Folder.AutoSize = True
        Me.lblFS9Folder.Location = New System.Drawing.Point(33, 177)
        Me.lblFS9Folder.Name = "lblFS9Folder"
        Me.lblFS9Folder.Size = New System.Drawing.Size(29, 13)
        Me.lblFS9Folder.TabIndex = 5
        Me.lblFS9Folder.Text = "FS9:"
        '
        'lblInstallFolders
        '
        Me.lblInstallFolders.AutoSize = True
        Me.lblInstallFolders.Location = New System.Drawing.Point(139, 146)
        Me.lblInstallFolders.Name = "lblInstallFolders"
        Me.lblInstallFolders.Size = New System.Drawing.Size(92, 13)
        Me.lblInstallFolders.TabIndex = 4
        Me.lblInstallFolders.Text = "Install to Folder(s):"
        '
        'chkFSXInstall
        '
        Me.chkFSXInstall.AutoSize = True
        Me.chkFSXInstall.Location = New System.Drawing.Point(40, 105)
        Me.chkFSXInstall.Name = "chkFSXInstall"
        Me.chkFSXInstall.Size = New System.Drawing.Size(46, 17)
        Me.chkFSXInstall.TabIndex = 3
        Me.chkFSXInstall.Text = "FSX"
        Me.chkFSXInstall.UseVisualStyleBackColor = True
        '
        'chkFS9Install
        '
        Me.chkFS9Install.AutoSize = True
        Me.chkFS9Install.Location = New System.Drawing.Point(40, 70)
        Me.chkFS9Install.Name = "chkFS9Install"
        Me.chkFS9Install.Size = New System.Drawing.Size(45, 17)
        Me.chkFS9Install.TabIndex = 2
        Me.chkFS9Install.Text = "FS9"
        Me.chkFS9Install.UseVisualStyleBackColor = True
        '
        'lblInstallFor
        '
        Me.lblInstallFor.AutoSize = True
        Me.lblInstallFor.Location = New System.Drawing.Point(33, 44)
        Me.lblInstallFor.Name = "lblInstallFor"
        Me.lblInstallFor.Size = New System.Drawing.Size(52, 13)
        Me.lblInstallFor.TabIndex = 1
        Me.lblInstallFor.Text = "Install for:"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.786407!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(52, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(316, 17)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "CYYJ (2007) INSTALLER/CONFIGURATOR"
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 358)
        Me.Controls.Add(Me.pnlConfig)
        Me.Name = "frmConfig"
        Me.Text = "CYYJ (2007) CONFIGURATOR"
        Me.pnlConfig.ResumeLayout(False)
        Me.pnlConfig.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlConfig As System.Windows.Forms.Panel
    Friend WithEvents chkFSXInstall As System.Windows.Forms.CheckBox
    Friend WithEvents chkFS9Install As System.Windows.Forms.CheckBox
    Friend WithEvents lblInstallFor As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblInstallFolders As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents chkInstallTraffic As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstallFS9Landclass As System.Windows.Forms.CheckBox
    Friend WithEvents btnChangeFSXFolder As System.Windows.Forms.Button
    Friend WithEvents btnChangeFS9Folder As System.Windows.Forms.Button
    Friend WithEvents txtFSXInstallFolder As System.Windows.Forms.TextBox
    Friend WithEvents txtFS9InstallFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFSXFolder As System.Windows.Forms.Label
    Friend WithEvents lblFS9Folder As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblFS As System.Windows.Forms.Label
    Friend WithEvents btnFindFSX As System.Windows.Forms.Button
    Friend WithEvents btnFindFS9 As System.Windows.Forms.Button
    Friend WithEvents txtFSXPath As System.Windows.Forms.TextBox
    Friend WithEvents txtFS9Path As System.Windows.Forms.TextBox
    Friend WithEvents chkUTforFS9Ported As System.Windows.Forms.CheckBox
    Friend WithEvents chkUTforFS9Installed As System.Windows.Forms.CheckBox

End Class
