Imports System.IO
Imports [Global]

''' <summary>
''' The "switch" collection shares one SwitchFixture, which starts the switch process on COM1 before
''' the first test here and kills it after the last one. Because test parallelization is off for the
''' assembly, these tests never use the port at the same time.
''' </summary>
<Collection("switch")>
Public Class SwitchJobTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, but the clsCommon fields are read through the type
    ''' name, so they are shared. Values from one test carry over into the next unless ClearData
    ''' resets them.
    ''' </summary>
    Private ReadOnly objGlobal As New clsGlobal

    ''' <summary>
    ''' Clearing first means every value asserted after this call must come from the switch's reply,
    ''' not from the values the test set before sending. ParseConfiguration reads the reply text
    ''' from clsTestRes.g_strResult.
    ''' </summary>
    Private Sub ReadBack()
        objGlobal.ClearData()
        objGlobal.GetConfiguration()
        Assert.True(objGlobal.ParseConfiguration(clsTestRes.g_strResult))
    End Sub

    <Fact>
    Public Sub DetectFindsTheSwitchPortAndTheReadyCheckIsLogged()
        ' Every exchange is written to the log file at objGlobal.FILENAME as a " Sent >  " or "
        ' Received >  " line, with two spaces after the marker.
        Assert.Equal("COM1", objGlobal.Detect())
        Assert.True(objGlobal.SendCommand_ToCheckReady())
        Assert.Contains(" Sent >  $01|008|00|00", File.ReadAllText(objGlobal.FILENAME))
        Assert.Contains(" Received >  <00>Switch is Ready.", File.ReadAllText(objGlobal.FILENAME))
    End Sub

    <Fact>
    Public Sub ReadyCheckFailsWithoutAPort()
        ' No switch answers on COM9, so the ready check must fail and record exception number 931.
        ' The Finally block puts COM1 back so the later tests in the collection can still reach
        ' the switch.
        clsTestRes.g_strCOM = "COM9"
        Try
            Assert.False(objGlobal.SendCommand_ToCheckReady())
            Assert.Equal(931, clsCommon.g_iExceptionNumber)
        Finally
            clsTestRes.g_strCOM = "COM1"
        End Try
    End Sub

    <Fact>
    Public Sub TransmitterWithCustomUnitIsSentAndReadBack()
        ' ClearData runs before the fields are set, so every field this test leaves unset starts
        ' empty. The check on g_strNote2 depends on this.
        objGlobal.ClearData()
        clsCommon.g_strSensorIpType = clsConstants.g_strTrans
        clsCommon.g_blCustomSelected = True
        clsCommon.g_strMeasurementUnit = "psi"
        clsCommon.g_blSingleRelay = False
        clsCommon.g_blIntegration = False
        clsCommon.g_dblLower = 2
        clsCommon.g_dblFullScale = 100
        clsCommon.g_dblAlarmLvl = 40
        clsCommon.g_dblShutLvl = 60.5
        clsCommon.g_dblTripTime = 3
        clsCommon.g_dblPower = 25
        clsCommon.g_strLatching = clsConstants.g_strLatch
        clsCommon.g_strEnergy = clsConstants.g_strNonEnergy
        clsCommon.g_strNote1 = "Pump 7"
        ' This note is 51 characters long, one more than the 50 that come back from the switch.
        clsCommon.g_strNote4 = New String("x"c, 49) & "yz"
        Assert.True(objGlobal.SendValues())

        ReadBack()
        Assert.Equal(clsConstants.g_strTrans, clsCommon.g_strSensorIpType)
        Assert.True(clsCommon.g_blCustomSelected)
        Assert.Equal("psi", clsCommon.g_strMeasurementUnit)
        Assert.Equal(2.0, clsCommon.g_dblLower)
        Assert.Equal(100.0, clsCommon.g_dblFullScale)
        Assert.Equal(40.0, clsCommon.g_dblAlarmLvl)
        Assert.Equal(60.5, clsCommon.g_dblShutLvl)
        Assert.Equal(3.0, clsCommon.g_dblTripTime)
        Assert.Equal(25.0, clsCommon.g_dblPower)
        Assert.Equal(clsConstants.g_strLatch, clsCommon.g_strLatching)
        Assert.Equal(clsConstants.g_strNonEnergy, clsCommon.g_strEnergy)
        Assert.Equal("Pump 7", clsCommon.g_strNote1)
        Assert.Equal("", clsCommon.g_strNote2)
        ' A note keeps its first 50 characters: seven parts of 7 and one of 1.
        Assert.Equal(New String("x"c, 49) & "y", clsCommon.g_strNote4)
        ' These values come from the switch, not from the test: the fixture starts it with model
        ' 440DR, serial 4711 and "Version 1.2", and the firmware is read back as "1.2".
        Assert.Equal("440DR", clsCommon.g_strModelNo)
        Assert.Equal("4711", clsCommon.g_strSerialNo)
        Assert.Equal("1.2", clsCommon.g_strFirmwareVer)
        Assert.False(clsCommon.g_blModelNumber_SR)
    End Sub

    <Fact>
    Public Sub AccelerometerWithIntegrationIsSentAndReadBack()
        objGlobal.ClearData()
        clsCommon.g_strSensorIpType = clsConstants.g_strMCVel
        clsCommon.g_strMeasurementUnit = clsConstants.g_strIps
        clsCommon.g_strSensUnit = clsConstants.g_strG
        clsCommon.g_dblSensitivity = 100
        clsCommon.g_strLoadResi = "100"
        ' The integration flag comes from the unit pair through FindIntegration, so the flag that
        ' is sent follows that rule instead of a value hard-coded here.
        clsCommon.g_blIntegration = objGlobal.FindIntegration(clsCommon.g_strMeasurementUnit, clsCommon.g_strSensUnit)
        clsCommon.g_blSingleRelay = True
        clsCommon.g_dblLower = 0
        clsCommon.g_dblFullScale = 2
        clsCommon.g_dblAlarmLvl = 0.5
        clsCommon.g_dblTripTime = 4
        clsCommon.g_dblPower = 20
        clsCommon.g_strLatching = clsConstants.g_strNonLatch
        clsCommon.g_strEnergy = clsConstants.g_strEnergized
        clsCommon.g_strRms = clsConstants.g_strPeak
        clsCommon.g_strNote4 = "end"
        Assert.True(objGlobal.SendValues())
        ' The log must hold this exact command, so any change in how SendValues encodes these
        ' settings fails here.
        Assert.Contains(" Sent >  $01|001|05|08", File.ReadAllText(objGlobal.FILENAME))

        ReadBack()
        Assert.Equal(clsConstants.g_strMCVel, clsCommon.g_strSensorIpType)
        ' g_blCustomSelected is never set after ClearData in this test, so the switch must report
        ' it as not selected.
        Assert.False(clsCommon.g_blCustomSelected)
        Assert.Equal(clsConstants.g_strIps, clsCommon.g_strMeasurementUnit)
        Assert.Equal(clsConstants.g_strG, clsCommon.g_strSensUnit)
        Assert.Equal(100.0, clsCommon.g_dblSensitivity)
        Assert.Equal("100", clsCommon.g_strLoadResi)
        Assert.Equal(2.0, clsCommon.g_dblFullScale)
        Assert.Equal(0.5, clsCommon.g_dblAlarmLvl)
        Assert.Equal(clsConstants.g_strNonLatch, clsCommon.g_strLatching)
        Assert.Equal(clsConstants.g_strEnergized, clsCommon.g_strEnergy)
        Assert.Equal(clsConstants.g_strPeak, clsCommon.g_strRms)
        Assert.Equal("end", clsCommon.g_strNote4)
    End Sub

    <Fact>
    Public Sub DiagnosticCommandsReachTheSwitch()
        ' There are nine calls from Enter_Diagnostic to Exit_Diagnostic, and the list below holds
        ' nine commands in the same order. Each check only asks that the command is somewhere in
        ' the log, so the order itself is not tested.
        objGlobal.Enter_Diagnostic()
        Assert.True(objGlobal.Diagnostic_Digital(True))
        ' After each diagnostic call, clsTestRes.g_strResult holds the switch's reply text for
        ' that call.
        Assert.Equal("Bypass Active", clsTestRes.g_strResult)
        Assert.True(objGlobal.Diagnostic_Key(clsConstants.g_strDown))
        Assert.Equal("Down Key Pressed", clsTestRes.g_strResult)
        Assert.True(objGlobal.Diagnostic_Power("24"))
        Assert.Equal("24 V Supply OK", clsTestRes.g_strResult)
        Assert.True(objGlobal.Diagnostic_SendRelay(True, True))
        Assert.True(objGlobal.Diagnostic_Display(clsConstants.g_strAllOn))
        Assert.True(objGlobal.Diagnostic_Current(clsConstants.g_strTwelve))
        Assert.True(objGlobal.Diagnostic_Led("Alarm", "on"))
        objGlobal.Exit_Diagnostic()
        Dim log As String = File.ReadAllText(objGlobal.FILENAME)
        For Each strCommand As String In {"$02|011|01", "$02|002|01", "$02|004|03", "$02|008|01", "$02|001|01|01", "$02|003|01", "$02|005|03", "$02|010|02|01", "$02|011|02"}
            ' The command must be followed by a line break to count as a match. Without it,
            ' "$02|001|01" would also match the longer "$02|001|01|01".
            Assert.Contains(" Sent >  " & strCommand & Environment.NewLine, log)
        Next
    End Sub
End Class

''' <summary>
''' These tests are not in the "switch" collection because they only write and read a file and need
''' no port.
''' </summary>
Public Class TemplateTests
    Private ReadOnly objGlobal As New clsGlobal

    <Fact>
    Public Sub SavedTemplateLoadsBackWithTheSameValues()
        ' GetTempFileName creates an empty file. Deleting it leaves a free name, so SaveIntoFile
        ' writes the file itself.
        Dim strFile As String = Path.GetTempFileName()
        File.Delete(strFile)
        objGlobal.ClearData()
        ' The saved file stores the selected model, and loading puts it into g_strModelNo, which
        ' the test checks after loading.
        clsCommon.g_strModelSelected = "6000SR"
        clsCommon.g_strSensorIpType = clsConstants.g_strCCAcc
        clsCommon.g_strMeasurementUnit = clsConstants.g_strMms
        clsCommon.g_strSensUnit = clsConstants.g_strMss
        clsCommon.g_blIntegration = True
        clsCommon.g_dblSensitivity = 10.2
        clsCommon.g_strLoadResi = "10"
        clsCommon.g_dblLower = 1
        clsCommon.g_dblFullScale = 50
        clsCommon.g_dblAlarmLvl = 20
        clsCommon.g_dblShutLvl = 30
        clsCommon.g_dblTripTime = 2
        clsCommon.g_dblPower = 22
        clsCommon.g_strLatching = clsConstants.g_strLatch
        clsCommon.g_strEnergy = clsConstants.g_strEnergized
        clsCommon.g_strRms = clsConstants.g_strRms
        clsCommon.g_strNote2 = "Bearing: north"
        Assert.True(objGlobal.SaveIntoFile(strFile))

        objGlobal.ClearData()
        ' The flag is forced to False so that a True after loading can only come from the file.
        clsCommon.g_blIntegration = False
        objGlobal.LoadValuesFromFile(strFile)
        Assert.Equal("6000SR", clsCommon.g_strModelNo)
        Assert.Equal(clsConstants.g_strCCAcc, clsCommon.g_strSensorIpType)
        Assert.Equal(clsConstants.g_strMms, clsCommon.g_strMeasurementUnit)
        Assert.Equal(clsConstants.g_strMss, clsCommon.g_strSensUnit)
        Assert.True(clsCommon.g_blIntegration)
        Assert.False(clsCommon.g_blCustomSelected)
        Assert.Equal(10.2, clsCommon.g_dblSensitivity)
        Assert.Equal("10", clsCommon.g_strLoadResi)
        Assert.Equal(1.0, clsCommon.g_dblLower)
        Assert.Equal(50.0, clsCommon.g_dblFullScale)
        Assert.Equal(20.0, clsCommon.g_dblAlarmLvl)
        Assert.Equal(30.0, clsCommon.g_dblShutLvl)
        Assert.Equal(2.0, clsCommon.g_dblTripTime)
        Assert.Equal(22.0, clsCommon.g_dblPower)
        Assert.Equal(clsConstants.g_strLatch, clsCommon.g_strLatching)
        Assert.Equal(clsConstants.g_strEnergized, clsCommon.g_strEnergy)
        Assert.Equal(clsConstants.g_strRms, clsCommon.g_strRms)
        Assert.Equal("Bearing: north", clsCommon.g_strNote2)
        File.Delete(strFile)
    End Sub

    <Fact>
    Public Sub TemplateNotStartingWithTheModelIsRefused()
        Dim strFile As String = Path.GetTempFileName()
        ' The first file fails because its first line is not the model line. The second starts
        ' correctly but has a full scale that is not a number. Both must raise FileLoadException.
        File.WriteAllText(strFile, "Type: x" & vbCrLf & "Model: 440DR" & vbCrLf)
        Assert.Throws(Of FileLoadException)(Function() objGlobal.LoadValuesFromFile(strFile))
        strFile = Path.GetTempFileName()
        File.WriteAllText(strFile, "Model: 440DR" & vbCrLf & "Full Scale: many" & vbCrLf)
        Assert.Throws(Of FileLoadException)(Function() objGlobal.LoadValuesFromFile(strFile))
    End Sub
End Class

Public Class RuleTests
    Private ReadOnly objGlobal As New clsGlobal
    ''' <summary>
    ''' The FR validators write their limit into dblLimit, and each call overwrites the value from
    ''' the call before.
    ''' </summary>
    Private dblLimit As Double

    <Fact>
    Public Sub SensitivityLimitsDependOnUnitAndSensor()
        ' The same unit and value can pass or fail depending on the sensor. For example, 14 g
        ' fails for g_strCCVelSensor, while 1000 g passes for g_strTrans.
        Assert.True(objGlobal.ValidateSensitivity(clsConstants.g_strG, 10, clsConstants.g_strInternalAcc))
        Assert.False(objGlobal.ValidateSensitivity(clsConstants.g_strG, 110.1, clsConstants.g_strCCAcc))
        Assert.False(objGlobal.ValidateSensitivity(clsConstants.g_strG, 14, clsConstants.g_strCCVelSensor))
        Assert.True(objGlobal.ValidateSensitivity(clsConstants.g_strG, 1000, clsConstants.g_strTrans))
        Assert.False(objGlobal.ValidateSensitivity(clsConstants.g_strMss, 11.3, clsConstants.g_strCCAcc))
        Assert.False(objGlobal.ValidateSensitivity(clsConstants.g_strIps, 99, clsConstants.g_strMCVel))
        Assert.True(objGlobal.ValidateSensitivity(clsConstants.g_strMms, 19.7, clsConstants.g_strMCVel))
        Assert.False(objGlobal.ValidateSensitivity(clsConstants.g_strMms, 3.8, clsConstants.g_strMCVel))
    End Sub

    <Fact>
    Public Sub FullScaleLimitsAreStoredForDisplay()
        ' When 19 mm/s fails for g_strCCAcc, the minimum of 20 is also stored in
        ' clsCommon.g_dblMin for display. The check on g_dblMax below shows that the maximum
        ' checks store their limit in the same way.
        Assert.False(objGlobal.ValidateFRforMinimum(clsConstants.g_strCCAcc, clsConstants.g_strMms, 19, dblLimit))
        Assert.Equal(20.0, clsCommon.g_dblMin)
        Assert.True(objGlobal.ValidateFRforMinimum(clsConstants.g_strCCAcc, clsConstants.g_strIps, 0.8, dblLimit))
        Assert.False(objGlobal.ValidateFRMin_G(clsConstants.g_strInternalAcc, 4.9, dblLimit))
        ' The validator returns its limit through dblLimit; here it is 5 for g_strInternalAcc.
        Assert.Equal(5.0, dblLimit)
        Assert.False(objGlobal.ValidateFRMin_Mss(clsConstants.g_strTrans, 49, dblLimit))
        Assert.True(objGlobal.ValidateFRMin_Imp(clsConstants.g_strTrans, 16, dblLimit))
        Assert.False(objGlobal.ValidateFRMax_Imps(clsConstants.g_strTrans, 16.1, dblLimit))
        Assert.False(objGlobal.ValidateFRMax_ips(clsConstants.g_strInternalAcc, 3.1, dblLimit))
        Assert.True(objGlobal.ValidateFRMax_ips(clsConstants.g_strCCAcc, 5, dblLimit))
        Assert.False(objGlobal.ValidateFRMax_Mms(clsConstants.g_strMCVelocity, 128, dblLimit))
        Assert.Equal(127.0, clsCommon.g_dblMax)
        Assert.False(objGlobal.ValidateFRMax_G(clsConstants.g_strTrans, 51, dblLimit))
        Assert.True(objGlobal.ValidateFRMax_G(clsConstants.g_strCCAcc, 1000, dblLimit))
        Assert.False(objGlobal.ValidateFRMax_Mss(clsConstants.g_strInternalAcc, 101, dblLimit))
    End Sub

    <Fact>
    Public Sub DecimalsAndTextAreChecked()
        ' ValidateDecimal allows at most one digit after the point, and a whole number also
        ' passes. ValidateDecimal_TwoDigits allows at most two. ValidateWithReg accepts a leading
        ' minus but not a minus between digits.
        Assert.True(objGlobal.ValidateDecimal("3.2"))
        Assert.False(objGlobal.ValidateDecimal("3.25"))
        Assert.True(objGlobal.ValidateDecimal("325"))
        Assert.True(objGlobal.ValidateDecimal_TwoDigits("3.25"))
        Assert.False(objGlobal.ValidateDecimal_TwoDigits("3.255"))
        Assert.False(objGlobal.ValidateDecimal_ForIMPS("16.55"))
        Assert.False(objGlobal.ValidateWithReg("5-3"))
        Assert.True(objGlobal.ValidateWithReg("-5"))
        Assert.False(objGlobal.ValidateWithReg_slash("m/s"))
    End Sub

    <Fact>
    Public Sub IntegrationLoadResistanceAndRelaysFollowTheirTables()
        Assert.True(objGlobal.FindIntegration(clsConstants.g_strMms, clsConstants.g_strMss))
        Assert.False(objGlobal.FindIntegration(clsConstants.g_strIps, clsConstants.g_strIps))
        Assert.False(objGlobal.FindIntegration(clsConstants.g_strG, clsConstants.g_strG))
        ' The nominal value "150" maps to "100", and "145" maps to "10".
        Assert.Equal("100", objGlobal.FindLoadResistance("150"))
        Assert.Equal("10", objGlobal.FindLoadResistance("145"))
        ' Only the listed relay model name returns True. "6000DR" and a name that is not known
        ' both return False.
        Assert.True(objGlobal.CheckRelay("450SR MODULE ONLY"))
        Assert.False(objGlobal.CheckRelay("6000DR"))
        Assert.False(objGlobal.CheckRelay("unknown"))
    End Sub

    <Fact>
    Public Sub ConfigurationWithAnUnknownSensorIsRefused()
        ' Fields are separated by Chr(4). An unknown sensor code makes ParseConfiguration return
        ' False, but a known code followed by a field that is not a number raises
        ' ApplicationException, so the two errors take different paths.
        Assert.False(objGlobal.ParseConfiguration("9" & Chr(4) & "01" & Chr(4)))
        Assert.Throws(Of ApplicationException)(Function() objGlobal.ParseConfiguration("1" & Chr(4) & "01" & Chr(4) & "high" & Chr(4)))
    End Sub

    <Fact>
    Public Sub MessagesComeFromTheResource()
        ' A missing key does not throw. GetMessage returns a text that names the key instead.
        Assert.Equal("PRO Configuration Software", objGlobal.GetMessage("PROJ_NAME"))
        Assert.Equal("Message not found for the code NOPE", objGlobal.GetMessage("NOPE"))
    End Sub
End Class
