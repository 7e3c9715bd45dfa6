''' <summary>
''' Tests the windows that read from or act on the switch: the current-configuration view and its
''' printing, each diagnostic on the Test window, unplugging and replugging, and the About and Help
''' menus. Each test drives the shared main window through the Gui fixture, opens child windows by
''' menu and finds them with gui.Window. A diagnostic takes three steps in order: Idle waits for the
''' previous run to end, RunTest sets the choices and presses Test, and Result reads frmTestResult's
''' single status row and closes it. Sent commands are checked only in the log text written after a
''' length taken at the start.
''' </summary>
<Collection("1 main window")>
Public Class DeviceTests
    Private ReadOnly gui As Gui

    Public Sub New(ByVal gui As Gui)
        Me.gui = gui
    End Sub

    ''' <summary>
    ''' Visible is read through gui.Ui, so the property is fetched on the window's UI thread.
    ''' </summary>
    Private Function Shown(ByVal frm As Form, ByVal strName As String) As Boolean
        Return gui.Ui(Function() CBool(Gui.Part(frm, strName).Visible))
    End Function

    <Fact>
    Public Sub CurrentConfigurationShowsTheSwitch()
        gui.Click("mnuCurrConfig")
        Dim frm As frmViewConfig = gui.Window(Of frmViewConfig)()
        Assert.Equal(clsConstants.g_strInternalAcc, gui.Text(frm, "lblSensor"))
        ' FillObjectData writes lblFullS as the full-scale value, a space and the unit, so this
        ' prefix holds whatever unit is set.
        Assert.StartsWith(clsCommon.g_dblFullScale.ToString() & " ", gui.Text(frm, "lblFullS"))
        Assert.EndsWith(" Sec", gui.Text(frm, "lblTrip"))
        ' frmViewConfig hides the shut-down level only for 440SR, 6000SR, 450SR and 450SR MODULE
        ' ONLY, so the switch used here must be another model.
        Assert.True(Shown(frm, "lblShutVl"))
        gui.Click(frm, "btnClose")
        Gui.WaitFor(Function() Not gui.Ui(Function() frm.Visible))
    End Sub

    <Fact>
    Public Sub PrintLeavesTheProgramRunning()
        gui.Click("mnuCurrConfig")
        Dim frm As frmViewConfig = gui.Window(Of frmViewConfig)()
        ' btnPrint_Click hides both buttons, captures the form and prints it, then closes the form
        ' whether printing succeeded or failed.
        gui.Click(frm, "btnPrint")
        ' Mono's print dialog; with no printer here, printing fails, says so and the window closes.
        Dim dialog As Form = Gui.WaitFor(Function() Gui.Forms().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible))
        ' The dialog's accept button is pressed through BeginInvoke, on the dialog's own thread,
        ' without the test waiting for the click to return.
        dialog.BeginInvoke(New MethodInvoker(Sub() dialog.AcceptButton.PerformClick()))
        ' Only that some message appears is checked, not its wording.
        Assert.NotEmpty(gui.Answer("OK"))
        Gui.WaitFor(Function() Not gui.Ui(Function() frm.Visible))
        ' The closed form's objects are collected and finalized before the main window is checked.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Assert.True(gui.Ui(Function() gui.Main.Visible))
    End Sub

    ''' <summary>Waits until the Test window's last run has ended: its Test and Load handlers set the arrow cursor last.</summary>
    Private Sub Idle(ByVal frm As Test)
        Gui.WaitFor(Function() gui.Ui(Function() frm.Cursor = Cursors.Arrow))
    End Sub

    ''' <summary>Chooses a test (name, value pairs; True checks a radio or check box) and presses Test.</summary>
    Private Sub RunTest(ByVal frm As Test, ParamArray ByVal choices() As Object)
        ' Waiting first keeps new choices from being set while the previous test is still running.
        Idle(frm)
        ' Choices come in name and value pairs, so i steps by 2: for "rdbRelay", True, "chkShut",
        ' True, i = 0 checks rdbRelay and i = 2 checks chkShut.
        frm.Invoke(New MethodInvoker(Sub()
                                         For i As Integer = 0 To choices.Length - 1 Step 2
                                             Gui.Part(frm, CStr(choices(i))).Checked = choices(i + 1)
                                         Next
                                     End Sub))
        gui.Click(frm, "btnTest")
    End Sub

    ''' <summary>The status that frmTestResult shows, then its OK button.</summary>
    Private Function Result() As String
        Dim frmResult As frmTestResult = gui.Window(Of frmTestResult)()
        ' frmTestResult's timer ticks every 1000 ms and re-reads the shared result into row 0, so
        ' sleeping 1500 ms lets at least one tick pass first.
        Threading.Thread.Sleep(1500)
        ' Column 1 of the single row is the Status column, which frmTestResult fills with the
        ' result text up to any "<".
        Dim strStatus As String = gui.Ui(Function() CType(CType(Gui.Part(frmResult, "DataGrid1"), DataGrid).DataSource, DataTable).Rows(0)(1).ToString())
        gui.Click(frmResult, "btnOk")
        Gui.WaitFor(Function() Not gui.Ui(Function() frmResult.Visible))
        Return strStatus
    End Function

    <Fact>
    Public Sub DiagnosticsRunEveryTest()
        Dim iLog As Integer = gui.Log().Length
        gui.Click("mnuStart")
        Dim frm As Test = gui.Window(Of Test)()
        Assert.True(Shown(frm, "chkShut"))

        RunTest(frm, "rdbRelay", True, "chkShut", True)
        Assert.Equal("Did the relay switch?", gui.Answer("Yes"))
        RunTest(frm, "rdbDisplay", True, "rdbAllOn", True)
        gui.Answer("No")
        gui.Window(Of frmMessage)()
        ' Every frmMessage must be hidden before the next test starts.
        Gui.WaitFor(Function() gui.Forms().OfType(Of frmMessage).All(Function(f) Not gui.Ui(Function() f.Visible)))
        RunTest(frm, "rdbCurrent", True, "rdbTwelve", True)
        Assert.Equal("Confirm current output generated is 12mA?", gui.Answer("Yes"))
        RunTest(frm, "rdbDigital", True, "rdbBypass", True)
        ' The digital, key, power and self tests report through frmTestResult. The relay, current
        ' and LED tests ask a question instead.
        Assert.Equal("Bypass Active", Result())
        RunTest(frm, "rdbKey", True, "rdbDownArrow", True)
        Assert.Equal("Down Key Pressed", Result())
        RunTest(frm, "rdbPower", True, "rdb24V", True)
        Assert.Equal("24 V Supply OK", Result())
        RunTest(frm, "rdbSelf", True)
        Assert.Equal("Self Test Passed", Result())
        RunTest(frm, "rdbLED", True, "rdbAlarmOn", True)
        Assert.Equal("Confirm the ALM LED is yellow?", gui.Answer("Yes"))
        ' Cancel only once the LED test, which switches the LED off after the answer, has ended.
        Idle(frm)

        gui.Click(frm, "btnCancel")
        gui.Answer("OK")
        Gui.WaitFor(Function() Not gui.Ui(Function() frm.Visible))
        Dim strLog As String = gui.Log().Substring(iLog)
        ' Each command must follow " Sent >  " and end at a line break, so a command never matches
        ' only as the start of a longer one.
        For Each strCommand As String In {"$02|011|01", "$02|001|02|01", "$02|001|02|02", "$02|003|01", "$02|003|02", "$02|005|03", "$02|005|01", "$02|002|01", "$02|004|03", "$02|008|01", "$02|006|01", "$02|006|02", "$02|010|02|01", "$02|010|02|02", "$02|011|02"}
            Assert.Contains(" Sent >  " & strCommand & Environment.NewLine, strLog)
        Next
    End Sub

    <Fact>
    Public Sub UnpluggingAndPluggingTheSwitchIsNoticed()
        gui.Click("mnuShowInfo")
        ' The serial must show 4711 before unplugging, so its later return proves it was read
        ' again.
        Gui.WaitFor(Function() gui.Text(gui.Main, "lblSerialNumber") = "4711")
        gui.Click("Button2")
        gui.Switch.Stop()
        ' Unplugging must clear both the serial and the loaded flag, and plugging in again must
        ' set both.
        Gui.WaitFor(Function() clsCommon.g_strSerialNo = String.Empty AndAlso Not clsCommon.g_blConfigLoaded)
        gui.Switch.Start()
        Gui.WaitFor(Function() clsCommon.g_blConfigLoaded AndAlso clsCommon.g_strSerialNo = "4711")
    End Sub

    <Fact>
    Public Sub AboutShowsItsPanelAndHelpOpensItsFile()
        gui.Click("mnuAbout")
        Gui.WaitFor(Function() Shown(gui.Main, "pnlAboutHelp"))
        gui.Click("btnCloseHelp")
        Gui.WaitFor(Function() Not Shown(gui.Main, "pnlAboutHelp"))

        ' Help.ShowHelp hands the help file to the viewer that MONO_HELP_VIEWER names: here a script
        ' that writes down the file it was given, as seen from where it runs.
        Dim strGiven As String = IO.Path.Combine(IO.Path.GetTempPath(), "normevex-help-" & Process.GetCurrentProcess().Id)
        IO.File.Delete(strGiven)
        ' echo ends its output with a line feed, so a file ending in vbLf has been written
        ' completely.
        IO.File.WriteAllText(strGiven & ".sh", "#!/bin/sh" & vbLf & "echo ""$PWD/$1"" > """ & strGiven & """" & vbLf)
        Process.Start("chmod", "+x """ & strGiven & ".sh""").WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", strGiven & ".sh")
        gui.Click("mnuShowHelp")
        ' The trimmed path is returned once the file is complete, and Nothing before that.
        Dim strFile As String = Gui.WaitFor(Function() If(IO.File.Exists(strGiven) AndAlso IO.File.ReadAllText(strGiven).EndsWith(vbLf), IO.File.ReadAllText(strGiven).Trim(), Nothing))
        Assert.EndsWith("/PC_Software.chm", strFile)
        ' The path is built from the viewer's working folder and the name it received, so it must
        ' point to a real file from where the viewer runs.
        Assert.True(IO.File.Exists(strFile))
        IO.File.Delete(strGiven)
        IO.File.Delete(strGiven & ".sh")
    End Sub
End Class
