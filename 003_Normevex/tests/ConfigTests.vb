<Collection("gui")>
Public Class ConfigTests
    Private ReadOnly gui As Gui

    Public Sub New(ByVal gui As Gui)
        Me.gui = gui
    End Sub

    <Fact>
    Public Sub OverviewYesReadsTheSwitchIntoTheEditor()
        gui.Click("mnuOverview")
        gui.Answer("Yes")
        Gui.WaitFor(Function() gui.Ui(Function() CBool(Gui.Part(gui.Main, "pnlConfig").Visible)))
        For Each strName As String In {"cmbSensorIpType", "cmbSensorUnit", "cmbSensUnit", "txtSensitivity", "txtFullScale", "txtTripLevels", "txtShutDown", "txtTripTimeDelay", "txtPowerUpDelay", "txtNote1"}
            Console.WriteLine(strName & "=" & gui.Text(gui.Main, strName))
        Next
        Threading.Thread.Sleep(1500)
        Process.Start("import", "-window root /tmp/s3.png").WaitForExit()
    End Sub
End Class
