Imports System.IO

''' <summary>
''' Sharing the "1 main window" collection with DeviceTests means xUnit runs these tests one at a
''' time and passes each the same Gui through the constructor, so each test starts from whatever
''' window state the previous one left.
''' </summary>
<Collection("1 main window")>
Public Class ConfigTests
    Private ReadOnly gui As Gui

    Public Sub New(ByVal gui As Gui)
        Me.gui = gui
    End Sub

    ''' <summary>
    ''' Every assertion below compares displayed strings, so numbers are checked in their shown
    ''' form, for example "0.5" rather than 0.5.
    ''' </summary>
    Private Function Field(ByVal strName As String) As String
        Return gui.Text(gui.Main, strName)
    End Function

    Private Sub OverviewFromSwitch()
        gui.Click("mnuOverview")
        gui.Answer("Yes")
        Gui.WaitFor(Function() gui.Editing())
    End Sub

    <Fact>
    Public Sub OverviewYesReadsTheSwitchIntoTheEditor()
        OverviewFromSwitch()
        ' The sensor type is compared with the shared constant rather than a literal, so both
        ' sides use the same text.
        Assert.Equal(clsConstants.g_strInternalAcc, Field("cmbSensorIpType"))
        Assert.Equal(clsConstants.g_strIps, Field("cmbSensorUnit"))
        Assert.Equal("1", Field("txtFullScale"))
        Assert.Equal("0.5", Field("txtTripLevels"))
        Assert.Equal("0.8", Field("txtShutDown"))
        Assert.Equal("3", Field("txtTripTimeDelay"))
        Assert.Equal("20", Field("txtPowerUpDelay"))
        Assert.True(gui.Ui(Function() CBool(Gui.Part(gui.Main, "rdbEnergized").Checked)))
    End Sub

    <Fact>
    Public Sub OverviewNoLoadsTheDefaultTemplateOrABlankOne()
        ' After No comes a model pick. Yes to the next question loads that model's default
        ' template and No loads a blank one, which is why the second half expects an empty full
        ' scale.
        gui.Click("mnuOverview")
        gui.Answer("No")
        gui.PickModel("6000SR", "External Sensor")
        gui.Answer("Yes")
        Gui.WaitFor(Function() gui.Editing())
        Assert.Equal(clsConstants.g_strCCAcc, Field("cmbSensorIpType"))
        Assert.Equal("100", Field("txtSensitivity"))
        Assert.Equal("1", Field("txtFullScale"))
        ' Shut-down is hidden for 6000SR, one of the models for which frmViewConfig also hides its
        ' shut-down row.
        Assert.False(gui.Ui(Function() CBool(Gui.Part(gui.Main, "txtShutDown").Visible)))

        gui.Click("mnuOverview")
        gui.Answer("No")
        gui.PickModel("440DR", "Internal Sensor")
        gui.Answer("No")
        Gui.WaitFor(Function() gui.Editing())
        Assert.Equal(clsConstants.g_strInternalAcc, Field("cmbSensorIpType"))
        Assert.Equal("", Field("txtFullScale"))
    End Sub

    <Fact>
    Public Sub TemplatesLoadSaveAndRefuseToOverwriteADefault()
        ' The default templates are read from the folder beside the test binaries.
        Dim strDefaults As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Default_Templates")
        gui.Click("mnuLoadtemp")
        gui.ChooseFile(Path.Combine(strDefaults, "440DR_Piezo.txt"), "Open")
        ' The editor may still show what an earlier test left in it until the template is read.
        Gui.WaitFor(Function() gui.Editing() AndAlso Field("cmbSensorIpType") = clsConstants.g_strCCVelSensor)
        Assert.Equal(clsConstants.g_strCCVelSensor, Field("cmbSensorIpType"))
        gui.Type(gui.Main, "txtTripTimeDelay", "7")
        gui.Type(gui.Main, "txtNote2", "Fan end")

        ' Saving under a default template's name must be refused twice: first the file is reported
        ' as existing, then as a default that can not be overwritten.
        gui.Click("btnSave")
        gui.ChooseFile(Path.Combine(strDefaults, "440DR_Piezo.txt"), "Save")
        Assert.Contains("already exists", gui.Answer("OK"))
        Assert.Contains("Default template can not be overwritten", gui.Answer("OK"))

        ' The process id in the name keeps concurrent runs apart, and File.Delete does nothing
        ' when the file is absent, so this save never meets an existing file.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "normevex-template-" & Process.GetCurrentProcess().Id & ".txt")
        File.Delete(strFile)
        gui.Click("mnuSaveTemp")
        gui.ChooseFile(strFile, "Save")
        Assert.Equal("Template Saved Successfully", gui.Answer("OK"))
        Gui.WaitFor(Function() Not gui.Editing())

        gui.Click("mnuLoadtemp")
        gui.ChooseFile(strFile, "Open")
        Gui.WaitFor(Function() gui.Editing())
        ' Reloading the saved file must bring back both the template's own values and the two
        ' edits made above.
        Assert.Equal(clsConstants.g_strCCVelSensor, Field("cmbSensorIpType"))
        Assert.Equal("100", Field("txtSensitivity"))
        Assert.Equal("7", Field("txtTripTimeDelay"))
        Assert.Equal("Fan end", Field("txtNote2"))

        ' A custom unit of five characters is saved as it is.
        File.WriteAllText(strFile, File.ReadAllText(Path.Combine(strDefaults, "440DR_420.txt")).Replace("Unit: in/s", "Unit: bar/s").Replace("Custom: False", "Custom: True"))
        gui.Click("mnuLoadtemp")
        gui.ChooseFile(strFile, "Open")
        ' The wait includes the custom unit so that later steps do not act on the previous
        ' template's fields.
        Gui.WaitFor(Function() gui.Editing() AndAlso Field("txtCustomUnit") = "bar/s")
        ' Deleting first keeps the save below from hitting the already-exists prompt seen earlier.
        File.Delete(strFile)
        gui.Click("btnApply")
        gui.Click("mnuSaveTemp")
        gui.ChooseFile(strFile, "Save")
        Assert.Equal("Template Saved Successfully", gui.Answer("OK"))
        ' Including the newline proves the unit line ends right after "bar/s", so all five
        ' characters are written and nothing follows them.
        Assert.Contains("Measurement Unit: bar/s" & Environment.NewLine, File.ReadAllText(strFile))
        File.Delete(strFile)
    End Sub

    <Fact>
    Public Sub TemplateCreateStartsFromTheDefaultTemplate()
        gui.Click("mnuTempCreate")
        gui.PickModel("450DR MODULE ONLY", "Internal Sensor")
        gui.Answer("Yes")
        Gui.WaitFor(Function() gui.Editing())
        Assert.Equal(clsConstants.g_strInternalAcc, Field("cmbSensorIpType"))
        Assert.Equal("0.8", Field("txtShutDown"))
        Assert.True(gui.Ui(Function() CBool(Gui.Part(gui.Main, "mnuSend").Enabled)))
    End Sub

    <Fact>
    Public Sub SendAfterOverviewYesAcceptsASingleRelaySwitch()
        ' The switch is restarted as a 440SR model. Finally restarts it with its usual model and
        ' waits for the configuration again, so later tests find the usual switch even when an
        ' assertion fails.
        gui.Switch.Stop()
        gui.Switch.Start("440SR")
        Try
            Gui.WaitFor(Function() clsCommon.g_blConfigLoaded)
            OverviewFromSwitch()
            gui.Click("btnSend")
            ' Reaching this confirmation is what passes. Cancel then leaves the switch unchanged.
            Assert.Equal("Do you want to send this configuration to the switch?", gui.Answer("Cancel"))
        Finally
            gui.Switch.Stop()
            gui.Switch.Start()
            Gui.WaitFor(Function() clsCommon.g_blConfigLoaded)
        End Try
    End Sub

    <Fact>
    Public Sub SendPutsTheEditedConfigurationIntoTheSwitch()
        OverviewFromSwitch()
        ' An empty full scale must fail validation before anything is written.
        gui.Type(gui.Main, "txtFullScale", "")
        ' The log length marks where this step's entries begin, and Substring(iLog) searches only
        ' the text logged after it.
        Dim iLog As Integer = gui.Log().Length
        gui.Click("btnSend")
        Gui.WaitFor(Function() gui.Ui(Function() CType(Gui.Part(gui.Main, "ErrorProvider1"), ErrorProvider).GetError(Gui.Part(gui.Main, "txtFullScale")) <> ""))
        Gui.WaitFor(Function() gui.Ui(Function() CBool(Gui.Part(gui.Main, "btnSend").Enabled)))
        ' The new log part must hold the "$01|008|00|00" command and none starting with
        ' "$01|001|".
        Assert.Contains("$01|008|00|00", gui.Log().Substring(iLog))
        Assert.DoesNotContain("$01|001|", gui.Log().Substring(iLog))

        gui.Type(gui.Main, "txtFullScale", "2.5")
        gui.Type(gui.Main, "txtTripLevels", "1.2")
        gui.Type(gui.Main, "txtShutDown", "1.5")
        gui.Type(gui.Main, "txtNote1", "Sent by button")
        gui.Click("btnSend")
        ' The first OK answers the confirmation. The second waits, with the longer limit passed to
        ' Answer, for the message that the send completed.
        gui.Answer("OK")
        Assert.Equal("The configuration was sent to the switch.", gui.Answer("OK", 240))

        ' Reading the switch again proves the values reached the switch, not just the editor.
        OverviewFromSwitch()
        Assert.Equal("2.5", Field("txtFullScale"))
        Assert.Equal("1.2", Field("txtTripLevels"))
        Assert.Equal("1.5", Field("txtShutDown"))
        Assert.Equal("Sent by button", Field("txtNote1"))

        gui.Type(gui.Main, "txtTripTimeDelay", "9")
        ' The menu item must send the edit just as the button does.
        gui.Click("mnuSend")
        gui.Answer("OK")
        Assert.Equal("The configuration was sent to the switch.", gui.Answer("OK", 240))
        OverviewFromSwitch()
        Assert.Equal("9", Field("txtTripTimeDelay"))
    End Sub
End Class
