Public Class ConfiguratorTests

    <Fact>
    Public Sub StartEnablesOnlyTheSimulatorBoxesAndCancel()
        Using form As New frmConfig()
            form.Show()
            Dim enabled As New List(Of String)
            For Each control As Control In form.pnlConfig.Controls
                If control.Enabled AndAlso Not TypeOf control Is Label Then enabled.Add(control.Name)
            Next
            enabled.Sort()
            Assert.Equal(New String() {"btnCancel", "chkFS9Install", "chkFSXInstall"}, enabled.ToArray())
        End Using
    End Sub

End Class
