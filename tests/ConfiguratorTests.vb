''' <summary>
''' Tests drive frmConfig as a user would: each box is ticked through its protected OnClick, buttons
''' through PerformClick, and every modal dialog is answered from a queue filled by Answer before
''' the step that opens it. Each test starts from the fixture's fresh package folder, FS9 and FSX
''' simulator folders and empty registry, so a simulator counts as found only when the test
''' registers it. Install checks read shared.bgl, whose text names the package folder it came from,
''' to show which copy won. Scenarios that end the program with End run in a child process through
''' RunChild.
''' </summary>
Public Class ConfiguratorTests
    Inherits Fixture

    ''' <summary>
    ''' Built with "/" because its callers pass it straight to Directory.Exists; for "FS9" it gives
    ''' Root/FS9/Addon Scenery/CYYJ (2007), inside the fixture's FS9 simulator folder.
    ''' </summary>
    Private Function InstallFolder(ByVal strFS As String) As String
        Return Root & "/" & strFS & "/Addon Scenery/CYYJ (2007)"
    End Function

    <Fact>
    Public Sub StartEnablesOnlyTheSimulatorBoxesAndCancel()
        Using form As frmConfig = Started()
            Dim enabled As New List(Of String)
            ' Labels are skipped, and the names are sorted before comparing, so the order of
            ' controls in the panel doesn't matter.
            For Each control As Control In form.pnlConfig.Controls
                If control.Enabled AndAlso Not TypeOf control Is Label Then enabled.Add(control.Name)
            Next
            enabled.Sort()
            Assert.Equal(New String() {"btnCancel", "chkFS9Install", "chkFSXInstall"}, enabled.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TickingFS9ReadsItsRegisteredPathAndAsksAboutUT()
        ' The registered path ends in "\", yet the text box is expected to show it without the
        ' trailing separator.
        Register(FS9Key, "EXE Path", FS9 & "\")
        ' Only the uninstall key's presence is set up here; no value in it is checked.
        Register(Uninstall & "Ultimate Terrain - Canada & Alaska")
        Using form As frmConfig = Started()
            ' The answer is queued before the click because the dialog is modal: Raise blocks
            ' until the timer in Support closes it with Yes.
            Answer(DialogResult.Yes)
            Raise(form.chkFS9Install, "OnClick")
            Assert.Equal(FS9, form.txtFS9Path.Text)
            Assert.Equal(FS9 & "\Addon Scenery\CYYJ (2007)", form.txtFS9InstallFolder.Text)
            Assert.True(form.chkUTforFS9Installed.Checked)
            Assert.True(form.btnInstall.Enabled And form.chkInstallFS9Landclass.Enabled And form.btnChangeFS9Folder.Enabled)
            Assert.False(form.btnFindFS9.Enabled)

            ' The first click unticks the box; the second ticks it again and asks once more, and
            ' No then leaves UT unticked.
            Raise(form.chkFS9Install, "OnClick")
            Answer(DialogResult.No)
            Raise(form.chkFS9Install, "OnClick")
            Assert.False(form.chkUTforFS9Installed.Checked)
            ' Said joins the text of every dialog answered so far, so Contains finds the message
            ' among them.
            Assert.Contains("Ultimate Terrain Canada/Alaska found", Said())
        End Using
    End Sub

    <Fact>
    Public Sub UntickingOneSimulatorKeepsInstallForTheOther()
        Register(FS9Key, "EXE Path", FS9)
        Register(FSXKey, "SetupPath", FSX)
        Using form As frmConfig = Started()
            Raise(form.chkFSXInstall, "OnClick")
            Raise(form.chkFS9Install, "OnClick")
            ' FS9 is ticked and then unticked, so install must stay enabled for FSX alone while
            ' FS9's own controls go dark.
            Raise(form.chkFS9Install, "OnClick")
            Assert.True(form.btnInstall.Enabled And form.chkInstallTraffic.Enabled)
            Assert.False(form.txtFS9InstallFolder.Enabled Or form.chkInstallFS9Landclass.Enabled)
            Raise(form.chkFSXInstall, "OnClick")
            Assert.False(form.btnInstall.Enabled Or form.chkInstallTraffic.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TickingFSXReadsItsSetupPathAndAsksAboutThePortedUT()
        Register(FSXKey, "SetupPath", FSX & "\")
        Register(Uninstall & "Ultimate Terrain Can/Ak (FSX Port)")
        Using form As frmConfig = Started()
            Answer(DialogResult.Yes)
            Raise(form.chkFSXInstall, "OnClick")
            Assert.Equal(FSX, form.txtFSXPath.Text)
            Assert.Equal(FSX & "\Addon Scenery\CYYJ (2007)", form.txtFSXInstallFolder.Text)
            Assert.True(form.chkUTforFS9Ported.Checked)
            Assert.True(form.btnInstall.Enabled)
            Assert.Contains("Canada/Alaska port found", Said())

            ' A string answer picks that folder in the folder dialog.
            Answer(Root)
            form.btnChangeFSXFolder.PerformClick()
            Assert.Equal(Root, form.txtFSXInstallFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnregisteredSimulatorIsFoundByHand()
        Using form As frmConfig = Started()
            ' OK dismisses the "not found" message, since FS9 isn't registered.
            Answer(DialogResult.OK)
            Raise(form.chkFS9Install, "OnClick")
            Assert.Contains("FS9 not found", Said())
            Assert.True(form.txtFS9Path.Enabled And form.btnFindFS9.Enabled And form.chkUTforFS9Installed.Enabled)
            Assert.False(form.btnInstall.Enabled)

            ' Root holds no FS9.exe, so the pick is refused and a message box follows, answered
            ' with OK.
            Answer(Root, DialogResult.OK)
            form.btnFindFS9.PerformClick()
            Assert.Contains("The selected folder does not contain FS9", Said())
            Assert.False(form.btnInstall.Enabled Or form.txtFS9InstallFolder.Enabled)

            ' The FS9 folder holds FS9.exe from MakeSimulator, so this pick is accepted.
            Answer(FS9)
            form.btnFindFS9.PerformClick()
            Assert.Equal(FS9 & "\Addon Scenery\CYYJ (2007)", form.txtFS9InstallFolder.Text)
            Assert.True(form.btnInstall.Enabled And form.txtFS9InstallFolder.Enabled)

            ' Both answers are queued together: OK for the "FSX not found" message from the tick,
            ' then FSX for the folder dialog opened by Find.
            Answer(DialogResult.OK, FSX)
            Raise(form.chkFSXInstall, "OnClick")
            form.btnFindFSX.PerformClick()
            Assert.Contains("FSX not found", Said())
            Assert.Equal(FSX & "\Addon Scenery\CYYJ (2007)", form.txtFSXInstallFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeTakesTheChosenFolderAndCancelKeepsIt()
        Register(FS9Key, "EXE Path", FS9)
        Using form As frmConfig = Started()
            Raise(form.chkFS9Install, "OnClick")
            Answer(Root)
            form.btnChangeFS9Folder.PerformClick()
            Assert.Equal(Root, form.txtFS9InstallFolder.Text)
            ' Cancel leaves the folder chosen by the earlier click in place.
            Answer(DialogResult.Cancel)
            form.btnChangeFS9Folder.PerformClick()
            Assert.Equal(Root, form.txtFS9InstallFolder.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Not a test itself; Support.Main in a child process invokes it by name, with args(0) the FS9
    ''' path. No answers are queued there, so every dialog in the child is cancelled.
    ''' </summary>
    Public Shared Sub InstallScenario(ByVal args() As String)
        Register(FS9Key, "EXE Path", args(0))
        Dim form As frmConfig = Started()
        Raise(form.chkFS9Install, "OnClick")
        form.btnInstall.PerformClick()
    End Sub

    <Fact>
    Public Sub InstallWithAMissingPackageItemGivesItsCodeAndEnds()
        ' The current folder is the package, so this removes the package's Effects folder before
        ' the install runs.
        Directory.Delete("Effects", True)
        ' Exit code 0 means the child reached End; 2 would mean the scenario returned.
        Assert.Equal(0, RunChild(AddressOf InstallScenario, FS9))
        Assert.Contains("(Error code: 7)", Said())
        Assert.False(Directory.Exists(InstallFolder("FS9")))
    End Sub

    <Fact>
    Public Sub InstallRefusesAWrongSimulatorPath()
        Register(FS9Key, "EXE Path", FS9)
        Using form As frmConfig = Started()
            Raise(form.chkFS9Install, "OnClick")
            ' The path is changed after the tick to Root, which has no FS9.exe.
            form.txtFS9Path.Text = Root
            Answer(DialogResult.OK)
            form.btnInstall.PerformClick()
            Assert.Equal("The path to FS9 is not correct. Please select the correct path and try again", Said())
            Assert.False(Directory.Exists(InstallFolder("FS9")))
            Assert.True(form.btnFinish.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub InstallingFS9ReplacesTheEarlierCopyAndFollowsTheOptions()
        Register(FS9Key, "EXE Path", FS9)
        Register(Uninstall & "Ultimate Terrain - Canada & Alaska")
        Dim strFolder As String = InstallFolder("FS9")
        ' Stale files in an earlier install must be gone afterwards.
        Put(strFolder & "\CYYJ\scenery\stale.bgl")
        Put(strFolder & "\CYYJ Landscape\stale.bgl")
        Put(strFolder & "\CYYJ Landclass\stale.bgl")
        Using form As frmConfig = Started()
            ' No declines UT, so the textures for non-UT users apply.
            Answer(DialogResult.No)
            Raise(form.chkFS9Install, "OnClick")
            Raise(form.chkInstallFS9Landclass, "OnClick")
            Raise(form.chkInstallTraffic, "OnClick")
            ' Yes confirms the install and OK dismisses the message that follows.
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            Assert.False(File.Exists(strFolder & "/CYYJ/scenery/stale.bgl") Or Directory.Exists(strFolder & "/CYYJ Landscape"))
            Assert.Equal("Common\scenery", Read(strFolder & "\CYYJ\scenery\shared.bgl"))
            ' The non-UT texture copy replaces Common\texture's shared.bgl in the same folder.
            Assert.Equal("FS9 Unique\Textures for Non-UT Users", Read(strFolder & "\CYYJ\texture\shared.bgl"))
            Assert.Equal("Effects", Read(FS9 & "\Effects\shared.bgl"))
            Assert.True(File.Exists(strFolder & "/CYYJ (2007) User Manual.pdf"))
            Assert.True(File.Exists(strFolder & "/CYYJ/scenery/Traffic_CYYJ.bgl"))
            ' Directory.GetFiles returns native separators, so the expected paths go through
            ' Local, and both lists are sorted; only the package's two landclass files may remain.
            Assert.Equal(New String() {Local(strFolder & "\CYYJ Landclass\CYYJ Landclass.bgl"), Local(strFolder & "\CYYJ Landclass\shared.bgl")},
                Directory.GetFiles(strFolder & "/CYYJ Landclass").OrderBy(Function(s) s).ToArray())

            ' Again with UT, without landclass and traffic.
            Raise(form.chkFS9Install, "OnClick")
            ' Untick then tick again, this time answering Yes so UT is taken as installed.
            Answer(DialogResult.Yes)
            Raise(form.chkFS9Install, "OnClick")
            Raise(form.chkInstallFS9Landclass, "OnClick")
            Raise(form.chkInstallTraffic, "OnClick")
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            ' With UT, Common\texture's copy of shared.bgl stays in place.
            Assert.Equal("Common\texture", Read(strFolder & "\CYYJ\texture\shared.bgl"))
            Assert.False(Directory.Exists(strFolder & "/CYYJ Landclass") Or File.Exists(strFolder & "/CYYJ/scenery/Traffic_CYYJ.bgl"))
        End Using
    End Sub

    <Fact>
    Public Sub DecliningTheConfirmationCopiesNothing()
        Register(FS9Key, "EXE Path", FS9)
        Using form As frmConfig = Started()
            Raise(form.chkFS9Install, "OnClick")
            ' No answers the confirmation, so nothing is copied and Finish stays available.
            Answer(DialogResult.No)
            form.btnInstall.PerformClick()
            Assert.Contains("Please confirm that CYYJ (2007) for FS9", Said())
            Assert.False(Directory.Exists(InstallFolder("FS9")) Or Directory.Exists(FS9 & "/Effects"))
            Assert.True(form.btnFinish.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub InstallingFSXLaysThePortedUTFilesLast()
        Register(FSXKey, "SetupPath", FSX)
        Register(Uninstall & "Ultimate Terrain Can/Ak (FSX Port)")
        Dim strFolder As String = InstallFolder("FSX")
        Put(strFolder & "\CYYJ\scenery\stale.bgl")
        Using form As frmConfig = Started()
            Answer(DialogResult.Yes)
            Raise(form.chkFSXInstall, "OnClick")
            Answer(DialogResult.Yes, DialogResult.OK)
            form.btnInstall.PerformClick()
            Assert.Contains("CYYJ (2007) has been installed and configured for FSX", Said())
            Assert.False(File.Exists(strFolder & "/CYYJ/scenery/stale.bgl"))
            ' The ported UT folder's shared.bgl wins in scenery, so it must be laid after the
            ' other scenery folders.
            Assert.Equal("FSX Unique\FS9UTinFSX", Read(strFolder & "\CYYJ\scenery\shared.bgl"))
            Assert.True(File.Exists(strFolder & "/CYYJ/scenery/scenery.bgl"))
            Assert.Equal("Common\texture", Read(strFolder & "\CYYJ\texture\shared.bgl"))
            Assert.Equal("Effects", Read(FSX & "\Effects\shared.bgl"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelRemovesThePackageAndEnds()
        ' CancelScenario clicks Cancel in a child process; 0 shows it reached End.
        Assert.Equal(0, RunChild(AddressOf CancelScenario))
        ' The installer's quick-start readme is no item of the configurator's.
        Assert.Equal(New String() {Package & "/Readme (Quick Start).txt"}, Directory.GetFileSystemEntries(Package))
    End Sub

End Class
