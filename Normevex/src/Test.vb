' Drives a diagnostic test screen for a connected device. On load it reads the configuration and
' enters diagnostic mode through a clsGlobal instance, and the Cancel button leaves that mode
' before closing. The operator picks one test category with a radio button, which enables that
' category's group box and clears the choices in the other groups. btnTest_Click then runs the
' matching Validate_ function and, if it passes, the matching Send function. The relay, display,
' current and LED tests switch an output on, ask the operator to confirm it, and switch it back
' off; the digital, key, power and self tests instead open frmTestResult, filled from fields the
' Send functions leave behind.
Imports System
Imports System.Drawing.Drawing2D
Imports Common
Imports Common.clsGlobal
Imports Common.clsCommon
''' <summary>
''' Enter_Diagnostic is called in Test_Load, and Exit_Diagnostic is called only after the Cancel
''' confirmation, so in this form the device leaves diagnostic mode only through that button.
''' </summary>
Public Class Test

    Private dtStatus As DataTable
    Private objFrmOverView As frmOverView
    ''' <summary>
    ''' Created in Test_Load and used by every send, validate and message call afterwards, so every
    ''' other handler relies on Load having run first.
    ''' </summary>
    Private objGlobal As clsGlobal
    ''' <summary>
    ''' Label of the test being run. btnTest_Click sets it from the radio text, but several Send
    ''' functions overwrite it, and the value left after the Send call is what frmTestResult.strTest
    ''' receives.
    ''' </summary>
    Dim strTestType As String
    ''' <summary>
    ''' Key constant chosen by SendKeyIp, kept in a field so btnTest_Click can pass it to
    ''' frmTestResult.strKeyName after the send returns.
    ''' </summary>
    Dim strKey As String
    ''' <summary>
    ''' True when the last digital test was Bypass; SendDigital sets it and btnTest_Click copies it
    ''' into frmTestResult.blBypassTest, so SendDigital has to run first.
    ''' </summary>
    Dim blBp As Boolean
    ''' <summary>
    ''' Public so the opener can set it before the form is shown. It is read only in Test_Load, to
    ''' hide the shutdown relay checkbox and shutdown LED option when True, so changing it after
    ''' Load has no effect on the controls.
    ''' </summary>
    Public blSingleRelay As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declarations"
    Private Const ERROR_MSG_LOAD As String = "Model number and Sensor Type in vibration switch are {0} and {1}. Please select the same to start diagnostic."
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Asks for confirmation with Cancel as the default button, so pressing Enter keeps the
    ''' session; on OK it leaves diagnostic mode first and only then closes the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim objResult As DialogResult
        Try
            objResult = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), _
                                objGlobal.GetMessage("PROJ_NAME"), _
                                MessageBoxButtons.OKCancel, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2)

            If objResult = DialogResult.OK Then
                objGlobal.Exit_Diagnostic()
                Me.Close()
            End If

        Catch ex As Exception
            ' An error whose text equals the localized SEND_FAIL message closes the form; any
            ' other error is only shown and the form stays open. The match is on message text, so
            ' it depends on the throwing code using that same message.
            If ex.Message = objGlobal.GetMessage("SEND_FAIL") Then
                MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            Else
                MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the session in a fixed order: objects first, then the optional logo, then
    ''' GetConfiguration, then Enter_Diagnostic, so the configuration is read before diagnostic mode
    ''' is requested.
    ''' </summary>
    Private Sub Test_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            objFrmOverView = New frmOverView()
            objGlobal = New clsGlobal()

            'Load the logo image
            Try
                ' A missing or unreadable logo file is ignored so it cannot stop the form from
                ' loading.
                PictureBox1.Image = Image.FromFile(Common.clsCommon.g_strLogoPath)
            Catch ex As Exception
                'Do nothing
            End Try
            objGlobal.GetConfiguration()

            'Start diagonistic mode
            objGlobal.Enter_Diagnostic()

            'set relay ui
            If blSingleRelay Then
                ' When blSingleRelay is True, the shutdown relay checkbox and the shutdown LED
                ' option are hidden, leaving only the other relay and LED choices reachable.
                chkShut.Visible = False
                rdbShutLedOn.Visible = False
            Else
                chkShut.Visible = True
                rdbShutLedOn.Visible = True
            End If
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            ' Same rule as in btnCancel_Click: a SEND_FAIL error closes the form, any other error
            ' leaves it open, and the cursor is restored in both cases.
            If ex.Message = objGlobal.GetMessage("SEND_FAIL") Then
                MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            Else
                MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Category handlers share one pattern: checking a category enables its group box and clears
    ''' the selections in the other groups, so btnTest_Click never sees leftover choices from
    ''' another category. When the radio becomes unchecked, its group is disabled. This handler
    ''' leaves the relay checkboxes themselves untouched.
    ''' </summary>
    Private Sub rdbRelay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbRelay.CheckedChanged
        If rdbRelay.Checked = True Then
            grpRelay.Enabled = True
            'Clear other values
            ClearCurrent()
            ClearDigital()
            ClearDisplay()
            ClearKey()
            ClearPower()
            ClearLed()

        Else
            grpRelay.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears every group except the display group, whose single All On option keeps its state.
    ''' </summary>
    Private Sub rdbDisplay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDisplay.CheckedChanged
        If rdbDisplay.Checked = True Then
            grpDisplay.Enabled = True
            'Clear other values
            ClearRelays()
            ClearCurrent()
            ClearDigital()
            ClearKey()
            ClearPower()
            ClearLed()

        Else
            grpDisplay.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears every group except the current group, so a current level picked earlier stays
    ''' selected.
    ''' </summary>
    Private Sub rdbCurrent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbCurrent.CheckedChanged
        If rdbCurrent.Checked = True Then
            grpCurrent.Enabled = True
            'Clear other values
            ClearDigital()
            ClearDisplay()
            ClearKey()
            ClearRelays()
            ClearPower()
            ClearLed()
        Else
            grpCurrent.Enabled = False
        End If
    End Sub

    Private Sub rdbKey_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbKey.CheckedChanged
        If rdbKey.Checked = True Then
            grpKey.Enabled = True
            'Clear other values
            ClearCurrent()
            ClearDigital()
            ClearDisplay()
            ClearRelays()
            ClearPower()
            ClearLed()
        Else
            grpKey.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears every group except the digital group, so an earlier Bypass or Reset choice is kept.
    ''' </summary>
    Private Sub rdbDigital_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDigital.CheckedChanged
        If rdbDigital.Checked = True Then
            grpDigitalInp.Enabled = True
            'Clear other values
            ClearCurrent()
            ClearDisplay()
            ClearKey()
            ClearRelays()
            ClearPower()
            ClearLed()
        Else
            grpDigitalInp.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' chkAlarm and chkShut are kept mutually exclusive: checking one unchecks the other. The
    ''' cleared box raises its own CheckedChanged with Checked False, which does nothing, so the two
    ''' handlers do not call each other in a loop.
    ''' </summary>
    Private Sub chkAlarm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlarm.CheckedChanged
        If chkAlarm.Checked = True Then
            chkShut.Checked = False
        End If
    End Sub

    Private Sub chkShut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShut.CheckedChanged
        If chkShut.Checked = True Then
            chkAlarm.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the test for the checked category. Each category block tests its own radio
    ''' independently, calls its validator, and sends only if validation passes; a failed validation
    ''' has already shown SELECT_TEST and the block is skipped. Afterwards every group's selection
    ''' is cleared, so the next run needs a fresh choice, while the category radio itself stays
    ''' checked.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim blAlarm As Boolean
            Dim intTest As Integer = 0
            blAlarm = False
            ' Cleared before each run so a value from the previous test is not carried over.
            [Global].clsTestRes.g_strResult = String.Empty

            If rdbRelay.Checked = True Then
                If Validate_Relay() = True Then
                    ' SendRelay overwrites this with the alarm or shutdown message.
                    strTestType = rdbRelay.Text
                    SendRelay()
                End If
            End If

            If rdbDisplay.Checked = True Then
                If Validate_Display() = True Then
                    strTestType = rdbDisplay.Text
                    SendDisplay()
                End If
            End If

            If rdbDigital.Checked Then
                If Validate_Digital() = True Then
                    ' SendDigital replaces this, for example with "Testing Bypass status", and
                    ' that replacement is the text frmTestResult.strTest receives.
                    strTestType = rdbDigital.Text
                    SendDigital()
                    ' The result settings are assigned through the frmTestResult type name rather
                    ' than through objfrm, and only after the send, so blBp and strTestType
                    ' already hold this run's values.
                    Dim objfrm As New frmTestResult
                    ' Digital and key tests open the result form with blContinuous True; power and
                    ' self tests use False.
                    frmTestResult.blContinuous = True
                    frmTestResult.strTest = strTestType
                    frmTestResult.blDigital = True
                    frmTestResult.blBypassTest = blBp
                    objfrm.ShowDialog()

                End If
            End If

            If rdbCurrent.Checked = True Then
                If Validate_Current() = True Then
                    strTestType = rdbCurrent.Text
                    SendCurrentOp()
                End If
            End If

            If rdbKey.Checked = True Then
                If Validate_Key() = True Then
                    strTestType = rdbKey.Text
                    SendKeyIp()
                    ' strKeyName takes strKey, which SendKeyIp has just set. blBypassTest is not
                    ' assigned on this path.
                    Dim objfrm As New frmTestResult
                    frmTestResult.blContinuous = True
                    frmTestResult.strTest = strTestType
                    frmTestResult.strKeyName = strKey
                    frmTestResult.blDigital = False
                    objfrm.ShowDialog()
                End If
            End If

            If rdbPower.Checked = True Then
                If Validate_Power() = True Then
                    ' SendPower replaces this with the TEST_POWER message plus a voltage suffix
                    ' such as " 24 V".
                    strTestType = rdbPower.Text
                    SendPower()
                    Dim objfrm As New frmTestResult
                    frmTestResult.blContinuous = False
                    frmTestResult.strTest = strTestType
                    objfrm.ShowDialog()
                End If
            End If

            If rdbSelf.Checked = True Then

                ' The self test has no options, so there is no validator. strTestType is set from
                ' the radio text after SendSelf and is not overwritten.
                SendSelf()
                intTest = 1
                strTestType = rdbSelf.Text
                Dim objfrm As New frmTestResult
                frmTestResult.blContinuous = False
                frmTestResult.strTest = strTestType
                objfrm.ShowDialog()
            End If

            ' SendLed sets strTestType itself and opens no result form; its own confirmation
            ' dialog is the whole check.
            If rdbLED.Checked = True Then
                If Validate_Led() = True Then
                    SendLed()

                End If
            End If

            ' Reached only when nothing above threw, so after an error the operator's selections
            ' stay in place.
            ClearRelays()
            ClearCurrent()
            ClearDigital()
            ClearDisplay()
            ClearKey()
            ClearPower()
            ClearLed()
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "SendData Functions"
    ''' <summary>
    ''' Switches the chosen relay on, asks whether it switched, and switches it off on either
    ''' answer. The first argument of Diagnostic_SendRelay picks the relay (True for alarm, False
    ''' for shutdown), and the second is the state: True for the first call, False for the second.
    ''' Validate_Relay ensures one checkbox is checked, so strname is set.
    ''' </summary>
    Private Function SendRelay() As Boolean

        Try
            Dim blAlarm As Boolean = False
            Dim blDisplay As Boolean = False

            Dim strname As String = String.Empty
            If chkAlarm.Checked = True Then
                blAlarm = True
                strTestType = objGlobal.GetMessage("TEST_ALARM")
                strname = "Alarm Relay"
            ElseIf chkShut.Checked = True Then
                blAlarm = False
                strTestType = objGlobal.GetMessage("TEST_SHUT")
                strname = "Shut Down Relay"

            End If

            blDisplay = True

            'Send Relay -ON
            objGlobal.Diagnostic_SendRelay(blAlarm, blDisplay)

            'Now display confirmation
            Dim result As DialogResult
            result = MessageBox.Show(objGlobal.GetMessage("CONFIRM_RELAY"), _
                               objGlobal.GetMessage("PROJ_NAME"), _
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                blDisplay = False
                'Relay OFF
                objGlobal.Diagnostic_SendRelay(blAlarm, blDisplay)
            Else
                ' On No, the relay name, for example "Alarm Relay", is stored in
                ' clsCommon.g_strTestName before frmMessage is shown. The relay is switched off
                ' only after that dialog closes, and Me.Refresh repaints this form first.
                blDisplay = False
                clsCommon.g_strTestName = String.Empty
                clsCommon.g_strTestName = strname
                Dim objfrm As New frmMessage
                objfrm.ShowDialog()
                Me.Refresh()
                'Relay OFF
                objGlobal.Diagnostic_SendRelay(blAlarm, blDisplay)
            End If
            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function
    ''' <summary>
    ''' All On is the only display option, and Validate_Display requires it, so when called from
    ''' btnTest_Click the all-on string is what is sent first.
    ''' </summary>
    Private Function SendDisplay() As Boolean
        Try
            Dim result As DialogResult
            Dim strTempRet, strname, strtestvalue As String
            Dim strDisplay As String = String.Empty
            strtestvalue = objGlobal.GetMessage("TEST_DISPLAY")
            If rdbAllOn.Checked = True Then
                'All On 
                strTempRet = " all on"
                strDisplay = clsConstants.g_strAllOn
                strname = "All On"
            End If

            'Make the blocks and 7 segment 'ON' 
            objGlobal.Diagnostic_Display(strDisplay)
            result = MessageBox.Show(objGlobal.GetMessage("CONFIRM_DISPLAY_ALL"), _
                              objGlobal.GetMessage("PROJ_NAME"), _
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' The display is set to all off right after the answer and before any failure dialog,
            ' so it does not stay lit while frmMessage is open.
            strTempRet = " all off"
            strDisplay = clsConstants.g_strAllOff

            objGlobal.Diagnostic_Display(strDisplay)

            ' Only a No answer records "All Display On" as the failed test and shows frmMessage.
            If result = DialogResult.No Then
                clsCommon.g_strTestName = String.Empty
                clsCommon.g_strTestName = "All Display On"
                Dim objfrm As New frmMessage
                objfrm.ShowDialog()
                Me.Refresh()
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Bypass sends True. Reset leaves the local Boolean at its default False and sends that.
    ''' Validate_Digital ensures one of the two is checked, so the Else branch means Reset.
    ''' </summary>
    Private Function SendDigital() As Boolean
        Try
            Dim intDigitalInput As Boolean
            Dim strResult As String = String.Empty
            If rdbBypass.Checked = True Then
                strTestType = "Testing Bypass status"
                intDigitalInput = True
                blBp = True
            Else
                strTestType = "Testing Reset status"
                blBp = False
            End If

            objGlobal.Diagnostic_Digital(intDigitalInput)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Drives the current output to the chosen level and asks the operator to confirm it with a
    ''' hard-coded question. It then sets the output back to the g_strFour constant whichever answer
    ''' is given.
    ''' </summary>
    Private Function SendCurrentOp() As Boolean
        Try
            Dim strCurrent As String = String.Empty
            Dim strTempRet As String
            Dim strResult As String
            strTempRet = String.Empty
            strResult = String.Empty
            strTestType = objGlobal.GetMessage("TEST_CURRENT")
            If rdbFour.Checked = True Then
                strCurrent = clsConstants.g_strFour
                strTempRet = " 4mA"
                strResult = "Confirm current output generated is 4mA?"
            ElseIf rdbEight.Checked = True Then
                strCurrent = clsConstants.g_strEight
                strTempRet = " 8mA"
                strResult = "Confirm current output generated is 8mA?"
            ElseIf rdbTwelve.Checked = True Then
                strCurrent = clsConstants.g_strTwelve
                strTempRet = " 12mA"
                strResult = "Confirm current output generated is 12mA?"
            ElseIf rdbSixteen.Checked = True Then
                strCurrent = clsConstants.g_strSixteen
                strTempRet = " 16mA"
                strResult = "Confirm current output generated is 16mA?"
            ElseIf rdbTwenty.Checked = True Then
                strCurrent = clsConstants.g_strTwenty
                strTempRet = " 20mA"
                strResult = "Confirm current output generated is 20mA?"
            End If

            ' The suffix keeps its leading space, so the label reads as the TEST_CURRENT text
            ' followed by, for example, " 12mA".
            strTestType = strTestType & strTempRet
            objGlobal.Diagnostic_Current(strCurrent)

            Dim rst As DialogResult
            rst = MessageBox.Show(strResult, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rst = DialogResult.Yes Then
                ' The output returns to g_strFour on both branches; with 4mA selected, the same
                ' value is sent twice.
                objGlobal.Diagnostic_Current(clsConstants.g_strFour)
            Else
                clsCommon.g_strTestName = String.Empty
                ' With rdbTwelve checked, the stored name is "Current Output" + " 12mA" = "Current
                ' Output 12mA".
                clsCommon.g_strTestName = "Current Output" + strTempRet.ToString()

                Dim objfrm As New frmMessage
                objfrm.ShowDialog()
                Me.Refresh()
                ' The reset happens only after frmMessage closes, so the output stays at the
                ' tested level while the failure dialog is open.
                objGlobal.Diagnostic_Current(clsConstants.g_strFour)
            End If
            Return True
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends the chosen key constant and stores the same constant in strKey for the result form. No
    ''' confirmation is asked here because btnTest_Click opens frmTestResult next.
    ''' </summary>
    Private Function SendKeyIp() As Boolean
        Try
            Dim strKeyFunc As String = String.Empty
            If rdbMenu.Checked = True Then

                strKeyFunc = clsConstants.g_strMenu
                strKey = clsConstants.g_strMenu
            ElseIf rdbEnterKey.Checked = True Then

                strKeyFunc = clsConstants.g_strEnter
                strKey = clsConstants.g_strEnter
            ElseIf rdbDownArrow.Checked = True Then

                strKeyFunc = clsConstants.g_strDown
                strKey = clsConstants.g_strDown
            ElseIf rdbRightArrow.Checked = True Then

                strKeyFunc = clsConstants.g_strRight
                strKey = clsConstants.g_strRight
            End If
            objGlobal.Diagnostic_Key(strKeyFunc)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Maps rdb24V to "24" and anything else to "3.3", and appends the matching label, for example
    ''' " 24 V", to the TEST_POWER message that frmTestResult receives.
    ''' </summary>
    Private Function SendPower() As Boolean
        Try
            Dim strPower As String = String.Empty
            strTestType = objGlobal.GetMessage("TEST_POWER")
            If rdb24V.Checked = True Then
                strPower = "24"
                strTestType = strTestType & " 24 V"
            Else
                strPower = "3.3"
                strTestType = strTestType & " 3.3 V"
            End If
            objGlobal.Diagnostic_Power(strPower)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Turns one LED on, asks the operator to confirm its colour, and turns it off with the same
    ''' strLedColor on both answers. strLedColor is what Diagnostic_Led receives, while strTestName
    ''' is used only for the failure message.
    ''' </summary>
    Private Sub SendLed()
        Try
            Dim blShut As Boolean
            Dim blAlarm As Boolean
            Dim blBypass As Boolean
            Dim Result As DialogResult
            Dim strTestName As String = ""
            Dim strOnOrOff As String = ""
            Dim strLedColor As String = String.Empty
            Dim strMsg As String = String.Empty

            ' The five options map to the LED identifiers "Bypass", "Alarm", "Shut", "Sensor ok"
            ' and "Sensor not ok". The shutdown option is hidden by Test_Load when blSingleRelay
            ' is True.
            If rdbBypassOn.Checked Then
                blAlarm = True
                blShut = False
                blBypass = True
                strTestName = "Bypass LED"
                strLedColor = "Bypass"
                strOnOrOff = "on"
                strTestType = "Testing LED for Bypass On"
                strMsg = "Confirm the BYP LED is red?"
            ElseIf rdbAlarmOn.Checked Then
                blAlarm = False
                blShut = False
                blBypass = True
                strTestName = "Alarm LED"
                strLedColor = "Alarm"
                strOnOrOff = "on"
                strTestType = "Testing LED for Alarm on"
                strMsg = "Confirm the ALM LED is yellow?"
            ElseIf rdbShutLedOn.Checked Then
                strTestName = "Shut Down LED"
                strOnOrOff = "on"
                strLedColor = "Shut"
                strTestType = "Testing LED for shutdown on"
                strMsg = "Confirm the ALM LED is red?"

            ElseIf rdbSensorOkOn.Checked Then
                strTestName = "Sensor ok LED"
                strOnOrOff = "on"
                strTestType = "Testing LED for sensor ok on"
                strLedColor = "Sensor ok"
                strOnOrOff = "on"
                strTestType = "Testing LED for sensor ok on"
                strMsg = "Confirm the OK LED is green?"

            ElseIf rdbsensornoton.Checked Then
                strTestName = " Sensor not ok LED"
                strOnOrOff = "on"
                strLedColor = "Sensor not ok"
                strTestType = "Testing LED for sensor not ok on"
                strMsg = "Confirm the OK LED is red?"
            End If

            objGlobal.Diagnostic_Led(strLedColor, strOnOrOff)

            Result = MessageBox.Show(strMsg, objGlobal.GetMessage("PROJ_NAME"), _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Yes returns right after switching the LED off, so the code after this If runs only
            ' on No.
            If Result = DialogResult.Yes Then
                strOnOrOff = "off"
                objGlobal.Diagnostic_Led(strLedColor, strOnOrOff)
                Exit Sub
            Else
                clsCommon.g_strTestName = String.Empty
                ' strOnOrOff is still "on" here, so the Alarm option stores "Alarm LED on". The
                ' sensor-not-ok name starts with a space, giving " Sensor not ok LED on".
                clsCommon.g_strTestName = strTestName.ToString() + " " + strOnOrOff.ToString()
                Dim objfrm As New frmMessage
                objfrm.ShowDialog()
                Me.Refresh()
                ' The LED is switched off after frmMessage closes, so it stays lit while the
                ' failure dialog is shown.
                strOnOrOff = "off"
                objGlobal.Diagnostic_Led(strLedColor, strOnOrOff)
            End If


            strTestName = strTestName
        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Asks first and calls Diagnostic_SensorOk only on Yes, returning True. No returns False
    ''' without contacting the device.
    ''' </summary>
    Private Function SendSensor() As Boolean
        Dim result As DialogResult
        Try
            result = MessageBox.Show(objGlobal.GetMessage("CONFIRM_SENSOR"), _
                                 objGlobal.GetMessage("PROJ_NAME"), _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                objGlobal.Diagnostic_SensorOk()
                Return True

            End If
            Return False
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' SendSelf and SendTemp pass straight through to clsGlobal, and any error propagates to the
    ''' caller.
    ''' </summary>
    Private Sub SendSelf()
        Try
            objGlobal.Diagnostic_Selftest()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub SendTemp()
        Try
            objGlobal.Diagnostic_Temperature()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub
#End Region

#Region "Clear Functions"
    ''' <summary>
    ''' Unchecking chkAlarm or chkShut here raises their CheckedChanged handlers, which ignore the
    ''' False state.
    ''' </summary>
    Private Sub ClearRelays()
        chkAlarm.Checked = False
        chkShut.Checked = False

    End Sub

    Private Sub ClearKey()
        rdbMenu.Checked = False
        rdbEnterKey.Checked = False
        rdbDownArrow.Checked = False
        rdbRightArrow.Checked = False

    End Sub

    Private Sub ClearCurrent()
        rdbFour.Checked = False
        rdbEight.Checked = False
        rdbTwelve.Checked = False
        rdbSixteen.Checked = False
        rdbTwenty.Checked = False
    End Sub

    ''' <summary>
    ''' The display and power groups each clear only one option: All On and 24V.
    ''' </summary>
    Private Sub ClearDisplay()
        rdbAllOn.Checked = False
    End Sub

    Private Sub ClearDigital()
        rdbBypass.Checked = False
        rdbReset.Checked = False
    End Sub

    Private Sub ClearPower()
        rdb24V.Checked = False
    End Sub

    Private Sub ClearLed()
        rdbAlarmOn.Checked = False
        rdbBypassOn.Checked = False
        rdbShutLedOn.Checked = False
        rdbsensornoton.Checked = False
        rdbSensorOkOn.Checked = False
    End Sub
#End Region

#Region "Validation methods"

    ''' <summary>
    ''' Unlike the other validators, this one also checks rdbRelay. If that radio were not checked,
    ''' blReturn would keep its default False and no message would appear. btnTest_Click calls it
    ''' only when rdbRelay is checked, so the inner check passes there.
    ''' </summary>
    Private Function Validate_Relay() As Boolean
        Try
            Dim blReturn As Boolean
            If rdbRelay.Checked = True Then
                If chkAlarm.Checked = False And chkShut.Checked = False Then
                    blReturn = False
                    MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                Else
                    blReturn = True
                End If
            End If
            Return (blReturn)
        Catch ex As Exception
            ' Each validator rewraps errors in a new Exception with the same text, so
            ' btnTest_Click shows the original message.
            Throw New Exception(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Passes only when All On, the sole display option, is selected.
    ''' </summary>
    Private Function Validate_Display() As Boolean
        Try
            Dim blReturn As Boolean
            If rdbAllOn.Checked = False Then
                MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                blReturn = False
            Else
                blReturn = True
            End If
            Return blReturn
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The validators follow one rule: show SELECT_TEST and return False when no option in the
    ''' group is checked, and return True otherwise.
    ''' </summary>
    Private Function Validate_Current() As Boolean
        Try
            Dim blReturn As Boolean
            If rdbFour.Checked = False And rdbEight.Checked = False And _
                rdbTwelve.Checked = False And rdbSixteen.Checked = False And _
                rdbTwenty.Checked = False Then
                MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                blReturn = False
            Else
                blReturn = True
            End If
            Return blReturn
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Private Function Validate_Digital() As Boolean
        Try
            Dim blReturn As Boolean
            If rdbBypass.Checked = False And rdbReset.Checked = False Then
                MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                blReturn = False
            Else
                blReturn = True
            End If
            Return blReturn
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Private Function Validate_Key() As Boolean
        Try
            Dim blReturn As Boolean
            If rdbMenu.Checked = False And rdbEnterKey.Checked = False And rdbDownArrow.Checked = False _
                    And rdbRightArrow.Checked = False Then
                MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                blReturn = False
            Else
                blReturn = True
            End If
            Return blReturn
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Only rdb24V is checked, so the power group passes validation only with that option selected.
    ''' </summary>
    Private Function Validate_Power() As Boolean
        Try
            Dim blReturn As Boolean
            If rdb24V.Checked = False Then
                MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                blReturn = False
            Else
                blReturn = True
            End If
            Return blReturn
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Private Function Validate_Led() As Boolean
        Try
            Dim blReturn As Boolean
            If rdbAlarmOn.Checked = False And rdbBypassOn.Checked = False And rdbShutLedOn.Checked = False And rdbsensornoton.Checked = False And rdbSensorOkOn.Checked = False Then
                MessageBox.Show(objGlobal.GetMessage("SELECT_TEST"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                blReturn = False
            Else
                blReturn = True
            End If
            Return blReturn
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

#Region "Check Changed Events"
    ''' <summary>
    ''' Clears every group except power before enabling the power group.
    ''' </summary>
    Private Sub rdbPower_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbPower.CheckedChanged
        If rdbPower.Checked = True Then
            ClearRelays()
            ClearCurrent()
            ClearDigital()
            ClearDisplay()
            ClearKey()
            ClearLed()
            grpPower.Enabled = True
        Else
            grpPower.Enabled = False
        End If
    End Sub

    Private Sub rdbLED_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbLED.CheckedChanged
        If rdbLED.Checked = True Then
            grpLed.Enabled = True
            ClearRelays()
            ClearCurrent()
            ClearDigital()
            ClearDisplay()
            ClearKey()
            ClearPower()
        Else
            grpLed.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The self test has no options group, so this handler only clears the others.
    ''' </summary>
    Private Sub rdbSelf_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbSelf.CheckedChanged
        If rdbSelf.Checked = True Then
            ClearRelays()
            ClearDigital()
            ClearDisplay()
            ClearKey()
            ClearLed()
            ClearPower()
            ClearCurrent()
        End If
    End Sub


    Private Sub rdbSensorOk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub rdbTemp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region

#Region "others"


    ''' <summary>
    ''' Builds "&lt;name&gt; test has failed", for example "Power test has failed", and shows it as
    ''' an error.
    ''' </summary>
    Private Sub Test_Failed(ByVal strTest As String)
        Dim strMessage As String
        strMessage = strTest & " test has failed"
        MessageBox.Show(strMessage, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub Test_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub
    Private Sub rdb24V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb24V.Click

    End Sub
#End Region

End Class
