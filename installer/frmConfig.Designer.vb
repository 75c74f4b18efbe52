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
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkVicPlus = New System.Windows.Forms.CheckBox
        Me.chkEVIShoreline = New System.Windows.Forms.CheckBox
        Me.chkBCRoads = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkUTXCanada = New System.Windows.Forms.CheckBox
        Me.chkUTCanAk = New System.Windows.Forms.CheckBox
        Me.lblFS = New System.Windows.Forms.Label
        Me.btnFind_FSX = New System.Windows.Forms.Button
        Me.btnFind_FS9 = New System.Windows.Forms.Button
        Me.txtPath_FSX = New System.Windows.Forms.TextBox
        Me.txtPath_FS9 = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnInstall = New System.Windows.Forms.Button
        Me.btnChange_CYYJ_FSX = New System.Windows.Forms.Button
        Me.btnChange_CYYJ_FS9 = New System.Windows.Forms.Button
        Me.txtPath_CYYJ_FSX = New System.Windows.Forms.TextBox
        Me.txtPath_CYYJ_FS9 = New System.Windows.Forms.TextBox
        Me.lblFSXFolder = New System.Windows.Forms.Label
        Me.lblFS9Folder = New System.Windows.Forms.Label
        Me.lblInstallFolders = New System.Windows.Forms.Label
        Me.chkPath_CYYJ_FSX = New System.Windows.Forms.CheckBox
        Me.chkPath_CYYJ_FS9 = New System.Windows.Forms.CheckBox
        Me.lblInstallFor = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlConfig
        '
        Me.pnlConfig.Controls.Add(Me.Label2)
        Me.pnlConfig.Controls.Add(Me.chkVicPlus)
        Me.pnlConfig.Controls.Add(Me.chkEVIShoreline)
        Me.pnlConfig.Controls.Add(Me.chkBCRoads)
        Me.pnlConfig.Controls.Add(Me.Label4)
        Me.pnlConfig.Controls.Add(Me.Label3)
        Me.pnlConfig.Controls.Add(Me.Label1)
        Me.pnlConfig.Controls.Add(Me.chkUTXCanada)
        Me.pnlConfig.Controls.Add(Me.chkUTCanAk)
        Me.pnlConfig.Controls.Add(Me.lblFS)
        Me.pnlConfig.Controls.Add(Me.btnFind_FSX)
        Me.pnlConfig.Controls.Add(Me.btnFind_FS9)
        Me.pnlConfig.Controls.Add(Me.txtPath_FSX)
        Me.pnlConfig.Controls.Add(Me.txtPath_FS9)
        Me.pnlConfig.Controls.Add(Me.btnCancel)
        Me.pnlConfig.Controls.Add(Me.btnFinish)
        Me.pnlConfig.Controls.Add(Me.btnInstall)
        Me.pnlConfig.Controls.Add(Me.btnChange_CYYJ_FSX)
        Me.pnlConfig.Controls.Add(Me.btnChange_CYYJ_FS9)
        Me.pnlConfig.Controls.Add(Me.txtPath_CYYJ_FSX)
        Me.pnlConfig.Controls.Add(Me.txtPath_CYYJ_FS9)
        Me.pnlConfig.Controls.Add(Me.lblFSXFolder)
        Me.pnlConfig.Controls.Add(Me.lblFS9Folder)
        Me.pnlConfig.Controls.Add(Me.lblInstallFolders)
        Me.pnlConfig.Controls.Add(Me.chkPath_CYYJ_FSX)
        Me.pnlConfig.Controls.Add(Me.chkPath_CYYJ_FS9)
        Me.pnlConfig.Controls.Add(Me.lblInstallFor)
        Me.pnlConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConfig.Location = New System.Drawing.Point(0, 0)
        Me.pnlConfig.Name = "pnlConfig"
        Me.pnlConfig.Size = New System.Drawing.Size(454, 478)
        Me.pnlConfig.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(178, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "INSTALLER"
        '
        'chkVicPlus
        '
        Me.chkVicPlus.AutoSize = True
        Me.chkVicPlus.Location = New System.Drawing.Point(143, 359)
        Me.chkVicPlus.Name = "chkVicPlus"
        Me.chkVicPlus.Size = New System.Drawing.Size(67, 17)
        Me.chkVicPlus.TabIndex = 29
        Me.chkVicPlus.Text = "Victoria+"
        Me.chkVicPlus.UseVisualStyleBackColor = True
        '
        'chkEVIShoreline
        '
        Me.chkEVIShoreline.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.chkEVIShoreline.AutoSize = True
        Me.chkEVIShoreline.Location = New System.Drawing.Point(143, 313)
        Me.chkEVIShoreline.Name = "chkEVIShoreline"
        Me.chkEVIShoreline.Size = New System.Drawing.Size(206, 17)
        Me.chkEVIShoreline.TabIndex = 28
        Me.chkEVIShoreline.Text = "East Vancouver Island (EVI) Shoreline"
        Me.chkEVIShoreline.UseVisualStyleBackColor = True
        '
        'chkBCRoads
        '
        Me.chkBCRoads.AutoSize = True
        Me.chkBCRoads.Location = New System.Drawing.Point(143, 290)
        Me.chkBCRoads.Name = "chkBCRoads"
        Me.chkBCRoads.Size = New System.Drawing.Size(74, 17)
        Me.chkBCRoads.TabIndex = 27
        Me.chkBCRoads.Text = "BC Roads"
        Me.chkBCRoads.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(104, 290)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "FS9:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(166, 258)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Compatibility"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(103, 389)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "FSX:"
        '
        'chkUTXCanada
        '
        Me.chkUTXCanada.AutoSize = True
        Me.chkUTXCanada.Location = New System.Drawing.Point(143, 389)
        Me.chkUTXCanada.Name = "chkUTXCanada"
        Me.chkUTXCanada.Size = New System.Drawing.Size(162, 17)
        Me.chkUTXCanada.TabIndex = 22
        Me.chkUTXCanada.Text = "Ultimate Terrain X  -  Canada"
        Me.chkUTXCanada.UseVisualStyleBackColor = True
        '
        'chkUTCanAk
        '
        Me.chkUTCanAk.AutoSize = True
        Me.chkUTCanAk.Location = New System.Drawing.Point(143, 336)
        Me.chkUTCanAk.Name = "chkUTCanAk"
        Me.chkUTCanAk.Size = New System.Drawing.Size(183, 17)
        Me.chkUTCanAk.TabIndex = 21
        Me.chkUTCanAk.Text = "Ultimate Terrain - Canada/Alaska"
        Me.chkUTCanAk.UseVisualStyleBackColor = True
        '
        'lblFS
        '
        Me.lblFS.AutoSize = True
        Me.lblFS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold)
        Me.lblFS.Location = New System.Drawing.Point(140, 46)
        Me.lblFS.Name = "lblFS"
        Me.lblFS.Size = New System.Drawing.Size(139, 13)
        Me.lblFS.TabIndex = 20
        Me.lblFS.Text = "Path to Flight Simulator"
        '
        'btnFind_FSX
        '
        Me.btnFind_FSX.Location = New System.Drawing.Point(329, 102)
        Me.btnFind_FSX.Name = "btnFind_FSX"
        Me.btnFind_FSX.Size = New System.Drawing.Size(56, 24)
        Me.btnFind_FSX.TabIndex = 19
        Me.btnFind_FSX.Text = "Find"
        Me.btnFind_FSX.UseVisualStyleBackColor = True
        '
        'btnFind_FS9
        '
        Me.btnFind_FS9.Location = New System.Drawing.Point(329, 67)
        Me.btnFind_FS9.Name = "btnFind_FS9"
        Me.btnFind_FS9.Size = New System.Drawing.Size(56, 24)
        Me.btnFind_FS9.TabIndex = 18
        Me.btnFind_FS9.Text = "Find"
        Me.btnFind_FS9.UseVisualStyleBackColor = True
        '
        'txtPath_FSX
        '
        Me.txtPath_FSX.Location = New System.Drawing.Point(92, 105)
        Me.txtPath_FSX.Name = "txtPath_FSX"
        Me.txtPath_FSX.Size = New System.Drawing.Size(224, 20)
        Me.txtPath_FSX.TabIndex = 17
        '
        'txtPath_FS9
        '
        Me.txtPath_FS9.Location = New System.Drawing.Point(92, 70)
        Me.txtPath_FS9.Name = "txtPath_FS9"
        Me.txtPath_FS9.Size = New System.Drawing.Size(224, 20)
        Me.txtPath_FS9.TabIndex = 16
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(310, 429)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 28)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Location = New System.Drawing.Point(193, 429)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 28)
        Me.btnFinish.TabIndex = 14
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'btnInstall
        '
        Me.btnInstall.Location = New System.Drawing.Point(71, 429)
        Me.btnInstall.Name = "btnInstall"
        Me.btnInstall.Size = New System.Drawing.Size(75, 29)
        Me.btnInstall.TabIndex = 13
        Me.btnInstall.Text = "Install"
        Me.btnInstall.UseVisualStyleBackColor = True
        '
        'btnChange_CYYJ_FSX
        '
        Me.btnChange_CYYJ_FSX.Location = New System.Drawing.Point(355, 208)
        Me.btnChange_CYYJ_FSX.Name = "btnChange_CYYJ_FSX"
        Me.btnChange_CYYJ_FSX.Size = New System.Drawing.Size(56, 24)
        Me.btnChange_CYYJ_FSX.TabIndex = 10
        Me.btnChange_CYYJ_FSX.Text = "Change"
        Me.btnChange_CYYJ_FSX.UseVisualStyleBackColor = True
        '
        'btnChange_CYYJ_FS9
        '
        Me.btnChange_CYYJ_FS9.Location = New System.Drawing.Point(355, 173)
        Me.btnChange_CYYJ_FS9.Name = "btnChange_CYYJ_FS9"
        Me.btnChange_CYYJ_FS9.Size = New System.Drawing.Size(56, 24)
        Me.btnChange_CYYJ_FS9.TabIndex = 9
        Me.btnChange_CYYJ_FS9.Text = "Change"
        Me.btnChange_CYYJ_FS9.UseVisualStyleBackColor = True
        '
        'txtPath_CYYJ_FSX
        '
        Me.txtPath_CYYJ_FSX.Location = New System.Drawing.Point(92, 212)
        Me.txtPath_CYYJ_FSX.Name = "txtPath_CYYJ_FSX"
        Me.txtPath_CYYJ_FSX.Size = New System.Drawing.Size(246, 20)
        Me.txtPath_CYYJ_FSX.TabIndex = 8
        '
        'txtPath_CYYJ_FS9
        '
        Me.txtPath_CYYJ_FS9.Location = New System.Drawing.Point(92, 176)
        Me.txtPath_CYYJ_FS9.Name = "txtPath_CYYJ_FS9"
        Me.txtPath_CYYJ_FS9.Size = New System.Drawing.Size(244, 20)
        Me.txtPath_CYYJ_FS9.TabIndex = 7
        '
        'lblFSXFolder
        '
        Me.lblFSXFolder.AutoSize = True
        Me.lblFSXFolder.Location = New System.Drawing.Point(56, 108)
        Me.lblFSXFolder.Name = "lblFSXFolder"
        Me.lblFSXFolder.Size = New System.Drawing.Size(30, 13)
        Me.lblFSXFolder.TabIndex = 6
        Me.lblFSXFolder.Text = "FSX:"
        '
        'lblFS9Folder
        '
        Me.lblFS9Folder.AutoSize = True
        Me.lblFS9Folder.Location = New System.Drawing.Point(56, 73)
        Me.lblFS9Folder.Name = "lblFS9Folder"
        Me.lblFS9Folder.Size = New System.Drawing.Size(29, 13)
        Me.lblFS9Folder.TabIndex = 5
        Me.lblFS9Folder.Text = "FS9:"
        '
        'lblInstallFolders
        '
        Me.lblInstallFolders.AutoSize = True
        Me.lblInstallFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold)
        Me.lblInstallFolders.Location = New System.Drawing.Point(155, 151)
        Me.lblInstallFolders.Name = "lblInstallFolders"
        Me.lblInstallFolders.Size = New System.Drawing.Size(113, 13)
        Me.lblInstallFolders.TabIndex = 4
        Me.lblInstallFolders.Text = "Install to Folder(s):"
        '
        'chkPath_CYYJ_FSX
        '
        Me.chkPath_CYYJ_FSX.AutoSize = True
        Me.chkPath_CYYJ_FSX.Location = New System.Drawing.Point(26, 213)
        Me.chkPath_CYYJ_FSX.Name = "chkPath_CYYJ_FSX"
        Me.chkPath_CYYJ_FSX.Size = New System.Drawing.Size(46, 17)
        Me.chkPath_CYYJ_FSX.TabIndex = 3
        Me.chkPath_CYYJ_FSX.Text = "FSX"
        Me.chkPath_CYYJ_FSX.UseVisualStyleBackColor = True
        '
        'chkPath_CYYJ_FS9
        '
        Me.chkPath_CYYJ_FS9.AutoSize = True
        Me.chkPath_CYYJ_FS9.Location = New System.Drawing.Point(26, 178)
        Me.chkPath_CYYJ_FS9.Name = "chkPath_CYYJ_FS9"
        Me.chkPath_CYYJ_FS9.Size = New System.Drawing.Size(45, 17)
        Me.chkPath_CYYJ_FS9.TabIndex = 2
        Me.chkPath_CYYJ_FS9.Text = "FS9"
        Me.chkPath_CYYJ_FS9.UseVisualStyleBackColor = True
        '
        'lblInstallFor
        '
        Me.lblInstallFor.AutoSize = True
        Me.lblInstallFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.68932!, System.Drawing.FontStyle.Bold)
        Me.lblInstallFor.Location = New System.Drawing.Point(23, 151)
        Me.lblInstallFor.Name = "lblInstallFor"
        Me.lblInstallFor.Size = New System.Drawing.Size(64, 13)
        Me.lblInstallFor.TabIndex = 1
        Me.lblInstallFor.Text = "Install for:"
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 478)
        Me.Controls.Add(Me.pnlConfig)
        Me.Name = "frmConfig"
        Me.Text = "CYYJ (2007)"
        Me.pnlConfig.ResumeLayout(False)
        Me.pnlConfig.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkPath_CYYJ_FSX As System.Windows.Forms.CheckBox
    Friend WithEvents chkPath_CYYJ_FS9 As System.Windows.Forms.CheckBox
    Friend WithEvents btnChange_CYYJ_FSX As System.Windows.Forms.Button
    Friend WithEvents btnChange_CYYJ_FS9 As System.Windows.Forms.Button
    Friend WithEvents txtPath_CYYJ_FSX As System.Windows.Forms.TextBox
    Friend WithEvents txtPath_CYYJ_FS9 As System.Windows.Forms.TextBox
    Friend WithEvents btnFind_FSX As System.Windows.Forms.Button
    Friend WithEvents btnFind_FS9 As System.Windows.Forms.Button
    Friend WithEvents txtPath_FSX As System.Windows.Forms.TextBox
    Friend WithEvents txtPath_FS9 As System.Windows.Forms.TextBox
    Friend WithEvents chkUTXCanada As System.Windows.Forms.CheckBox
    Friend WithEvents chkUTCanAk As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkVicPlus As System.Windows.Forms.CheckBox
    Friend WithEvents chkEVIShoreline As System.Windows.Forms.CheckBox
    Friend WithEvents chkBCRoads As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlConfig As System.Windows.Forms.Panel
    Friend WithEvents lblFS As System.Windows.Forms.Label
    Friend WithEvents lblInstallFor As System.Windows.Forms.Label
    Friend WithEvents lblInstallFolders As System.Windows.Forms.Label
    Friend WithEvents lblFS9Folder As System.Windows.Forms.Label
    Friend WithEvents lblFSXFolder As System.Windows.Forms.Label
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
