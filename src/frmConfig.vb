''' <summary>
''' Drives a two-target scenery installer. Loading the form disables every dependent control.
''' Ticking the FS9 or FSX checkbox looks up that target's folder in HKEY_LOCAL_MACHINE through
''' GetRegItem, or unlocks a manual Find button. GotFS9Path and GotFSXPath then enable the install
''' controls and fill in a default destination folder. btnInstall_Click checks that the setup's
''' source folders exist relative to the current directory, then deletes and recopies the CYYJ
''' folders for each checked target. Finish or Cancel deletes those source folders and ends the
''' process, so installing must come first.
''' </summary>
Public Class frmConfig
    'All interlocks on controls are handled in this file.

    Private fUTforFSXInstalled As Boolean = False
    ''' <summary>
    ''' Every control that depends on a target starts disabled, including Install and Finish. The
    ''' two target checkboxes are not touched here, so ticking one of them is how the user starts.
    ''' </summary>
    Private Sub CYYJConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnFindFS9.Enabled = False
        btnFindFSX.Enabled = False
        txtFS9Path.Enabled = False
        txtFSXPath.Enabled = False
        txtFS9InstallFolder.Enabled = False
        txtFSXInstallFolder.Enabled = False
        btnChangeFS9Folder.Enabled = False
        btnChangeFSXFolder.Enabled = False
        chkInstallFS9Landclass.Enabled = False
        chkInstallTraffic.Enabled = False
        chkUTforFS9Installed.Enabled = False
        chkUTforFS9Ported.Enabled = False
        btnInstall.Enabled = False
        btnFinish.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens strKey under HKEY_LOCAL_MACHINE. Returns "" if the key cannot be opened. If strItem is
    ''' empty, the call is only an existence test and returns "FOUND" when the key opens. If the
    ''' named value is missing, GetValue yields Nothing, which VB treats as "", so callers see an
    ''' empty result and take the not-found branch.
    ''' </summary>
    Private Function GetRegItem(ByVal strKey As String, ByVal strItem As String, ByVal fStrip As Boolean) As String
        Dim strResult As String = ""

        Dim RKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey(strKey)
        If Not RKey Is Nothing Then
            If strItem <> "" Then
                strResult = RKey.GetValue(strItem)
                If fStrip AndAlso strResult <> "" Then
                    ' With fStrip, at most one trailing backslash is removed. For example,
                    ' "C:\Sim\" becomes "C:\Sim", so callers can append "\Addon Scenery\..."
                    ' without getting a doubled separator.
                    If Mid(strResult, Len(strResult), 1) = "\" Then
                        strResult = Mid(strResult, 1, Len(strResult) - 1)
                    End If
                End If
            Else
                strResult = "FOUND"
            End If
            ' The key is closed only on the branch that opened it; the Else branch has nothing to
            ' release.
            RKey.Close()
        Else
            strResult = ""
        End If

        GetRegItem = strResult

    End Function

    ''' <summary>
    ''' Runs once a usable FS9 folder is known, either from the registry or after Find confirms
    ''' FS9.exe. It turns on the destination, landclass and shared Install/traffic controls. The
    ''' default destination is filled in only when the box is empty, so a folder the user already
    ''' chose survives a re-check. For example, a path of C:\Sim gives C:\Sim\Addon Scenery\CYYJ
    ''' (2007).
    ''' </summary>
    Private Sub GotFS9Path()

        'Flight sim 9 was found
        txtFS9InstallFolder.Enabled = True
        btnChangeFS9Folder.Enabled = True
        btnInstall.Enabled = True
        chkInstallFS9Landclass.Enabled = True
        chkInstallTraffic.Enabled = True
        If txtFS9InstallFolder.Text = "" Then
            txtFS9InstallFolder.Text = txtFS9Path.Text & "\Addon Scenery\CYYJ (2007)"
        End If

    End Sub

    ''' <summary>
    ''' Checking the box retries the registry lookup each time, and its result overwrites whatever
    ''' was in txtFS9Path. Unchecking disables only the FS9-specific controls. The shared Install
    ''' button and traffic checkbox stay on while the FSX box is still checked.
    ''' </summary>
    Private Sub chkFS9Install_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFS9Install.CheckedChanged
        If chkFS9Install.Checked Then
            'lets see if FS9 path is in registry
            txtFS9Path.Text = GetRegItem("Software\\Microsoft\\Microsoft Games\\flight simulator\\9.0", "EXE Path", True)
            ' An empty result covers both a missing key and a missing value.
            If txtFS9Path.Text = "" Then
                'Flight sim 9 not found.  Allow user to input path
                chkUTforFS9Installed.Enabled = True
                txtFS9Path.Enabled = True
                btnFindFS9.Enabled = True
                MsgBox("FS9 not found.  Please click ""Find"" and locate the top folder of FS9 (""Flight Simulator 9"") or uncheck FS9 Install")
            Else
                'Flight sim 9 found
                GotFS9Path()
                ' The empty item name makes this a key-existence check only. The user's answer
                ' sets chkUTforFS9Installed, which later decides whether the alternate texture set
                ' is copied.
                If GetRegItem("Software\\Microsoft\\Windows\\CurrentVersion\\Uninstall\Ultimate Terrain - Canada & Alaska", "", False) <> "" Then
                    If MsgBox("Ultimate Terrain Canada/Alaska found. Do you want this installation to be compatible with it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        chkUTforFS9Installed.Checked = True
                    Else
                        chkUTforFS9Installed.Checked = False
                    End If
                Else
                    ' No uninstall key was found, so the box is forced clear. On install this
                    ' means the non-UT textures will be copied.
                    chkUTforFS9Installed.Checked = False
                End If
            End If
        Else
            'No flight sim 9.  Disable all its controls
            chkUTforFS9Installed.Enabled = False
            txtFS9Path.Enabled = False
            btnFindFS9.Enabled = False
            txtFS9InstallFolder.Enabled = False
            btnChangeFS9Folder.Enabled = False
            chkInstallFS9Landclass.Enabled = False
            If Not chkFSXInstall.Checked Then
                btnInstall.Enabled = False
                chkInstallTraffic.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GotFS9Path for FSX, except that there is no landclass option to enable. The default
    ''' destination again follows the pattern of path plus "\Addon Scenery\CYYJ (2007)".
    ''' </summary>
    Private Sub GotFSXPath()
        'Flight sim X was found
        txtFSXInstallFolder.Enabled = True
        btnChangeFSXFolder.Enabled = True
        btnInstall.Enabled = True
        chkInstallTraffic.Enabled = True
        If txtFSXInstallFolder.Text = "" Then
            txtFSXInstallFolder.Text = txtFSXPath.Text & "\Addon Scenery\CYYJ (2007)"
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the FS9 handler, but it reads the "SetupPath" value and drives
    ''' chkUTforFS9Ported. Unchecking keeps Install and traffic enabled while FS9 is still checked.
    ''' </summary>
    Private Sub chkFSXInstall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFSXInstall.CheckedChanged
        If chkFSXInstall.Checked Then
            'lets see if FSX path is in registry
            txtFSXPath.Text = GetRegItem("Software\\Microsoft\\Microsoft Games\\flight simulator\\10.0", "SetupPath", True)
            ' Both a missing key and a missing value land here, and the user must supply the
            ' folder through Find.
            If txtFSXPath.Text = "" Then
                'Flight sim X not found.  Allow user to input path
                chkUTforFS9Ported.Enabled = True
                txtFSXPath.Enabled = True
                btnFindFSX.Enabled = True
                MsgBox("FSX not found.  Please click ""Find"" and locate the folder top folder of FSX (""FSX"")")
            Else
                'Flight sim X found
                GotFSXPath()
                ' The answer sets chkUTforFS9Ported, which later decides whether the FS9UTinFSX
                ' files are layered over the FSX scenery.
                If GetRegItem("Software\\Microsoft\\Windows\\CurrentVersion\\Uninstall\Ultimate Terrain Can/Ak (FSX Port)", "", False) <> "" Then
                    If MsgBox("FS9 Ultimate Terrain Canada/Alaska port found. Do you want this installation to be compatible with it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        chkUTforFS9Ported.Checked = True
                    Else
                        chkUTforFS9Ported.Checked = False
                    End If
                Else
                    chkUTforFS9Ported.Checked = False
                End If
            End If
        Else
            'No flight sim X.  Disable all its controls
            chkUTforFS9Ported.Enabled = False
            txtFSXPath.Enabled = False
            btnFindFSX.Enabled = False
            txtFSXInstallFolder.Enabled = False
            btnChangeFSXFolder.Enabled = False
            If Not chkFS9Install.Checked Then
                btnInstall.Enabled = False
                chkInstallTraffic.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens at strPath so the user can confirm it or browse elsewhere. Cancel returns
    ''' "", and every caller treats "" as leaving the current value unchanged.
    ''' </summary>
    Public Function ChooseFolder(ByVal strPath As String) As String
        'Let user confirm the detected folder or let him modify it
        Dim strAnswer As String

        Me.FolderBrowserDialog1.SelectedPath = strPath
        If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            strAnswer = Me.FolderBrowserDialog1.SelectedPath
        Else
            strAnswer = ""
        End If

        Return strAnswer

    End Function

    ''' <summary>
    ''' The chosen folder goes into txtFS9Path even when FS9.exe is absent, so the user sees what
    ''' was picked. Only a folder containing FS9.exe calls GotFS9Path to unlock the install
    ''' controls.
    ''' </summary>
    Private Sub btnFindFS9Folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFS9.Click
        Dim strPath As String
        strPath = ChooseFolder(txtFS9Path.Text)
        If strPath <> "" Then
            txtFS9Path.Text = strPath
            ' The executable test is what separates a valid simulator root from any folder.
            ' btnInstall_Click repeats this test because the path box can change afterward.
            If Not My.Computer.FileSystem.FileExists(strPath & "\FS9.exe") Then
                MsgBox("The selected folder does not contain FS9.  Please try again")
            Else
                GotFS9Path()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the FS9 Find button, but it checks for FSX.exe and calls GotFSXPath on success.
    ''' </summary>
    Private Sub btnFindFSX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFSX.Click
        Dim strPath As String
        strPath = ChooseFolder(txtFSXPath.Text)
        If strPath <> "" Then
            txtFSXPath.Text = strPath
            If Not My.Computer.FileSystem.FileExists(strPath & "\FSX.exe") Then
                MsgBox("The selected folder does not contain FSX.  Please try again")
            Else
                GotFSXPath()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes only the destination for the scenery, not the simulator path. The Effects folder
    ''' still goes under txtFS9Path.
    ''' </summary>
    Private Sub btnChangeFS9Folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeFS9Folder.Click
        Dim strPath As String
        strPath = ChooseFolder(txtFS9InstallFolder.Text)
        If strPath <> "" Then
            txtFS9InstallFolder.Text = strPath
        End If
    End Sub

    ''' <summary>
    ''' Same as the FS9 destination picker; cancelling the dialog keeps the previous folder.
    ''' </summary>
    Private Sub btnChangeFSXFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeFSXFolder.Click
        Dim strPath As String
        strPath = ChooseFolder(txtFSXInstallFolder.Text)
        If strPath <> "" Then
            txtFSXInstallFolder.Text = strPath
        End If
    End Sub

    ''' <summary>
    ''' All source paths here are relative, so they resolve against the current directory, which
    ''' must be the unpacked setup folder. The checks run in order and the first missing item sets a
    ''' code from 1 to 12. Any missing item skips both installs and ends the program after the
    ''' message.
    ''' </summary>
    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        'Do a check to make sure that cd is not an upgrade diskette
        Dim sError As String = ""
        ' Each ElseIf runs only if every earlier item was found. sError therefore records the
        ' first missing item, and both install blocks run only when all twelve items exist.
        If Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\scenery") Then
            sError = "1"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\texture") Then
            sError = "2"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\CYYJ Landclass") Then
            sError = "3"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\Textures for Non-UT Users") Then
            sError = "4"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("Common\scenery") Then
            sError = "5"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("Common\texture") Then
            sError = "6"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("Effects") Then
            sError = "7"
        ElseIf Not My.Computer.FileSystem.FileExists("CYYJ (2007) User Manual.pdf") Then
            sError = "8"
        ElseIf Not My.Computer.FileSystem.FileExists("Common\Traffic_CYYJ.bgl") Then
            sError = "9"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\scenery") Then
            sError = "10"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\texture") Then
            sError = "11"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\FS9UTinFSX") Then
            sError = "12"
        Else
            ' A checked target with an empty destination box is skipped without any message.
            If chkFS9Install.Checked And txtFS9InstallFolder.Text <> "" Then 'Do FS9

                ' The simulator path is checked again here because the text box may have been
                ' edited or filled by a failed Find.
                If Not My.Computer.FileSystem.FileExists(txtFS9Path.Text & "\FS9.exe") Then
                    MsgBox("The path to FS9 is not correct. Please select the correct path and try again")
                Else
                    If MsgBox("Please confirm that CYYJ (2007) for FS9 is to be installed to the " & txtFS9InstallFolder.Text & " folder", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        'Now do the installation
                        'First delete the landscape directory to avoid having old files not properly overwritten
                        If My.Computer.FileSystem.DirectoryExists(txtFS9InstallFolder.Text & "\CYYJ Landscape") Then
                            ' The old CYYJ Landscape and CYYJ folders are removed before copying,
                            ' so files from an earlier install cannot linger. If a delete fails,
                            ' the user sees a message and End terminates the whole program, not
                            ' just this install.
                            Try
                                My.Computer.FileSystem.DeleteDirectory(txtFS9InstallFolder.Text & "\CYYJ Landscape", FileIO.DeleteDirectoryOption.DeleteAllContents)
                            Catch e1 As Exception
                                MsgBox("You do not have sufficient privileges to run this installer.  Please log on as administrator and try again" & vbNewLine & "The text of the system error message follows:" & vbNewLine & e1.Message)
                                End
                            End Try
                        End If
                        If My.Computer.FileSystem.DirectoryExists(txtFS9InstallFolder.Text & "\CYYJ") Then
                            Try
                                My.Computer.FileSystem.DeleteDirectory(txtFS9InstallFolder.Text & "\CYYJ", FileIO.DeleteDirectoryOption.DeleteAllContents)
                            Catch e2 As Exception
                                MsgBox("You do not have sufficient privileges to run this installer.  Please log on as administrator and try again" & vbNewLine & "The text of the system error message follows:" & vbNewLine & e2.Message)
                                End
                            End Try
                        End If

                        ' Only this first copy is inside a Try. A failure here shows the
                        ' privileges message and ends the program before any later copy runs.
                        Try
                            My.Computer.FileSystem.CopyDirectory("FS9 Unique\scenery", txtFS9InstallFolder.Text & "\CYYJ\scenery", True)
                        Catch e1 As Exception
                            MsgBox("You do not have sufficient privileges to run this installer.  Please log on as administrator and try again" & vbNewLine & "The text of the system error message follows:" & vbNewLine & e1.Message)
                            End
                        End Try
                        My.Computer.FileSystem.CopyDirectory("FS9 Unique\texture", txtFS9InstallFolder.Text & "\CYYJ\texture", True)
                        ' Unique and Common sources merge into the same CYYJ\scenery and
                        ' CYYJ\texture folders with overwrite on. Because Common is copied after
                        ' Unique, a same-named file from Common replaces the one from Unique.
                        My.Computer.FileSystem.CopyDirectory("Common\scenery", txtFS9InstallFolder.Text & "\CYYJ\scenery", True)
                        My.Computer.FileSystem.CopyDirectory("Common\texture", txtFS9InstallFolder.Text & "\CYYJ\texture", True)
                        ' Effects goes into the simulator's own folder, not the destination
                        ' folder. It is never deleted beforehand, so existing effect files are
                        ' merged and overwritten.
                        My.Computer.FileSystem.CopyDirectory("Effects", txtFS9Path.Text & "\Effects", True)
                        My.Computer.FileSystem.CopyFile("CYYJ (2007) User Manual.pdf", txtFS9InstallFolder.Text & "\CYYJ (2007) User Manual.pdf", True)
                        ' CYYJ Landclass is removed on every install and recopied only when its
                        ' box is checked. Reinstalling with the box clear therefore removes a
                        ' previously installed landclass.
                        If My.Computer.FileSystem.DirectoryExists(txtFS9InstallFolder.Text & "\CYYJ Landclass") Then
                            My.Computer.FileSystem.DeleteDirectory(txtFS9InstallFolder.Text & "\CYYJ Landclass", FileIO.DeleteDirectoryOption.DeleteAllContents)
                        End If
                        If chkInstallFS9Landclass.Checked Then
                            My.Computer.FileSystem.CopyDirectory("FS9 Unique\CYYJ Landclass", txtFS9InstallFolder.Text & "\CYYJ Landclass", True)
                        End If
                        If chkInstallTraffic.Checked Then
                            My.Computer.FileSystem.CopyFile("Common\Traffic_CYYJ.bgl", txtFS9InstallFolder.Text & "\CYYJ\scenery\Traffic_CYYJ.bgl", True)
                        End If
                        ' The non-UT textures are copied last, so they overwrite same-named
                        ' textures that the earlier copies placed in CYYJ\texture.
                        If chkUTforFS9Installed.Checked = False Then
                            My.Computer.FileSystem.CopyDirectory("FS9 Unique\Textures for Non-UT Users", txtFS9InstallFolder.Text & "\CYYJ\texture", True)
                        End If
                        MsgBox("CYYJ (2007) has been installed and configured for FS9")
                    End If
                End If
            End If

            ' The FSX block runs whatever the FS9 block did, so one click can install both
            ' targets, each with its own confirmation.
            If chkFSXInstall.Checked And txtFSXInstallFolder.Text <> "" Then 'Do FSX
                If Not My.Computer.FileSystem.FileExists(txtFSXPath.Text & "\FSX.exe") Then
                    MsgBox("The path to FSX is not correct. Please select the correct path and try again")
                Else
                    If MsgBox("Please confirm that CYYJ (2007) for FSX is to be installed to the " & txtFSXInstallFolder.Text & " folder", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        'Now do the installation
                        If My.Computer.FileSystem.DirectoryExists(txtFSXInstallFolder.Text & "\CYYJ") Then
                            ' For FSX, only the CYYJ folder is cleared; this target has no
                            ' Landscape or Landclass folders.
                            Try
                                My.Computer.FileSystem.DeleteDirectory(txtFSXInstallFolder.Text & "\CYYJ", FileIO.DeleteDirectoryOption.DeleteAllContents)
                            Catch e3 As Exception
                                MsgBox("You do not have sufficient privileges to run this installer.  Please log on as administrator and try again" & vbNewLine & "The text of the system error message follows:" & vbNewLine & e3.Message)
                                End
                            End Try
                        End If
                        ' A failure of this first FSX copy shows the system message and ends the
                        ' program.
                        Try
                            My.Computer.FileSystem.CopyDirectory("FSX Unique\scenery", txtFSXInstallFolder.Text & "\CYYJ\scenery", True)
                        Catch e4 As Exception
                            MsgBox("This installation cannot be completed due to the following error:" & vbNewLine & e4.Message)
                            End
                        End Try
                        My.Computer.FileSystem.CopyDirectory("FSX Unique\texture", txtFSXInstallFolder.Text & "\CYYJ\texture", True)
                        My.Computer.FileSystem.CopyDirectory("Common\scenery", txtFSXInstallFolder.Text & "\CYYJ\scenery", True)
                        My.Computer.FileSystem.CopyDirectory("Common\texture", txtFSXInstallFolder.Text & "\CYYJ\texture", True)
                        My.Computer.FileSystem.CopyDirectory("Effects", txtFSXPath.Text & "\Effects", True)
                        My.Computer.FileSystem.CopyFile("CYYJ (2007) User Manual.pdf", txtFSXInstallFolder.Text & "\CYYJ (2007) User Manual.pdf", True)
                        If chkInstallTraffic.Checked Then
                            My.Computer.FileSystem.CopyFile("Common\Traffic_CYYJ.bgl", txtFSXInstallFolder.Text & "\CYYJ\scenery\Traffic_CYYJ.bgl", True)
                        End If
                        If chkUTforFS9Ported.Checked Then
                            ' The FS9UTinFSX files are merged into CYYJ\scenery after the Common
                            ' scenery, so they replace any files with the same name.
                            My.Computer.FileSystem.CopyDirectory("FSX Unique\FS9UTinFSX", txtFSXInstallFolder.Text & "\CYYJ\scenery", True)
                        End If
                        MsgBox("CYYJ (2007) has been installed and configured for FSX")
                    End If
                End If
            End If

        End If

        ' Finish is enabled whenever all source items exist, even if the user declined both
        ' confirmations or a path check failed. When an item is missing, the program ends right
        ' after the message.
        If sError = "" Then
            btnFinish.Enabled = True
        Else
            MsgBox("Some of the files required for the installation of CYYJ (2007) are missing. Either the downloaded installation file is corrupted or files have been removed from it or from the installation folder. (Error code: " & sError & ")")
            End
        End If


    End Sub

    ''' <summary>
    ''' Handles both Finish and Cancel. It deletes the setup's source folders relative to the
    ''' current directory, so the installer cannot be run again from this folder afterward, and then
    ''' ends the process.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click, btnCancel.Click

        'Delete unique directories
        My.Computer.FileSystem.DeleteDirectory("FS9 Unique", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("FSX Unique", FileIO.DeleteDirectoryOption.DeleteAllContents)
        'Delete Common directorires
        My.Computer.FileSystem.DeleteDirectory("Common", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("Effects", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteFile("CYYJ (2007) User Manual.pdf")
        ' These extra items are checked before deletion because the setup folder may not contain
        ' them.
        If My.Computer.FileSystem.DirectoryExists("AI Files") Then 'get rid of any extra files
            My.Computer.FileSystem.DeleteDirectory("AI Files", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        If My.Computer.FileSystem.DirectoryExists("Drive-Through Parking Tutorial") Then 'get rid of any extra files
            My.Computer.FileSystem.DeleteDirectory("Drive-Through Parking Tutorial", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        If My.Computer.FileSystem.FileExists("CYYJ (2007) User Manual.txt") Then 'get rid of any extra files
            My.Computer.FileSystem.DeleteFile("CYYJ (2007) User Manual.txt")
        End If
        If My.Computer.FileSystem.FileExists("AF2_Viva.bgl") Then 'get rid of any extra files
            My.Computer.FileSystem.DeleteFile("AF2_Viva.bgl")
        End If

        End 'finished
    End Sub

    Private Sub chkUTInstalled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUTforFS9Installed.CheckedChanged

    End Sub
End Class
