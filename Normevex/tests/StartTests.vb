''' <summary>
''' Tests in the "1 main window" collection share one started program with the switch fixture
''' attached. They check the main window's menu and title, and that Show Information fills the
''' device panel from the switch. With the switch stopped, the same menu must raise the
''' communication error box instead. Order matters only through the shared switch: the last test
''' restarts it in its Finally block and waits for the configuration to load again, so any test
''' after it finds the device as before.
''' </summary>
<Collection("1 main window")>
Public Class StartTests
    Private ReadOnly gui As Gui

    Public Sub New(ByVal gui As Gui)
        Me.gui = gui
    End Sub

    <Fact>
    Public Sub MainWindowOpensWithItsMenu()
        Dim menu As MainMenu = gui.Ui(Function() gui.Main.Menu)
        Assert.Equal({"Configuration", "Device", "Diagnostics", "Help"}, gui.Ui(Function() menu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray()))
        Assert.Equal("PRO Configuration Software", gui.Ui(Function() gui.Main.Text))
    End Sub

    <Fact>
    Public Sub ShowInformationReadsTheDevice()
        gui.Click("mnuShowInfo")
        ' The labels are filled only after the device has been read, so the serial number turning
        ' non-empty marks the point where all panel labels can be compared.
        Gui.WaitFor(Function() gui.Text(gui.Main, "lblSerialNumber") <> "")
        Assert.Equal("3", gui.Text(gui.Main, "Label13"))
        Assert.Equal("4711", gui.Text(gui.Main, "lblSerialNumber"))
        Assert.Equal("PRO440DR", gui.Text(gui.Main, "lblModelNo"))
        Assert.Equal("1.2", gui.Text(gui.Main, "lblFirmware"))
        Assert.True(gui.Ui(Function() CBool(Gui.Part(gui.Main, "pnlDeviceInfo").Visible)))
        gui.Click("Button2")
    End Sub

    <Fact>
    Public Sub ShowInformationWithoutSwitchReportsTheCommunicationError()
        gui.Switch.Stop()
        Try
            gui.Click("mnuShowInfo")
            Assert.Equal("Switch USB Communication Error...", gui.Answer("OK"))
        Finally
            gui.Switch.Start()
            ' The device watcher reads the switch that came back; let it finish first.
            Gui.WaitFor(Function() clsCommon.g_blConfigLoaded)
        End Try
    End Sub
End Class
