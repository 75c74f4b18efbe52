''' <summary>
''' Drives frmConfig through its scenarios against a prepared package and simulator folders. Each
''' test sets up registry entries and files, starts the form, triggers its buttons, checkboxes and
''' text boxes, then checks control states, message texts and copied files. Dialog answers are
''' queued before the action that shows the dialogs, and Said returns the message texts shown so
''' far. Scenarios whose handlers call End run in a child through RunChild, so only the exit code
''' and the files left behind can be checked.
''' </summary>
Public Class InstallerTests
    Inherits Fixture

    ''' <summary>
    ''' Child entry point; Load calls End when CheckFiles fails, so nothing after Started is reached
    ''' in that case.
    ''' </summary>
    Public Shared Sub StartScenario(ByVal args() As String)
        Started()
    End Sub

    <Fact>
    Public Sub StartWithAMissingPackageItemGivesItsCodeAndEnds()
        ' CheckFiles stops at the first failing test, so with items 1 to 9 present the reported
        ' code is 10.
        Directory.Delete("FSX Unique/texture", True)
        ' End finishes the child normally, giving exit code 0.
        Assert.Equal(0, RunChild(AddressOf StartScenario))
        Assert.Contains("(Error code: 10)", Said())
    End Sub

    <Fact>
    Public Sub StartReadsTheSimulatorPathsFromHKCUAndWow6432Node()
        ' The FS9 path is stored with a trailing backslash under HKCU; GetRegItem strips it, so
        ' the text equals FS9 and FS9.exe is found.
        Register(FS9Key, "EXE Path", FS9 & "\", Registry.CurrentUser)
        ' This key only exists under Wow6432Node, so GetRegItem finds it on its second pass.
        Register(FSXKey.Replace("Software\", "Software\Wow6432Node\"), "SetupPath", FSX)
        Using form As frmConfig = Started()
            Assert.Equal(FS9, form.txtPath_FS9.Text)
            Assert.Equal(FSX, form.txtPath_FSX.Text)
            Assert.True(form.chkPath_CYYJ_FS9.Enabled And form.btnChange_CYYJ_FSX.Enabled)
            ' Load disables Install and Finish after HandleEnables runs, and BC Roads stays off
            ' while the FS9 box is unticked.
            Assert.False(form.btnInstall.Enabled Or form.btnFinish.Enabled Or form.chkBCRoads.Enabled)
            ' A complete package and valid paths show no message at all.
            Assert.Equal("", Said())
        End Using
    End Sub

    <Fact>
    Public Sub StartPrefersHKLMAndClearsAPathWithoutItsExe()
        ' HKLM is looked up before HKCU, so Root wins; Root has no FS9.exe, so Load clears the
        ' path and the FS9 box is disabled.
        Register(FS9Key, "EXE Path", Root)
        Register(FS9Key, "EXE Path", FS9, Registry.CurrentUser)
        Using form As frmConfig = Started()
            Assert.Equal("", form.txtPath_FS9.Text)
            Assert.False(form.chkPath_CYYJ_FS9.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FindOrATypedPathRefusesAFolderWithoutTheExe()
        Using form As frmConfig = Started()
            ' The browser returns Root, and OK dismisses the "does not contain FS9" message that
            ' CheckFSFolder shows.
            Answer(Root, DialogResult.OK)
            form.btnFind_FS9.PerformClick()
            Assert.Equal("", form.txtPath_FS9.Text)
            Assert.Contains("The selected folder does not contain FS9", Said())

            Answer(FS9)
            form.btnFind_FS9.PerformClick()
            Assert.Equal(FS9, form.txtPath_FS9.Text)
            Assert.True(form.chkPath_CYYJ_FS9.Enabled)
            ' Ticking fills the install path, so HandleEnables enables Install.
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            Assert.True(form.btnInstall.Enabled)
            form.txtPath_FS9.Text = Root
            ' CheckFSFolder clears Root, and HandleEnables then unticks the FS9 box and disables
            ' Install.
            Raise(form.txtPath_FS9, "OnLostFocus")
            Assert.False(form.chkPath_CYYJ_FS9.Checked Or form.btnInstall.Enabled)

            form.txtPath_FSX.Text = Root
            Answer(DialogResult.OK)
            Raise(form.txtPath_FSX, "OnLostFocus")
            Assert.Equal("", form.txtPath_FSX.Text)
            Assert.Contains("The selected folder does not contain FSX", Said())
        End Using
    End Sub

    <Fact>
    Public Sub TickingFS9FindsTheEarlierInstallAndInstallKeepsItsTraffic()
        Register(FS9Key, "EXE Path", FS9)
        ' The main folder here is "Main", so GetCYYJFolder splits the hit into path strOld and
        ' main folder "Main".
        Dim strOld As String = FS9 & "/Addon Scenery/Old"
        Put(strOld & "\Main\scenery\CYYJ_Flatten_LWM3.bgl")
        Put(strOld & "\Main\scenery\Traffic_CYYJ A.bgl")
        Put(strOld & "\Main\scenery\stale.bgl")
        ' InitializeFolder deletes stale traffic files in the package folder before stashing, so
        ' this one is not restored.
        Put(Package & "\Traffic_CYYJ Stale.bgl")
        Using form As frmConfig = Started()
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            Assert.Equal(strOld, Local(form.txtPath_CYYJ_FS9.Text))
            Assert.True(form.btnInstall.Enabled)

            ' Yes confirms the FS9 install and OK dismisses the completion message.
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            Assert.Contains("and that the earlier version of CYYJ (2007) is to be overwritten.", Said())
            ' Traffic A survives the wipe of Main by being stashed and copied back; stale.bgl goes
            ' with the wipe.
            Assert.True(File.Exists(strOld & "/Main/scenery/Traffic_CYYJ A.bgl"))
            Assert.False(File.Exists(strOld & "/Main/scenery/stale.bgl") Or File.Exists(strOld & "/Main/scenery/Traffic_CYYJ Stale.bgl"))
            ' No add-on is detected, so no compatibility set is laid over scenery, and Common's
            ' copy, made after FS9 Unique's, holds the shared file.
            Assert.Equal("Common\scenery", Read(strOld & "\Main\scenery\shared.bgl"))
            Assert.Equal("Common\texture", Read(strOld & "\Main\texture\shared.bgl"))
            Assert.True(File.Exists(strOld & "/Main/Compatibility Files/compatibility files for VicPlus/shared.bgl"))
            ' Landclass and the manual go beside the main folder, not inside it.
            Assert.True(File.Exists(strOld & "/CYYJ Landclass/shared.bgl") And File.Exists(strOld & "/CYYJ (2007) User Manual.pdf"))
            Assert.Equal("Effects", Read(FS9 & "\Effects\shared.bgl"))
            Assert.True(form.btnFinish.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TwoEarlierInstallsLeaveTheBoxUnticked()
        Register(FS9Key, "EXE Path", FS9)
        ' Two key files under scenery folders make GetCYYJFolder stop at its second hit, leave the
        ' path empty and show the "more than one" message.
        Put(FS9 & "\Addon Scenery\A\CYYJ\scenery\CYYJ_Flatten_LWM3.bgl")
        Put(FS9 & "\Addon Scenery\B\CYYJ\scenery\CYYJ_Flatten_LWM3.bgl")
        Using form As frmConfig = Started()
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            Assert.Contains("More than one instance of CYYJ (2007) for FS9 found", Said())
            Assert.False(form.chkPath_CYYJ_FS9.Checked Or form.btnInstall.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TickingFSXWithoutAnEarlierInstallSuggestsAFolderAndInstallAddsUTX()
        Register(FSXKey, "SetupPath", FSX)
        ' An uninstall key with no value is enough: GetRegItem's existence test returns "FOUND",
        ' so the UTX box is ticked without a prompt.
        Register(Uninstall & "Ultimate Terrain X - Canada")
        Dim strEmpty As String = Root & "/Empty"
        Directory.CreateDirectory(strEmpty)
        Using form As frmConfig = Started()
            Raise(form.chkPath_CYYJ_FSX, "OnClick")
            Assert.Contains("CYYJ (2007) for FSX not found.  The suggested installation folder", Said())
            Assert.Equal(FSX & "/Addon Scenery/CYYJ (2007)", Local(form.txtPath_CYYJ_FSX.Text))
            Assert.True(form.chkUTXCanada.Checked And form.chkUTXCanada.Enabled)

            ' An empty folder chosen instead gets a fresh main folder "CYYJ".
            Answer(strEmpty, DialogResult.OK)
            ' CheckCYYJFolder finds no copy in the empty folder, so the main folder becomes "CYYJ"
            ' and the install flag is cleared.
            form.btnChange_CYYJ_FSX.PerformClick()
            Assert.Contains("the selected folder does not contain CYYJ", Said())
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            Assert.Contains("for FSX is to be installed to the folder """ & strEmpty & """ and compatible with Ultimate Terrain X - Canada", Said())
            ' With the flag cleared, the confirmation has no overwrite line.
            Assert.DoesNotContain("overwritten", Said())
            ' The UTXCanada set is laid over scenery after Common, so its shared file wins.
            Assert.Equal("FSX Unique\Compatibility Files\compatibility files for UTXCanada", Read(strEmpty & "\CYYJ\scenery\shared.bgl"))
            Assert.True(File.Exists(strEmpty & "/CYYJ/scenery/scenery.bgl") And File.Exists(strEmpty & "/CYYJ (2007) User Manual.pdf"))
            Assert.Equal("Effects", Read(FSX & "\Effects\shared.bgl"))
        End Using
    End Sub

    <Fact>
    Public Sub ChangeInstallFolderOffersTheCopiesInItInTurn()
        Register(FS9Key, "EXE Path", FS9)
        Dim strOne As String = Root & "/One"
        Dim strMany As String = Root & "/Many"
        ' "Mine" is a direct child of One, giving exactly one candidate, accepted without a
        ' prompt.
        Put(strOne & "\Mine\scenery\CYYJ_Flatten_LWM3.bgl")
        For Each strMain As String In New String() {"A", "B", "C"}
            Put(strMany & "\" & strMain & "\scenery\CYYJ_Flatten_LWM3.bgl")
        Next
        Using form As frmConfig = Started()
            Answer(strOne)
            form.btnChange_CYYJ_FS9.PerformClick()
            Assert.Equal(strOne, form.txtPath_CYYJ_FS9.Text)

            ' Three candidates: the second prompts "more than one copy" offering the first, the
            ' third prompts "How about" the second, and after the loop "How about" the third; all
            ' No, so the text reverts to strOne, giving two "How about" lines.
            Answer(strMany, DialogResult.No, DialogResult.No, DialogResult.No)
            form.btnChange_CYYJ_FS9.PerformClick()
            Assert.Equal(strOne, form.txtPath_CYYJ_FS9.Text)
            Assert.Equal(2, Said().Split(CChar(vbLf)).Count(Function(strLine) strLine.StartsWith("How about")))
            Assert.Contains("The selected folder appears to contain more than one copy", Said())

            ' No to the first offer, Yes when the third candidate offers the second, so the second
            ' is kept with a count of 1.
            Answer(strMany, DialogResult.No, DialogResult.Yes)
            form.btnChange_CYYJ_FS9.PerformClick()
            Assert.Equal(strMany, form.txtPath_CYYJ_FS9.Text)
            ' The last message quotes the accepted main folder name between its first pair of
            ' quotes.
            Dim strChosen As String = Said().Split(CChar(vbLf)).Last().Split(""""c)(1)

            ' The install path is not empty, so GetCYYJFolder skips its search and keeps the
            ' chosen folder.
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            Assert.Contains("overwritten", Said())
            For Each strMain As String In New String() {"A", "B", "C"}
                ' InitializeFolder wipes only the chosen main folder, so the other two keep their
                ' key files.
                Assert.Equal(strMain <> strChosen, File.Exists(strMany & "/" & strMain & "/scenery/CYYJ_Flatten_LWM3.bgl"))
            Next
            Assert.True(File.Exists(strMany & "/" & strChosen & "/scenery/shared.bgl"))
        End Using
    End Sub

    <Fact>
    Public Sub ChangeToAFolderAboveTheOnlyCopyKeepsWhatElseItHolds()
        Register(FS9Key, "EXE Path", FS9)
        Dim strAddons As String = FS9 & "/Addon Scenery"
        ' The only copy is two levels below strAddons, so it is no direct-child candidate and the
        ' count stays 0.
        Put(strAddons & "\CYYJ (2007)\CYYJ\scenery\CYYJ_Flatten_LWM3.bgl")
        Put(strAddons & "\scenery\other.bgl")
        Using form As frmConfig = Started()
            Answer(strAddons, DialogResult.OK)
            form.btnChange_CYYJ_FS9.PerformClick()
            Assert.Contains("the selected folder does not contain CYYJ", Said())
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            ' A fresh install goes into strAddons\CYYJ, and only that main folder is reset, so the
            ' unrelated scenery folder is kept.
            Assert.True(File.Exists(strAddons & "/scenery/other.bgl") And File.Exists(strAddons & "/CYYJ/scenery/scenery.bgl"))
        End Using
    End Sub

    <Fact>
    Public Sub ATypedInstallFolderLeftWithTabKeepsTheTick()
        Register(FS9Key, "EXE Path", FS9)
        Register(FSXKey, "SetupPath", FSX)
        Directory.CreateDirectory(Root & "/Fresh")
        Using form As frmConfig = Started()
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            form.txtPath_CYYJ_FS9.Focus()
            form.txtPath_CYYJ_FS9.Text = Root & "/Fresh"
            ' Tab: FSX's install box takes the focus, then FS9's box checks its folder.
            Answer(DialogResult.OK)
            ' Moving focus raises LostFocus on FS9's install box; its path is not empty, so
            ' HandleEnables keeps the tick.
            form.txtPath_CYYJ_FSX.Focus()
            Assert.Contains("the selected folder does not contain CYYJ", Said())
            Assert.True(form.chkPath_CYYJ_FS9.Checked And form.btnInstall.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TickingFS9FindsTheAddOnsAndInstallsTheUnlockedOnes()
        Register(FS9Key, "EXE Path", FS9)
        Register(Uninstall & "Ultimate Terrain - Canada & Alaska")
        ' BC Roads is found by its key file and Victoria+ by its folder.
        Put(FS9 & "\Addon Scenery\BC\scenery\BCARTERIAL1.BGL")
        Directory.CreateDirectory(FS9 & "/Addon Scenery/VicPlus")
        Using form As frmConfig = Started()
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            ' Detected UT locks BC Roads at its detected state and EVI at unticked, both disabled.
            Assert.True(form.chkUTCanAk.Checked And form.chkBCRoads.Checked And form.chkVicPlus.Checked)
            Assert.False(form.chkEVIShoreline.Checked Or form.chkBCRoads.Enabled Or form.chkEVIShoreline.Enabled)
            ' HandleEnables applies the same locks, so they survive this event.
            Raise(form.txtPath_FS9, "OnLostFocus")
            Assert.False(form.chkBCRoads.Enabled Or form.chkEVIShoreline.Enabled)

            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            ' BC Roads is checked but disabled, so it is neither listed nor copied.
            Assert.Contains(" compatible with:" & vbCr & vbCr & "Ultimate Terrain - Canada/Alaska" & vbCr & "Victoria Plus", Said())
            Assert.DoesNotContain("BC Roads", Said())
            Dim strScenery As String = FS9 & "/Addon Scenery/CYYJ (2007)/CYYJ/scenery/"
            Assert.True(File.Exists(strScenery & "compatibility files for UTCanAk.bgl") And File.Exists(strScenery & "compatibility files for VicPlus.bgl"))
            Assert.False(File.Exists(strScenery & "compatibility files for BCRoads.bgl"))
            ' VicPlus is laid over scenery after UTCanAk, so its shared file wins.
            Assert.Equal("FS9 Unique\Compatibility Files\compatibility files for VicPlus", Read(strScenery & "shared.bgl"))
        End Using
    End Sub

    <Fact>
    Public Sub TickingAnAddOnThatWasNotFoundAsksFirst()
        Register(FS9Key, "EXE Path", FS9)
        Register(FSXKey, "SetupPath", FSX)
        Using form As frmConfig = Started()
            Raise(form.chkPath_CYYJ_FS9, "OnClick")
            Raise(form.chkPath_CYYJ_FSX, "OnClick")
            ' EVI was not detected, so ticking it prompts, and No unticks it.
            Answer(DialogResult.No)
            Raise(form.chkEVIShoreline, "OnClick")
            Assert.False(form.chkEVIShoreline.Checked)
            Assert.Contains("require East Vancouver Island Shoreline", Said())

            Raise(form.chkBCRoads, "OnClick")
            Answer(DialogResult.Yes)
            ' Yes keeps UT ticked; CompatibilityDependencies_FS9 resets BC Roads to its undetected
            ' state and locks it.
            Raise(form.chkUTCanAk, "OnClick")
            Assert.True(form.chkUTCanAk.Checked)
            Assert.False(form.chkBCRoads.Checked Or form.chkBCRoads.Enabled Or form.chkEVIShoreline.Enabled)
            ' Unticking UT unlocks both boxes, while Victoria+ then locks only EVI.
            Raise(form.chkUTCanAk, "OnClick")
            Assert.True(form.chkBCRoads.Enabled And form.chkEVIShoreline.Enabled)
            Raise(form.chkVicPlus, "OnClick")
            Assert.True(form.chkBCRoads.Enabled)
            Assert.False(form.chkEVIShoreline.Enabled)

            Answer(DialogResult.No)
            Raise(form.chkUTXCanada, "OnClick")
            Assert.False(form.chkUTXCanada.Checked)
            ' Three prompts were shown, for EVI, UT and UTX.
            Assert.Equal(3, Said().Split(CChar(vbLf)).Count(Function(strLine) strLine.EndsWith("Please confirm that you wish these files to be installed.")))
        End Using
    End Sub

    <Fact>
    Public Sub CancelRemovesThePackageAndTheStashedTrafficAndEnds()
        ' A traffic file in the package folder stands for one stashed by an install; Cancel
        ' deletes it along with the package.
        Put(Package & "\Traffic_CYYJ A.bgl")
        Assert.Equal(0, RunChild(AddressOf CancelScenario))
        ' "AI Files" and the manual's text are no items of the installer's.
        Assert.Equal(New String() {Package & "/AI Files", Package & "/CYYJ (2007) User Manual.txt"},
            Directory.GetFileSystemEntries(Package).OrderBy(Function(strEntry) strEntry, StringComparer.Ordinal).ToArray())
    End Sub

End Class
