''' <summary>
''' Shared by both test projects: a package folder and simulator folders in a temporary folder,
''' registry keys, answers for the modal dialogs (MsgBox and the folder dialog), and a child process
''' for what ends in End.
''' </summary>
Public Module Support
    Public Const FS9Key As String = "Software\Microsoft\Microsoft Games\flight simulator\9.0"
    Public Const FSXKey As String = "Software\Microsoft\Microsoft Games\flight simulator\10.0"
    Public Const Uninstall As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall\"

    ' Every folder gets shared.bgl holding its own name, so a name clash shows which copy won, and
    ' a file named after the folder, so each copy can be seen.
    Private ReadOnly PackageFolders() As String = {"FS9 Unique\scenery", "FS9 Unique\texture", "FS9 Unique\CYYJ Landclass",
        "FS9 Unique\Textures for Non-UT Users", "FS9 Unique\Compatibility Files\compatibility files for Default",
        "FS9 Unique\Compatibility Files\compatibility files for BCRoads", "FS9 Unique\Compatibility Files\compatibility files for EVI Shoreline",
        "FS9 Unique\Compatibility Files\compatibility files for UTCanAk", "FS9 Unique\Compatibility Files\compatibility files for VicPlus",
        "FSX Unique\scenery", "FSX Unique\texture", "FSX Unique\FS9UTinFSX", "FSX Unique\Compatibility Files\compatibility files for DefaultX",
        "FSX Unique\Compatibility Files\compatibility files for UTXCanada", "Common\scenery", "Common\texture", "Effects",
        "AI Files", "Drive-Through Parking Tutorial"}
    Private ReadOnly PackageFiles() As String = {"CYYJ (2007) User Manual.pdf", "Common\Traffic_CYYJ.bgl",
        "CYYJ (2007) User Manual.txt", "Readme (Quick Start).txt", "AF2_Viva.bgl"}

    Private WithEvents Answerer As System.Windows.Forms.Timer
    Private ReadOnly Answers As New Queue(Of Object)
    Private ReadOnly Shown As New List(Of String)
    Private LogFile As String

    Public Function Local(ByVal strPath As String) As String
        Return strPath.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>Writes a file, creating its folder; the text defaults to the file's name.</summary>
    Public Sub Put(ByVal strFile As String, Optional ByVal strText As String = Nothing)
        Directory.CreateDirectory(Path.GetDirectoryName(Local(strFile)))
        File.WriteAllText(Local(strFile), If(strText, Path.GetFileName(Local(strFile))))
    End Sub

    Public Function Read(ByVal strFile As String) As String
        Return File.ReadAllText(Local(strFile))
    End Function

    Public Sub MakePackage(ByVal strFolder As String)
        For Each strItem As String In PackageFolders
            Put(strFolder & "\" & strItem & "\shared.bgl", strItem)
            Put(strFolder & "\" & strItem & "\" & Path.GetFileName(Local(strItem)) & ".bgl")
        Next
        For Each strItem As String In PackageFiles
            Put(strFolder & "\" & strItem)
        Next
    End Sub

    ''' <summary>A simulator folder: its exe and an empty Addon Scenery.</summary>
    Public Function MakeSimulator(ByVal strFolder As String, ByVal strFS As String) As String
        Put(strFolder & "\" & strFS & ".exe")
        Directory.CreateDirectory(Local(strFolder & "\Addon Scenery"))
        Return strFolder
    End Function

    Public Sub Register(ByVal strKey As String, Optional ByVal strName As String = "", Optional ByVal strValue As String = "", Optional ByVal hive As RegistryKey = Nothing)
        Using key As RegistryKey = If(hive, Registry.LocalMachine).CreateSubKey(strKey)
            key.SetValue(strName, strValue)
        End Using
    End Sub

    ''' <summary>Raises a control's event as a user would, e.g. "OnClick" ticks a box, then Click.</summary>
    Public Sub Raise(ByVal target As Control, ByVal strMethod As String)
        GetType(Control).GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Queues answers for the modal dialogs that the next steps open: a DialogResult answers a
    ''' message box, a path picks that folder in the folder dialog. A dialog with no answer left is
    ''' cancelled.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray answersToGive() As Object)
        For Each oAnswer As Object In answersToGive
            Answers.Enqueue(oAnswer)
        Next
        If Answerer IsNot Nothing Then Answerer.Dispose()
        Answerer = New System.Windows.Forms.Timer With {.Interval = 20}
        Answerer.Start()
    End Sub

    ''' <summary>The texts of the dialogs answered so far, one a line.</summary>
    Public Function Said() As String
        Return String.Join(vbLf, Shown)
    End Function

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If dialog.Modal AndAlso dialog.Visible Then
                Dim oAnswer As Object = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Cancel)
                Dim textField As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim strText As String = If(textField Is Nothing, dialog.Text, CStr(textField.GetValue(dialog)))
                Shown.Add(strText)
                If LogFile IsNot Nothing Then File.AppendAllText(LogFile, strText & vbLf)
                If TypeOf oAnswer Is String Then
                    Dim owner As Object = dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                    CType(owner, FolderBrowserDialog).SelectedPath = CStr(oAnswer)
                    oAnswer = DialogResult.OK
                End If
                dialog.DialogResult = CType(oAnswer, DialogResult)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs a scenario in a child process, in the current folder and with a registry of its own, and
    ''' returns its exit code: 0 once the program reached End, 2 when the scenario returned. The
    ''' child's dialog texts join Said().
    ''' </summary>
    Public Function RunChild(ByVal scenario As Action(Of String()), ByVal ParamArray args() As String) As Integer
        Dim strLog As String = Path.GetTempFileName()
        Dim info As New ProcessStartInfo("mono", """" & String.Join(""" """, New String() {New Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath, strLog,
            scenario.Method.DeclaringType.FullName, scenario.Method.Name}.Concat(args)) & """")
        info.UseShellExecute = False
        info.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Using child As Process = Process.Start(info)
            If Not child.WaitForExit(120000) Then
                child.Kill()
                child.WaitForExit()
            End If
            Shown.AddRange(File.ReadAllLines(strLog))
            Return child.ExitCode
        End Using
    End Function

    ''' <summary>The program's form, shown: its Load has run.</summary>
    Public Function Started() As frmConfig
        Dim form As New frmConfig()
        form.Show()
        Return form
    End Function

    Public Sub CancelScenario(ByVal args() As String)
        Started().btnCancel.PerformClick()
    End Sub

    Public Function Main(ByVal args() As String) As Integer
        LogFile = args(0)
        Answer()
        Assembly.GetExecutingAssembly().GetType(args(1)).GetMethod(args(2)).Invoke(Nothing, New Object() {args.Skip(3).ToArray()})
        Return 2
    End Function

    ''' <summary>
    ''' Each test starts in a fresh package folder, beside FS9 and FSX simulator folders, with an
    ''' empty registry and no answers queued.
    ''' </summary>
    Public MustInherit Class Fixture
        Implements IDisposable
        Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Protected ReadOnly Package As String = Root & "/package"
        Protected ReadOnly FS9 As String = MakeSimulator(Root & "/FS9", "FS9")
        Protected ReadOnly FSX As String = MakeSimulator(Root & "/FSX", "FSX")

        Protected Sub New()
            MakePackage(Package)
            Directory.SetCurrentDirectory(Package)
            Registry.LocalMachine.DeleteSubKeyTree("Software", False)
            Registry.CurrentUser.DeleteSubKeyTree("Software", False)
            Answers.Clear()
            Shown.Clear()
            Answer()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.SetCurrentDirectory(Path.GetTempPath())
            Directory.Delete(Root, True)
        End Sub
    End Class

End Module
