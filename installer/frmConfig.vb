' Sets up and runs an installer that copies the CYYJ (2007) payload folders, which sit beside the
' program in the current directory, into FS9 and/or FSX add-on scenery folders. On load it
' verifies the payload and reads each simulator's folder from the registry. The user confirms the
' simulator folders, ticks a per-simulator CYYJ box that searches for an existing copy, and
' adjusts compatibility add-on boxes. After every such event HandleEnables recomputes which
' controls are usable. The install copies the selected pieces for each checked simulator, and
' Finish or Cancel deletes the payload and ends the program. The fields carry state between these
' events: last accepted paths, the main folder name, and which add-ons were detected.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class frmConfig
    ''' <summary>
    ''' Passed to CheckFSFolder as the previously accepted FS9 folder; a path equal to it is not
    ''' re-checked for FS9.exe.
    ''' </summary>
    Dim szPath_FS9 As String = ""
    Dim szPath_FSX As String = ""
    ''' <summary>
    ''' Last accepted CYYJ install path for FS9. CheckCYYJFolder puts it back into the text box when
    ''' the user turns down every candidate copy.
    ''' </summary>
    Dim szPath_CYYJ_FS9 As String = ""
    Dim szPath_CYYJ_FSX As String = ""
    ''' <summary>
    ''' Name of the folder under the CYYJ install path that holds scenery, texture and Compatibility
    ''' Files. It is "CYYJ" when no existing copy was found, otherwise the folder name of the copy
    ''' that was found.
    ''' </summary>
    Dim szMainFolder_FS9 As String = ""
    Dim szMainFolder_FSX As String = ""
    ''' <summary>
    ''' True when an existing copy was found at the chosen location; the install confirmation then
    ''' adds the overwrite wording.
    ''' </summary>
    Dim fInstalled_CYYJ_FS9 As Boolean = False
    Dim fInstalled_CYYJ_FSX As Boolean = False
    ''' <summary>
    ''' Detection results from FindCompatibleAddons. Checking a box for an add-on that was not
    ''' detected brings up a warning, and CompatibilityDependencies_FS9 resets locked boxes to these
    ''' values.
    ''' </summary>
    Dim fInstalled_UTXCanada As Boolean = False
    Dim fInstalled_UTCanAK As Boolean = False
    Dim fInstalled_EVI As Boolean = False
    Dim fInstalled_BCRoads As Boolean = False

    ''' <summary>
    ''' End stops the whole application at once, so a missing payload means no registry or folder
    ''' work is ever attempted.
    ''' </summary>
    Private Sub CYYJConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not CheckFiles() Then
            End
        End If
        ' The True argument strips one trailing backslash, so appending "\FS9.exe" yields exactly
        ' one separator.
        txtPath_FS9.Text = GetRegItem("Microsoft\\Microsoft Games\\flight simulator\\9.0", "EXE Path", True)
        ' The registry path is kept only if the executable is really there. An empty text box
        ' stands for "simulator not found", and HandleEnables disables that simulator's CYYJ
        ' controls.
        If Not My.Computer.FileSystem.FileExists(txtPath_FS9.Text & "\FS9.exe") Then
            txtPath_FS9.Text = ""
        End If
        txtPath_FSX.Text = GetRegItem("Microsoft\\Microsoft Games\\flight simulator\\10.0", "SetupPath", True)
        If Not My.Computer.FileSystem.FileExists(txtPath_FSX.Text & "\FSX.exe") Then
            txtPath_FSX.Text = ""
        End If
        HandleEnables()
        ' Install stays off until a simulator's CYYJ box is checked. Finish stays off until
        ' Install has been clicked, and Cancel remains the other way out.
        btnInstall.Enabled = False
        btnFinish.Enabled = False
        If Not CheckFiles() Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Every path is relative, so it resolves against the current directory. The installer must
    ''' therefore be started from the folder that holds the unpacked payload.
    ''' </summary>
    Private Function CheckFiles() As Boolean
        Dim szError As String = ""

        ' The ElseIf chain stops at the first missing item, so the code reports only that one. For
        ' example, if both "FS9 Unique\texture" and "Effects" are missing, the code is "2".
        If Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\scenery") Then
            szError = "1"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\texture") Then
            szError = "2"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\CYYJ Landclass") Then
            szError = "3"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\Compatibility Files\compatibility files for Default") Then
            szError = "4"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\Compatibility Files\compatibility files for BCRoads") Then
            szError = "5"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\Compatibility Files\compatibility files for EVI Shoreline") Then
            szError = "6"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\Compatibility Files\compatibility files for UTCanAk") Then
            szError = "7"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FS9 Unique\Compatibility Files\compatibility files for VicPlus") Then
            szError = "8"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\scenery") Then
            szError = "9"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\texture") Then
            szError = "10"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\Compatibility Files\compatibility files for DefaultX") Then
            szError = "11"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("FSX Unique\Compatibility Files\compatibility files for UTXCanada") Then
            szError = "12"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("Common\scenery") Then
            szError = "13"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("Common\texture") Then
            szError = "14"
        ElseIf Not My.Computer.FileSystem.DirectoryExists("Effects") Then
            szError = "15"
        ElseIf Not My.Computer.FileSystem.FileExists("CYYJ (2007) User Manual.pdf") Then
            szError = "16"
        End If
        If szError <> "" Then
            MsgBox("Some of the files required for the installation of CYYJ (2007) are missing. Either the downloaded installation file is corrupted or files have been removed from it or from the installation folder. (Error code: " & szError & ")" & vbCr & vbCr & _
             "Error   Missing File/Folder" & vbCr & _
             "  1   FS9 Unique\scenery" & vbCr & _
             "  2   FS9 Unique\texture" & vbCr & _
             "  3   FS9 Unique\CYYJ Landclass" & vbCr & _
             "  4   FS9 Unique\Compatibility Files\compatibility files for Default" & vbCr & _
             "  5   FS9 Unique\Compatibility Files\compatibility files for BCRoads" & vbCr & _
             "  6   FS9 Unique\Compatibility Files\compatibility files for EVI Shoreline" & vbCr & _
             "  7   FS9 Unique\Compatibility Files\compatibility files for UTCanAk" & vbCr & _
             "  8   FS9 Unique\Compatibility Files\compatibility files for VicPlus" & vbCr & _
             "  9   FSX Unique\scenery" & vbCr & _
             " 10   FSX Unique\texture" & vbCr & _
             " 11   FSX Unique\Compatibility Files\compatibility files for DefaultX" & vbCr & _
             " 12   FSX Unique\Compatibility Files\compatibility files for UTXCanada" & vbCr & _
             " 13   Common\scenery" & vbCr & _
             " 14   Common\texture" & vbCr & _
             " 15   Effects" & vbCr & _
             " 16   CYYJ (2007) User Manual.pdf")
        End If
        ' True only when nothing was missing; on False the user has already seen the error table.
        Return szError = ""
    End Function

    ''' <summary>
    ''' Looks under Software\&lt;key&gt; in HKLM and then HKCU. If neither opens, it makes one more
    ''' pass with Wow6432Node inserted after Software. That is at most two passes and four
    ''' OpenSubKey calls.
    ''' </summary>
    Private Function GetRegItem(ByVal strKey As String, ByVal strItem As String, ByVal fStrip As Boolean) As String
        Dim strRetVal As String = ""
        Dim strWow6432Node As String = ""
        Dim strFullKey As String
        Dim regKey As Microsoft.Win32.RegistryKey

        Do
            strFullKey = "Software" & strWow6432Node & "\\" & strKey
            regKey = My.Computer.Registry.LocalMachine.OpenSubKey(strFullKey)
            If regKey Is Nothing Then
                regKey = My.Computer.Registry.CurrentUser.OpenSubKey(strFullKey)
            End If
            ' Leaves the loop once a key has opened or the Wow6432Node pass is done; the second
            ' pass always sets strWow6432Node non-empty, so the loop cannot repeat a third time.
            If regKey Is Nothing = False Or strWow6432Node <> "" Then Exit Do
            strWow6432Node = "\\Wow6432Node"
        Loop

        If regKey Is Nothing = False Then
            ' An empty value name turns the call into an existence test: "FOUND" if the key
            ' opened, "" if not. FindCompatibleAddons relies on this for Uninstall entries.
            If strItem <> "" Then
                strRetVal = CStr(regKey.GetValue(strItem))
                If fStrip And strRetVal <> "" Then
                    ' Removes only one trailing backslash. "C:\FS9\" becomes "C:\FS9", but
                    ' "C:\FS9\\" would keep one.
                    If Mid$(strRetVal, Len(strRetVal), 1) = "\" Then
                        strRetVal = Mid$(strRetVal, 1, Len(strRetVal) - 1)
                    End If
                End If
            Else
                strRetVal = "FOUND"
            End If
            regKey.Close()
        Else
            strRetVal = ""
        End If

        Return strRetVal
    End Function

    ''' <summary>
    ''' chkPath_CYYJ receives the checkbox's Enabled state, not its Checked state. The search runs
    ''' only when the simulator folder is known and the CYYJ path box is still empty, so a path the
    ''' user already set is never replaced.
    ''' </summary>
    Private Sub GetCYYJFolder(ByRef strPath_CYYJ As String, ByRef strPath_CYYJ_old As String, ByRef strMainFolder As String, _
     ByVal chkPath_CYYJ As Boolean, ByRef flgInstalled_CYYJ As Boolean, ByVal strKeyFile As String, ByVal strPath_FS As String, ByVal strFS As String)
        Dim strChk As String
        Dim i As Integer

        If chkPath_CYYJ Then
            If strPath_FS = "" Then
                MsgBox(strFS & " has not yet neen located.  Please identify the " & strFS & " top-level folder using the " & strFS & " ""Find"" button.")
            Else
                If strPath_CYYJ = "" Then
                    strChk = ""
                    ' Only files under the simulator's Addon Scenery tree are searched, at any
                    ' depth, for the simulator-specific key file.
                    For Each strActual As String In My.Computer.FileSystem.GetFiles(strPath_FS & "\Addon Scenery", FileIO.SearchOption.SearchAllSubDirectories, strKeyFile)
                        ' A hit counts only if the key file sits directly in a folder named
                        ' scenery; the match is case-insensitive because both sides are
                        ' lowercased.
                        If InStrRev(LCase(strActual), "\scenery\" & LCase(strKeyFile)) = 0 Then Continue For
                        If strChk = "" Then
                            strChk = strActual
                        Else
                            ' "#" marks a second valid hit. The search stops there, and none of
                            ' the ByRef outputs are changed.
                            strChk = "#"
                            Exit For
                        End If
                    Next
                    If strChk = "#" Then
                        MsgBox("More than one instance of CYYJ (2007) for " & strFS & " found.  Please locate the CYYJ (2007) top-level folder using the ""Find"" button.")
                    Else
                        ' Exactly one hit marks the copy as installed.
                        flgInstalled_CYYJ = strChk <> ""
                        If flgInstalled_CYYJ Then
                            ' Example: a hit at "C:\FS9\Addon Scenery\My
                            ' CYYJ\scenery\CYYJ_Flatten_LWM3.bgl" leaves "C:\FS9\Addon Scenery\My
                            ' CYYJ". The next steps split this into main folder "My CYYJ" and
                            ' install path "C:\FS9\Addon Scenery".
                            strChk = Mid$(strChk, 1, InStrRev(LCase(strChk), "\scenery\" & LCase(strKeyFile)) - 1)
                            i = InStrRev(strChk, "\")
                            strMainFolder = Mid$(strChk, i + 1)
                            strPath_CYYJ = Mid$(strChk, 1, i - 1)
                        Else
                            ' With no copy found, the install goes to Addon Scenery\CYYJ (2007)
                            ' with main folder "CYYJ", giving files under Addon Scenery\CYYJ
                            ' (2007)\CYYJ\scenery.
                            strPath_CYYJ = strPath_FS & "\Addon Scenery\CYYJ (2007)"
                            strMainFolder = "CYYJ"
                            MsgBox("CYYJ (2007) for " & strFS & " not found.  The suggested installation folder is ""Addon Scenery\CYYJ (2007)")
                        End If
                        ' Recorded as the last accepted path, which CheckCYYJFolder falls back to
                        ' when the user declines a later choice.
                        strPath_CYYJ_old = strPath_CYYJ
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the dialog at the current path and returns the chosen folder, or "" when the dialog is
    ''' not closed with OK.
    ''' </summary>
    Private Function ChooseFolder(ByVal strPath As String) As String
        FolderBrowserDialog1.SelectedPath = strPath
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return FolderBrowserDialog1.SelectedPath
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Callers pass a text box's Text property ByRef. Visual Basic copies the value back after the
    ''' call, so a cancelled dialog leaves the box unchanged.
    ''' </summary>
    Private Sub FindFolder(ByRef strPath As String)
        Dim strNewPath As String

        strNewPath = ChooseFolder(strPath)
        If strNewPath <> "" Then
            strPath = strNewPath
        End If
    End Sub

    Private Sub CheckFSFolder(ByRef strPath_FS As String, ByVal strPath_FS_old As String, ByVal strFS As String)
        ' Skips empty paths and paths equal to the previous one. Example: choosing "D:\Games\FS9"
        ' with no FS9.exe inside clears the text box and warns, and HandleEnables then disables
        ' the FS9 CYYJ controls.
        If strPath_FS <> "" And strPath_FS <> strPath_FS_old Then
            If My.Computer.FileSystem.FileExists(strPath_FS & "\" & strFS & ".exe") = False Then
                strPath_FS = ""
                MsgBox("The selected folder does not contain " & strFS & ".  Please try again")
            End If
            strPath_FS_old = strPath_FS
        End If
    End Sub

    ''' <summary>
    ''' Validates a user-chosen CYYJ install path. It counts copies whose main folder is a direct
    ''' child of that path, and it sets the main folder, the installed flag and the last accepted
    ''' path from the outcome.
    ''' </summary>
    Private Sub CheckCYYJFolder(ByRef strPath_CYYJ As String, ByRef strPath_CYYJ_old As String, ByRef strMainFolder As String, ByRef flgInstalled_CYYJ As Boolean, ByVal strKeyFile As String, ByVal strFS As String)
        Dim szMsg As String
        Dim strChk As String
        Dim intCount As Integer

        strChk = ""
        intCount = 0
        ' An empty path leaves every output untouched.
        If strPath_CYYJ <> "" Then
            ' A folder that does not exist yet is treated as containing no copy, so it becomes a
            ' fresh install target.
            If My.Computer.FileSystem.DirectoryExists(strPath_CYYJ) Then
                For Each strActual As String In My.Computer.FileSystem.GetFiles(strPath_CYYJ, FileIO.SearchOption.SearchAllSubDirectories, strKeyFile)
                    ' A hit outside a folder named scenery is no copy.
                    If InStrRev(LCase(strActual), "\scenery\" & LCase(strKeyFile)) = 0 Then Continue For
                    ' Example with chosen path "C:\AS" and hit
                    ' "C:\AS\CYYJ\scenery\CYYJ_Flatten_LWM3.bgl": this cut leaves "C:\AS\CYYJ",
                    ' and the next cut removes "C:\AS\" to leave "CYYJ". A hit under
                    ' "C:\AS\X\CYYJ" would leave "X\CYYJ" and be excluded.
                    strActual = Mid$(strActual, 1, InStrRev(LCase(strActual), "\scenery\" & LCase(strKeyFile)) - 1)
                    strActual = Mid$(strActual, Len(strPath_CYYJ) + 2)
                    ' Only copies whose main folder is a direct child of the chosen folder become
                    ' candidates and raise intCount.
                    If InStr(strActual, "\") <= 0 Then
                        intCount = intCount + 1
                        ' From the second candidate on, the user is offered the previous one; Yes
                        ' forces a count of 1 and keeps that candidate.
                        If intCount > 1 Then
                            If intCount = 2 Then
                                szMsg = "The selected folder appears to contain more than one copy of CYYJ (2007).  Do you wish to overwrite """
                            Else
                                szMsg = "How about """
                            End If
                            If MsgBox(szMsg & strChk & """?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                intCount = 1
                                Exit For
                            End If
                        End If
                        ' Stored after the prompt, so each prompt names the candidate seen before
                        ' the current one.
                        strChk = strActual
                    End If
                Next
            End If
            ' Reached when the scan finished with several candidates and every prompt got No; the
            ' last candidate gets one final offer.
            If intCount > 1 Then
                If MsgBox("How about """ & strChk & """?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    intCount = 1
                End If
            End If
            ' Zero copies means a fresh install into a new "CYYJ" main folder. One copy means
            ' overwriting the accepted main folder. More than one means the text box reverts to
            ' the last accepted path, and the flag and main folder keep their earlier values.
            If intCount = 0 Then
                MsgBox("Please note, the selected folder does not contain CYYJ Custom AI.")
                strPath_CYYJ_old = strPath_CYYJ
                flgInstalled_CYYJ = False
                strMainFolder = "CYYJ"
            ElseIf intCount = 1 Then
                flgInstalled_CYYJ = True
                strPath_CYYJ_old = strPath_CYYJ
                strMainFolder = strChk
            Else
                strPath_CYYJ = strPath_CYYJ_old
            End If
        End If
    End Sub

    ''' <summary>
    ''' A simulator path gates its install controls. An empty install or simulator path forces its
    ''' checkbox off. The FS9 add-on boxes follow the FS9 checkbox, keeping the locks that
    ''' CompatibilityDependencies_FS9 set, and Install needs at least one simulator checked.
    ''' </summary>
    Private Sub HandleEnables()
        Dim fEnable As Boolean

        fEnable = txtPath_FS9.Text <> ""
        chkPath_CYYJ_FS9.Enabled = fEnable
        txtPath_CYYJ_FS9.Enabled = fEnable
        btnChange_CYYJ_FS9.Enabled = fEnable

        fEnable = txtPath_FSX.Text <> ""
        chkPath_CYYJ_FSX.Enabled = fEnable
        txtPath_CYYJ_FSX.Enabled = fEnable
        btnChange_CYYJ_FSX.Enabled = fEnable

        If txtPath_CYYJ_FS9.Text = "" Or txtPath_FS9.Text = "" Then chkPath_CYYJ_FS9.Checked = False
        If txtPath_CYYJ_FSX.Text = "" Or txtPath_FSX.Text = "" Then chkPath_CYYJ_FSX.Checked = False

        chkBCRoads.Enabled = chkPath_CYYJ_FS9.Checked And Not chkUTCanAk.Checked
        chkEVIShoreline.Enabled = chkPath_CYYJ_FS9.Checked And Not (chkUTCanAk.Checked Or chkVicPlus.Checked)
        chkUTCanAk.Enabled = chkPath_CYYJ_FS9.Checked
        chkVicPlus.Enabled = chkPath_CYYJ_FS9.Checked
        chkUTXCanada.Enabled = chkPath_CYYJ_FSX.Checked
        btnInstall.Enabled = chkPath_CYYJ_FS9.Checked Or chkPath_CYYJ_FSX.Checked
    End Sub

    ''' <summary>
    ''' Validation must follow the dialog, and HandleEnables must come last so the controls reflect
    ''' a path that validation may have cleared.
    ''' </summary>
    Private Sub btnFind_FS9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_FS9.Click
        FindFolder(txtPath_FS9.Text)
        CheckFSFolder(txtPath_FS9.Text, szPath_FS9, "FS9")
        HandleEnables()
    End Sub

    ''' <summary>
    ''' A typed path is checked the same way as one picked with Find.
    ''' </summary>
    Private Sub txtPath_FS9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath_FS9.LostFocus
        CheckFSFolder(txtPath_FS9.Text, szPath_FS9, "FS9")
        HandleEnables()
    End Sub

    Private Sub btnFind_FSX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind_FSX.Click
        FindFolder(txtPath_FSX.Text)
        CheckFSFolder(txtPath_FSX.Text, szPath_FSX, "FSX")
        HandleEnables()
    End Sub

    Private Sub txtPath_FSX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath_FSX.LostFocus
        CheckFSFolder(txtPath_FSX.Text, szPath_FSX, "FSX")
        HandleEnables()
    End Sub

    ''' <summary>
    ''' GetCYYJFolder runs before HandleEnables because HandleEnables unchecks the box if the CYYJ
    ''' path is still empty, for example after more than one copy was found. Add-on detection runs
    ''' only if the box survives that.
    ''' </summary>
    Private Sub chkPath_CYYJ_FS9_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPath_CYYJ_FS9.Click
        GetCYYJFolder(txtPath_CYYJ_FS9.Text, szPath_CYYJ_FS9, szMainFolder_FS9, chkPath_CYYJ_FS9.Enabled, fInstalled_CYYJ_FS9, _
         "CYYJ_Flatten_LWM3.bgl", txtPath_FS9.Text, "FS9")
        HandleEnables()
        If chkPath_CYYJ_FS9.Checked Then FindCompatibleAddons("FS9")
    End Sub

    ''' <summary>
    ''' Validation follows the dialog even when it was cancelled, so an unchanged path is checked
    ''' again.
    ''' </summary>
    Private Sub btnChange_CYYJ_FS9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange_CYYJ_FS9.Click
        FindFolder(txtPath_CYYJ_FS9.Text)
        CheckCYYJFolder(txtPath_CYYJ_FS9.Text, szPath_CYYJ_FS9, szMainFolder_FS9, fInstalled_CYYJ_FS9, "CYYJ_Flatten_LWM3.bgl", "FS9")
        HandleEnables()
    End Sub

    Private Sub txtPath_CYYJ_FS9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath_CYYJ_FS9.LostFocus
        CheckCYYJFolder(txtPath_CYYJ_FS9.Text, szPath_CYYJ_FS9, szMainFolder_FS9, fInstalled_CYYJ_FS9, "CYYJ_Flatten_LWM3.bgl", "FS9")
        HandleEnables()
    End Sub

    Private Sub chkPath_CYYJ_FSX_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPath_CYYJ_FSX.Click
        ' FSX uses its own key file to identify an existing copy; the rest of the flow matches the
        ' FS9 handler.
        GetCYYJFolder(txtPath_CYYJ_FSX.Text, szPath_CYYJ_FSX, szMainFolder_FSX, chkPath_CYYJ_FSX.Enabled, fInstalled_CYYJ_FSX, _
         "CVX_CYYJ_Flatten_x.bgl", txtPath_FSX.Text, "FSX")
        HandleEnables()
        If chkPath_CYYJ_FSX.Checked Then FindCompatibleAddons("FSX")
    End Sub

    Private Sub btnChange_CYYJ_FSX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange_CYYJ_FSX.Click
        FindFolder(txtPath_CYYJ_FSX.Text)
        CheckCYYJFolder(txtPath_CYYJ_FSX.Text, szPath_CYYJ_FSX, szMainFolder_FSX, fInstalled_CYYJ_FSX, "CVX_CYYJ_Flatten_x.bgl", "FSX")
        HandleEnables()
    End Sub

    Private Sub txtPath_CYYJ_FSX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath_CYYJ_FSX.LostFocus
        CheckCYYJFolder(txtPath_CYYJ_FSX.Text, szPath_CYYJ_FSX, szMainFolder_FSX, fInstalled_CYYJ_FSX, "CVX_CYYJ_Flatten_x.bgl", "FSX")
        HandleEnables()
    End Sub

    ''' <summary>
    ''' Detection sets the add-on checkboxes and their fInstalled flags each time a simulator's CYYJ
    ''' box is clicked checked, which replaces any manual choices. BC Roads and EVI are found by a
    ''' marker file anywhere under Addon Scenery, VicPlus by a fixed folder, and the Ultimate
    ''' Terrain products by an Uninstall registry key.
    ''' </summary>
    Private Sub FindCompatibleAddons(ByVal strFS As String)
        Dim strFound As String

        If strFS = "FS9" Then
            strFound = ""
            For Each strActual As String In My.Computer.FileSystem.GetFiles(txtPath_FS9.Text & "\Addon Scenery", FileIO.SearchOption.SearchAllSubDirectories, "BCARTERIAL1.BGL")
                ' The paths are joined only so the result can be tested for non-empty; any number
                ' of matches counts as found.
                strFound = strFound & strActual
            Next
            chkBCRoads.Checked = strFound <> ""
            fInstalled_BCRoads = chkBCRoads.Checked

            strFound = ""
            For Each strActual As String In My.Computer.FileSystem.GetFiles(txtPath_FS9.Text & "\Addon Scenery", FileIO.SearchOption.SearchAllSubDirectories, "EVI04_VTP.bgl")
                strFound = strFound & strActual
            Next
            chkEVIShoreline.Checked = strFound <> ""
            fInstalled_EVI = chkEVIShoreline.Checked

            chkVicPlus.Checked = My.Computer.FileSystem.DirectoryExists(txtPath_FS9.Text & "\Addon Scenery\VicPlus")

            ' An empty value name makes GetRegItem report only whether the key exists.
            chkUTCanAk.Checked = GetRegItem("Microsoft\\Windows\\CurrentVersion\\Uninstall\Ultimate Terrain - Canada & Alaska", "", False) <> ""
            fInstalled_UTCanAK = chkUTCanAk.Checked

            ' The lock rules must be applied after detection, since they depend on the UT and
            ' VicPlus boxes just set.
            CompatibilityDependencies_FS9()
        Else
            chkUTXCanada.Checked = GetRegItem("Microsoft\\Windows\\CurrentVersion\\Uninstall\Ultimate Terrain X - Canada", "", False) <> ""
            fInstalled_UTXCanada = chkUTXCanada.Checked
        End If
    End Sub

    ''' <summary>
    ''' While UT Canada/Alaska is checked, BC Roads is reset to its detected state and disabled.
    ''' While UT or VicPlus is checked, the same happens to EVI. The installer ignores disabled
    ''' boxes, so a locked add-on's files are neither listed nor copied even if the box shows
    ''' checked.
    ''' </summary>
    Private Sub CompatibilityDependencies_FS9()
        If chkUTCanAk.Checked Then
            chkBCRoads.Checked = fInstalled_BCRoads
            chkBCRoads.Enabled = False
        Else
            chkBCRoads.Enabled = True
        End If
        If chkUTCanAk.Checked Or chkVicPlus.Checked Then
            chkEVIShoreline.Checked = fInstalled_EVI
            chkEVIShoreline.Enabled = False
        Else
            chkEVIShoreline.Enabled = True
        End If
    End Sub

    Private Sub chkEVIShoreline_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEVIShoreline.Click
        ' Checked already holds the new state when Click fires. The warning therefore appears only
        ' when the box is being checked for an add-on that was not detected, and answering No
        ' reverts it.
        If chkEVIShoreline.Checked And fInstalled_EVI = False Then
            If MsgBox("This checkbox causes files to be installed that require East Vancouver Island Shoreline also to be installed.  If EVI Shoreline is not currently installed on your system, Flight Simulator may CTD during startup." & vbCr & vbCr & _
             "Please confirm that you wish these files to be installed.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                chkEVIShoreline.Checked = False
            End If
        End If
    End Sub

    Private Sub chkUTCanAk_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUTCanAk.Click
        If chkUTCanAk.Checked And fInstalled_UTCanAK = False Then
            If MsgBox("This checkbox causes files to be installed that require Ultimate Terrain - Canada/Alaska also to be installed.  If UT - Canada/Alaska is not currently installed on your system, Flight Simulator may CTD during startup." & vbCr & vbCr & _
             "Please confirm that you wish these files to be installed.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                chkUTCanAk.Checked = False
            End If
        End If
        ' Runs after any revert, so the locks follow the box's final state.
        CompatibilityDependencies_FS9()
    End Sub

    Private Sub chkVicPlus_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVicPlus.Click
        CompatibilityDependencies_FS9()
    End Sub

    Private Sub chkUTXCanada_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUTXCanada.Click
        If chkUTXCanada.Checked And fInstalled_UTXCanada = False Then
            If MsgBox("This checkbox causes files to be installed that require Ultimate Terrain X - Canada also to be installed.  If UTX - Canada is not currently installed on your system, Flight Simulator may CTD during startup." & vbCr & vbCr & _
             "Please confirm that you wish these files to be installed.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                chkUTXCanada.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tests write access by creating and then deleting a scratch folder under the given path. A
    ''' failure produces a message only; the caller carries on with the install either way.
    ''' </summary>
    Private Sub CheckPrivileges(ByVal strPath_TopFolder As String)
        If My.Computer.FileSystem.DirectoryExists(strPath_TopFolder & "\CYYJ Install Test") = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(strPath_TopFolder & "\CYYJ Install Test")
            Catch ex As Exception
                MsgBox("You do not have sufficient privileges to run this installer.  Please log on as administrator and try again" & vbNewLine & _
                 "The text of the system error message follows:" & vbNewLine & ex.Message)
            End Try
        End If
        Try
            My.Computer.FileSystem.DeleteDirectory(strPath_TopFolder & "\CYYJ Install Test", DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
            MsgBox("You do not have sufficient privileges to run this installer.  Please log on as administrator and try again" & vbNewLine & _
             "The text of the system error message follows:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears a target main folder but keeps its Traffic_CYYJ files. Existing ones are staged in
    ''' the current directory, the whole main folder is deleted, and then an empty scenery folder is
    ''' recreated and the staged files are copied back. Staging has to happen before the delete, or
    ''' those files would be lost.
    ''' </summary>
    Private Sub InitializeFolder(ByVal strPath_CYYJ As String, ByVal strMainFolder As String)
        ' Removes leftovers from an earlier run, so the restore step copies back only files staged
        ' from this target.
        For Each strFile As String In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.CurrentDirectory, FileIO.SearchOption.SearchTopLevelOnly, "Traffic_CYYJ *.bgl")
            My.Computer.FileSystem.DeleteFile(strFile)
        Next
        If My.Computer.FileSystem.DirectoryExists(strPath_CYYJ & "\" & strMainFolder & "\scenery") Then
            For Each strFile As String In My.Computer.FileSystem.GetFiles(strPath_CYYJ & "\" & strMainFolder & "\scenery", FileIO.SearchOption.SearchTopLevelOnly, "Traffic_CYYJ *.bgl")
                ' Mid$ keeps the part after the scenery path. For "C:\AS\CYYJ\scenery\Traffic_CYYJ
                ' a.bgl" that is "\Traffic_CYYJ a.bgl", which is appended to the current
                ' directory.
                My.Computer.FileSystem.CopyFile(strFile, My.Computer.FileSystem.CurrentDirectory & Mid$(strFile, Len(strPath_CYYJ & "\" & strMainFolder & "\scenery") + 1), True)
            Next
            ' Everything else under the main folder is removed, so the copies that follow start
            ' from an empty tree.
            My.Computer.FileSystem.DeleteDirectory(strPath_CYYJ & "\" & strMainFolder, DeleteDirectoryOption.DeleteAllContents)
        End If
        My.Computer.FileSystem.CreateDirectory(strPath_CYYJ & "\" & strMainFolder & "\scenery")
        For Each strFile As String In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.CurrentDirectory, FileIO.SearchOption.SearchTopLevelOnly, "Traffic_CYYJ *.bgl")
            My.Computer.FileSystem.CopyFile(strFile, strPath_CYYJ & "\" & strMainFolder & "\scenery\" & Mid$(strFile, Len(My.Computer.FileSystem.CurrentDirectory) + 1), True)
        Next
    End Sub

    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        Dim szMsg As String

        CheckPrivileges(txtPath_CYYJ_FS9.Text)

        If chkPath_CYYJ_FS9.Checked Then
            szMsg = ""
            ' An add-on counts only when it is both checked and enabled, so boxes locked by
            ' CompatibilityDependencies_FS9 are left out of the message and of the copies.
            If chkBCRoads.Checked And chkBCRoads.Enabled Then
                szMsg = "BC Roads"
            End If
            If chkEVIShoreline.Checked And chkEVIShoreline.Enabled Then
                If szMsg <> "" Then szMsg = szMsg & vbCr
                szMsg = szMsg & "East Vancouver Island Shoreline"
            End If
            If chkUTCanAk.Checked And chkUTCanAk.Enabled Then
                If szMsg <> "" Then szMsg = szMsg & vbCr
                szMsg = szMsg & "Ultimate Terrain - Canada/Alaska"
            End If
            If chkVicPlus.Checked And chkVicPlus.Enabled Then
                If szMsg <> "" Then szMsg = szMsg & vbCr
                szMsg = szMsg & "Victoria Plus"
            End If
            If szMsg <> "" Then szMsg = " compatible with:" & vbCr & vbCr & szMsg
            szMsg = "Please confirm that CYYJ (2007) for FS9 is to be installed to the folder """ & txtPath_CYYJ_FS9.Text & """" & szMsg
            If fInstalled_CYYJ_FS9 Then
                szMsg = szMsg & vbCr & vbCr & "and that the earlier version of CYYJ (2007) is to be overwritten."
            End If
            If MsgBox(szMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' InitializeFolder must run before the copies, because it deletes the whole main
                ' folder.
                InitializeFolder(txtPath_CYYJ_FS9.Text, szMainFolder_FS9)
                My.Computer.FileSystem.CopyDirectory("FS9 Unique\scenery", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\scenery", True)
                My.Computer.FileSystem.CopyDirectory("FS9 Unique\texture", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\texture", True)
                ' Common content is copied after the FS9-specific content with overwrite on, so a
                ' common file replaces an FS9 file of the same name.
                My.Computer.FileSystem.CopyDirectory("Common\scenery", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\scenery", True)
                My.Computer.FileSystem.CopyDirectory("Common\texture", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\texture", True)
                ' The landclass folder goes beside the main folder, directly under the install
                ' path, not inside it.
                My.Computer.FileSystem.CopyDirectory("FS9 Unique\CYYJ Landclass", txtPath_CYYJ_FS9.Text & "\CYYJ Landclass", True)
                ' Every compatibility set is kept under Compatibility Files. Only the selected
                ' sets below are also merged into scenery, where they overwrite files of the same
                ' name.
                My.Computer.FileSystem.CopyDirectory("FS9 Unique\Compatibility Files", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\Compatibility Files", True)
                If chkBCRoads.Checked And chkBCRoads.Enabled Then
                    My.Computer.FileSystem.CopyDirectory("FS9 Unique\Compatibility Files\compatibility files for BCRoads", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\scenery", True)
                End If
                If chkEVIShoreline.Checked And chkEVIShoreline.Enabled Then
                    My.Computer.FileSystem.CopyDirectory("FS9 Unique\Compatibility Files\compatibility files for EVI Shoreline", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\scenery", True)
                End If
                If chkUTCanAk.Checked And chkUTCanAk.Enabled Then
                    My.Computer.FileSystem.CopyDirectory("FS9 Unique\Compatibility Files\compatibility files for UTCanAk", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\scenery", True)
                End If
                If chkVicPlus.Checked And chkVicPlus.Enabled Then
                    My.Computer.FileSystem.CopyDirectory("FS9 Unique\Compatibility Files\compatibility files for VicPlus", txtPath_CYYJ_FS9.Text & "\" & szMainFolder_FS9 & "\scenery", True)
                End If
                ' Effects go into the simulator's own folder, not the CYYJ install path.
                My.Computer.FileSystem.CopyDirectory("Effects", txtPath_FS9.Text & "\Effects", True)
                My.Computer.FileSystem.CopyFile("CYYJ (2007) User Manual.pdf", txtPath_CYYJ_FS9.Text & "\CYYJ (2007) User Manual.pdf", True)
                MsgBox("CYYJ (2007) has been installed and configured for FS9")
            End If
        End If

        If chkPath_CYYJ_FSX.Checked Then
            szMsg = ""
            ' The UTX add-on likewise counts only when checked and enabled.
            If chkUTXCanada.Checked And chkUTXCanada.Enabled Then
                szMsg = " and compatible with Ultimate Terrain X - Canada"
            End If
            szMsg = "Please confirm that CYYJ (2007) for FSX is to be installed to the folder """ & txtPath_CYYJ_FSX.Text & """" & szMsg
            If fInstalled_CYYJ_FSX Then
                szMsg = szMsg & vbCr & vbCr & "and that the earlier version of CYYJ (2007) is to be overwritten."
            End If
            If MsgBox(szMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The FSX install follows the same order as FS9, but with no landclass folder and
                ' only the UTX compatibility set.
                InitializeFolder(txtPath_CYYJ_FSX.Text, szMainFolder_FSX)
                My.Computer.FileSystem.CopyDirectory("FSX Unique\scenery", txtPath_CYYJ_FSX.Text & "\" & szMainFolder_FSX & "\scenery", True)
                My.Computer.FileSystem.CopyDirectory("FSX Unique\texture", txtPath_CYYJ_FSX.Text & "\" & szMainFolder_FSX & "\texture", True)
                My.Computer.FileSystem.CopyDirectory("Common\scenery", txtPath_CYYJ_FSX.Text & "\" & szMainFolder_FSX & "\scenery", True)
                My.Computer.FileSystem.CopyDirectory("Common\texture", txtPath_CYYJ_FSX.Text & "\" & szMainFolder_FSX & "\texture", True)
                My.Computer.FileSystem.CopyDirectory("FSX Unique\Compatibility Files", txtPath_CYYJ_FSX.Text & "\" & szMainFolder_FSX & "\Compatibility Files", True)
                If chkUTXCanada.Checked And chkUTXCanada.Enabled Then
                    My.Computer.FileSystem.CopyDirectory("FSX Unique\Compatibility Files\compatibility files for UTXCanada", txtPath_CYYJ_FSX.Text & "\" & szMainFolder_FSX & "\scenery", True)
                End If
                My.Computer.FileSystem.CopyDirectory("Effects", txtPath_FSX.Text & "\Effects", True)
                My.Computer.FileSystem.CopyFile("CYYJ (2007) User Manual.pdf", txtPath_CYYJ_FSX.Text & "\CYYJ (2007) User Manual.pdf", True)
                MsgBox("CYYJ (2007) has been installed and configured for FSX")
            End If
        End If
        ' Finish becomes available after any Install click, even if both confirmations were
        ' answered No.
        btnFinish.Enabled = True
    End Sub

    ''' <summary>
    ''' Finish and Cancel share this handler, so cancelling also deletes the payload. The presence
    ''' of "FS9 Unique" decides whether any cleanup runs, and End then closes the application in
    ''' both cases.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click, btnCancel.Click
        If My.Computer.FileSystem.DirectoryExists("FS9 Unique") Then
            My.Computer.FileSystem.DeleteDirectory("FS9 Unique", DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.DeleteDirectory("FSX Unique", DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.DeleteDirectory("Common", DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.DeleteDirectory("Effects", DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.DeleteFile("CYYJ (2007) User Manual.pdf")
            If My.Computer.FileSystem.DirectoryExists("Drive-Through Parking Tutorial") Then My.Computer.FileSystem.DeleteDirectory("Drive-Through Parking Tutorial", DeleteDirectoryOption.DeleteAllContents)
            If My.Computer.FileSystem.FileExists("Readme (Quick Start).txt") Then My.Computer.FileSystem.DeleteFile("Readme (Quick Start).txt")
            If My.Computer.FileSystem.FileExists("AF2_Viva.bgl") Then My.Computer.FileSystem.DeleteFile("AF2_Viva.bgl")

            ' Also removes any Traffic_CYYJ files that InitializeFolder left staged in the current
            ' directory.
            For Each strFile As String In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.CurrentDirectory, FileIO.SearchOption.SearchTopLevelOnly, "Traffic_CYYJ *.bgl")
                My.Computer.FileSystem.DeleteFile(strFile)
            Next
        End If
        End
    End Sub
End Class
