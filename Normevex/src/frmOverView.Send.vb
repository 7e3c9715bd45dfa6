' Handles the send side of the configuration screen: it resets and checks the sensitivity,
' full-scale, trip and shutdown fields, sends the configuration to the switch, and loads templates
' from the menu. btnSend_Click finds the COM port and confirms that the switch reports ready,
' retrying once after a wait. It then calls SendConfigValues, which validates the form, parses
' clsTestRes.g_strResult to compare model and sensor type, copies the numeric fields into shared
' variables and calls objGlobal.SendValues. Shared flags such as blLoaded, g_blConfigLoaded and
' g_blLoadTemplateMenuClick link these handlers to the template loader and to each other.
Imports System.IO
Imports Microsoft.Win32
Imports System.Reflection.Assembly
Imports Common
Imports Common.clsCommon
Imports Common.clsConstants
Imports [Global]

Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"

#End Region

#Region "Form Level Variables"

#End Region

    ''' <summary>
    ''' Format text for every model or sensor mismatch thrown in SendConfigValues: {0} takes
    ''' g_strModelNo and {1} takes g_strSensorIpType.
    ''' </summary>
    Private Const ERROR_MSG_SEND As String = "Model number and Sensor Type in vibration switch are {0} and {1}. Please select the same to send configuration to the switch."

    ''' <summary>
    ''' Returns the form to its empty state: hides the device panel and configuration group, then
    ''' docks grpNone to fill the form and brings it to the front.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            pnlDeviceInfo.Visible = False
            If grpConfiguration.Visible Then
                grpConfiguration.Visible = False
            End If
            grpNone.Visible = True
            grpNone.Dock = DockStyle.Fill
            grpNone.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' mnuSend is disabled and the overview and template flags are cleared before the prompt,
        ' so this happens even when the user answers Cancel; only the hiding of the configuration
        ' group depends on OK.
        Try
            mnuSend.Enabled = False
            ClearErrors()
            
            blOverViewSelected = False
            blLoadTemp = False
            If MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                ClearErrors()
                grpConfiguration.Visible = False
                grpNone.Visible = True
                grpNone.Dock = DockStyle.Fill
                grpNone.BringToFront()
                mnuSaveTemp.Enabled = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every edit, including the programmatic Clear below, which raises TextChanged again
    ''' with empty text.
    ''' </summary>
    Private Sub txtSensitivity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSensitivity.TextChanged
        Try
            ' Text that fails the ValidateWithReg format check is reported and cleared, but the
            ' handler still continues to the conversion below.
            If Not objGlobal.ValidateWithReg(txtSensitivity.Text) Then
                MessageBox.Show(objGlobal.GetMessage("ONE_DIGIT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSensitivity.Clear()
                txtSensitivity.Focus()
            End If

            ErrorProvider1.SetError(txtSensitivity, "")
            ' Blanks the dependent range and level fields unless a template is loading (blLoaded),
            ' so that a typed sensitivity never leaves stale derived values.
            ResetOnSensitivity()

            strSensUnit = cmbSensUnit.Text
            dblSens = Convert.ToDouble(txtSensitivity.Text)
            strSensorType = cmbSensorIpType.Text
            ' The value is judged together with the unit and sensor input type, so one number can
            ' be valid for one unit and flagged INCORRECT_VALUE for another.
            If Not objGlobal.ValidateSensitivity(strSensUnit, dblSens, strSensorType) Then
                ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("INCORRECT_VALUE"))
            End If

            UpdateFullScaleRange()

        Catch ex As Exception
           
        End Try
    End Sub

    ''' <summary>
    ''' Clicking into the sensitivity box clears its error marker and the dependent fields before
    ''' the user starts typing.
    ''' </summary>
    Private Sub txtSensitivity_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSensitivity.MouseDown
        Try
            ErrorProvider1.SetError(txtSensitivity, "")
            ResetOnSensitivity()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the full-scale, low-range, trip and shutdown boxes. It is skipped while blLoaded is
    ''' True, so that sensitivity changes raised during template loading leave the loaded values in
    ''' place. Any error is passed up to the calling handler.
    ''' </summary>
    Private Sub ResetOnSensitivity()
        Try

            If Not blLoaded Then
                txtFullScale.Clear()
                txtLowRange.Clear()
                txtTripLevels.Clear()
                txtShutDown.Clear()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' A change of measurement choice invalidates the derived levels, so they are cleared. The
    ''' error shown on rdbPeak is removed as well.
    ''' </summary>
    Private Sub rdbRMS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ResetTripLevels()
            ErrorProvider1.SetError(rdbPeak, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ResetOnSensitivity, this clears unconditionally and leaves txtLowRange alone. Any
    ''' exception is passed up to the caller.
    ''' </summary>
    Private Sub ResetTripLevels()
        Try
            txtFullScale.Clear()
            txtTripLevels.Clear()
            txtShutDown.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Derives default trip and shutdown levels as 50% and 70% of full scale. For example, a full
    ''' scale of 10 gives 5.0 and 7.0.
    ''' </summary>
    Private Sub txtFullScale_TextChanged_Old(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim dblLo As Double = 0.0
            ErrorProvider1.SetError(txtFullScale, "")
            If Not ValidateTwo_FullScale(txtFullScale.Text) Then
                MessageBox.Show(objGlobal.GetMessage("INVALID_FS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtFullScale.Clear()
                txtFullScale.Focus()
                Exit Sub
            End If

            If Not txtFullScale.Text = String.Empty Then
                ' A lone "-" or "." is accepted as an unfinished entry: dblFS becomes 0 and the
                ' defaults are not recomputed.
                If txtFullScale.Text = "-" Or txtFullScale.Text = "." Then
                    dblFS = 0.0
                Else
                    dblFS = Convert.ToDouble(txtFullScale.Text)
                    dblTrip = ((50 * dblFS) / 100)
                    dblShut = ((70 * dblFS) / 100)
                    txtTripLevels.Text = Format(dblTrip, "0.0")
                    txtShutDown.Text = Format(dblShut, "0.0")
                End If

                ' For a custom sensor, the percentages apply to the span above the low range. With
                ' full scale 10 and low 2, the span is 8, so trip is 2 + 4 = 6.0 and shutdown is 2
                ' + 5.6 = 7.6. This also runs when dblFS was set to 0 above: with low 2, the span
                ' is -2, giving 1.0 and 0.6.
                If blCustom = True Then
                    dblLo = GetValue(txtLowRange.Text)
                    Dim dblNew As Double
                    dblNew = dblFS - (dblLo)
                    dblTrip = ((50 / 100) * (dblNew)) + dblLo
                    dblShut = ((70 / 100) * (dblNew)) + dblLo
                    txtTripLevels.Text = Format(dblTrip, "0.0")
                    txtShutDown.Text = Format(dblShut, "0.0")
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtShutDown_TextChanged_Old(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim dblLo As Double = 0.0
            Dim dbltrip As Double = 0.0
            Dim dbltemp As Double = 0.0
            Dim dblS, dblF As Double
            dblF = 0.0
            ' Shutdown is only checked on units with two relays; with a single relay the field is
            ' ignored here.
            If g_blSingleRelay = False Then
                If Not objGlobal.ValidateWithReg(txtShutDown.Text) Then
                    MessageBox.Show(objGlobal.GetMessage("INVALID_SHUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtShutDown.Clear()
                    txtShutDown.Focus()
                Else
                    dblS = GetValue(txtShutDown.Text)
                    dblF = GetValue(txtFullScale.Text)
                    Dim dblLim As Double
                    dblLim = 90 / 100 * dblFS
                    If g_blCustomSelected Or cmbSensorUnit.Text = g_strCustom Then
                        dblLo = GetValue(txtLowRange.Text)
                    Else
                        dblLo = 0
                    End If
                    dbltrip = GetValue(txtTripLevels.Text)
                    ' The digit-count check is made on txtFullScale.Text with ValidateTwo_Shut,
                    ' and a failure clears the shutdown box.
                    If Not ValidateTwo_Shut(txtFullScale.Text) Then
                        MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtShutDown.Clear()
                        txtShutDown.Focus()
                    End If
                End If

                ' The error marker is cleared whether or not either check failed.
                ErrorProvider1.SetError(txtShutDown, "")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtTripLevels_TextChanged_Old(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim dblLo As Double = 0.0
            Dim dblF As Double
            dblF = 0

            Dim dblTrip As Double
            ' An entry that fails the format check is cleared, refocused and reported, and the
            ' handler exits before any further checks.
            If Not objGlobal.ValidateWithReg(txtTripLevels.Text) Then
                MessageBox.Show(objGlobal.GetMessage("INVALID_ALARM"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTripLevels.Clear()
                txtTripLevels.Focus()
                Exit Sub
            End If
            dblTrip = GetValue(txtTripLevels.Text)
            dblF = GetValue(txtFullScale.Text)
            Dim dblLim As Double
            dblLim = 90 / 100 * dblFS
            If g_blCustomSelected Or cmbSensorUnit.Text = g_strCustom Then
                dblLo = GetValue(txtLowRange.Text)
            End If
            ' As in the shutdown handler, the digit check uses the full-scale text and a failure
            ' clears the trip box.
            If Not ValidateTwo_Alarm(txtFullScale.Text) Then
                MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTripLevels.Clear()
                txtTripLevels.Focus()
            End If

            ErrorProvider1.SetError(txtTripLevels, "")

            ErrorProvider1.SetError(txtTripLevels, "")

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region "Method To Send Values"

    ''' <summary>
    ''' Drives one full send: port detection, a ready check with one delayed retry, the
    ''' configuration send, and a timing entry in the log file. The button stays disabled for the
    ''' whole run, which can last more than two minutes because of the waits.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim blSwitchNotFound As Boolean = False
            Dim iStatus As Integer = 0

            g_strProgressLabel = String.Empty
            btnSend.Enabled = False
            Dim blSwitchStatus As Boolean = False
            ' The detected port is stored in clsTestRes.g_strCOM, where the objGlobal send
            ' commands can read it.
            Dim strComPort As String = objGlobal.Detect()
            clsTestRes.g_strCOM = strComPort
            ' In VB, a Nothing string compares equal to "", so a Nothing from Detect also counts
            ' as no switch. iStatus 1 selects the USB communication message below.
            If strComPort = "" Or strComPort = String.Empty Then
                blSwitchNotFound = True
                iStatus = 1

            End If
            txtStatus.Visible = True
            txtStatus.Text = "Verify if switch is ready"
            txtStatus.Refresh()
            Dim bResult As Boolean
            ' The switch counts as ready only when the command succeeds and the reply text is
            ' exactly "Switch is Ready."; any other reply or a failed command leads to the single
            ' retry.
            If blSwitchNotFound = False Then
                bResult = objGlobal.SendCommand_ToCheckReady()
                If bResult = True Then
                    If clsTestRes.g_strResult = "Switch is Ready." Then
                        blSwitchStatus = True
                    Else
                        blSwitchStatus = False
                        ' One retry after a 50-second wait, in which the window keeps painting but
                        ' takes no input. The port is detected again and clsTestRes.g_strCOM
                        ' updated, so the retry uses whatever port Detect reports now.
                        WaitResponding(50000)
                        strComPort = objGlobal.Detect()
                        clsTestRes.g_strCOM = strComPort
                        If objGlobal.SendCommand_ToCheckReady() Then
                            If clsTestRes.g_strResult = "Switch is Ready." Then
                                blSwitchStatus = True
                            End If
                        Else
                            blSwitchStatus = False
                        End If
                    End If
                Else
                    ' The command itself failed, so this takes the same 50-second wait, port
                    ' re-detection and single retry as the wrong-reply case.
                    blSwitchStatus = False
                    WaitResponding(50000)
                    strComPort = objGlobal.Detect()
                    clsTestRes.g_strCOM = strComPort
                    If objGlobal.SendCommand_ToCheckReady() Then
                        If clsTestRes.g_strResult = "Switch is Ready." Then
                            blSwitchStatus = True
                        End If
                    Else
                        blSwitchStatus = False
                    End If
                End If

            End If

            objGlobal.WriteLogFile("---------------------------------------------------------------------")
            objGlobal.WriteLogFile("Start Time For Config: " & DateTime.Now.ToString())
            ' Converting Now to text and back drops fractions of a second, so the logged duration
            ' is in whole seconds.
            Dim dtAfterSend As Date = CDate(DateTime.Now.ToString())
            If blSwitchNotFound = False Then
                If blSwitchStatus Then
                    ' g_blNextOnFinal is passed ByRef. SendConfigValues sets it to True whenever
                    ' it returns or throws, including when validation fails or the user declines
                    ' to send.
                    SendConfigValues(g_blNextOnFinal)
                Else
                    ' When g_iExceptionNumber is 930, an extra message is shown before the general
                    ' not-ready message.
                    If g_iExceptionNumber = 930 Then
                        MessageBox.Show("Exception Occurred while sending Switch Ready Command to Switch...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    MessageBox.Show("Switch is not ready...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If iStatus = 1 Then
                    MessageBox.Show("Switch USB Communication Error...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            objGlobal.WriteLogFile("End Time For Config: " & DateTime.Now.ToString())
            Dim dtAfter As Date = CDate(DateTime.Now.ToString())
            Dim delta As TimeSpan = dtAfter.Subtract(dtAfterSend)
            ' Minutes and Seconds are components of the TimeSpan, not totals, so a run of 1 h 2
            ' min 5 s is logged as 2 Minutes 5 Seconds.
            objGlobal.WriteLogFile("Time Required is: " & delta.Minutes.ToString() & " Minutes " & delta.Seconds.ToString() & " Seconds ")
            objGlobal.WriteLogFile("---------------------------------------------------------------------")

            Cursor = Cursors.Arrow
            btnSend.Enabled = True
            txtStatus.Text = ""
            txtStatus.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor = Cursors.Arrow
            btnSend.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns the result of objGlobal.SendValues and passes any exception to the caller.
    ''' </summary>
    Private Function SendtoSwitch() As Boolean

        Try
            Return objGlobal.SendValues()

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Method To Send Config Values"

    ''' <summary>
    ''' Nothing is sent unless ValidateAllValues passes. blSent is set False on entry and True on
    ''' every exit, normal or by exception, so the caller's flag only shows that the attempt has
    ''' ended. The Boolean return value is never assigned.
    ''' </summary>
    Private Function SendConfigValues(ByRef blSent As Boolean) As Boolean

        Try
            Cursor = Cursors.WaitCursor
            blSent = False
            If ValidateAllValues() Then
                ' The configuration is read from the switch only once per successful send cycle.
                ' The flag is reset after a completed send and after a template load, which forces
                ' a fresh read next time.
                If Not g_blConfigLoaded Then
                    objGlobal.GetConfiguration()
                    g_blConfigLoaded = True
                End If
                Dim blMsgCheck As Boolean
                If Not clsTestRes.g_strResult = String.Empty Then
                    objGlobal.ParseConfiguration(clsTestRes.g_strResult)
                    Dim strExceptionMsg As String
                    Dim blSendFlag As Boolean = False
                    ' The switch and the form must agree on the model flag: both set or both clear
                    ' allows sending, and either mismatch throws an ApplicationException that
                    ' btnSend_Click reports.
                    If g_blModelNumber_SR And g_blModelNumberSelected_SR Then
                        blSendFlag = True
                    ElseIf g_blModelNumber_SR And Not g_blModelNumberSelected_SR Then
                        blSendFlag = False
                        strExceptionMsg = String.Format(ERROR_MSG_SEND, g_strModelNo, g_strSensorIpType)
                        Throw New System.ApplicationException(strExceptionMsg)
                    ElseIf Not g_blModelNumber_SR And g_blModelNumberSelected_SR Then
                        blSendFlag = False
                        strExceptionMsg = String.Format(ERROR_MSG_SEND, g_strModelNo, g_strSensorIpType)
                        Throw New System.ApplicationException(strExceptionMsg)
                    ElseIf Not g_blModelNumber_SR And Not g_blModelNumberSelected_SR Then
                        blSendFlag = True
                    End If
                    If blSendFlag Then
                        ' Even when the model flags agree, the internal accelerometer must be
                        ' selected on both sides or on neither. For example, a switch reporting
                        ' g_strInternalAcc while the form selects another sensor is rejected.
                        If g_strSensorIpType = g_strInternalAcc And Not g_strSensorSelected = g_strInternalAcc Then
                            strExceptionMsg = String.Format(ERROR_MSG_SEND, g_strModelNo, g_strSensorIpType)
                            Throw New System.ApplicationException(strExceptionMsg)
                        ElseIf Not g_strSensorIpType = g_strInternalAcc And g_strSensorSelected = g_strInternalAcc Then
                            strExceptionMsg = String.Format(ERROR_MSG_SEND, g_strModelNo, g_strSensorIpType)
                            Throw New System.ApplicationException(strExceptionMsg)
                        End If
                    End If

                End If

                ' The text boxes are converted again here, after validation, so the shared values
                ' sent are exactly what is displayed.
                dblFS = Convert.ToDouble(txtFullScale.Text)
                dblTrip = Convert.ToDouble(txtTripLevels.Text)
                ' Single-relay units have no shutdown level, so 0 is stored in its place.
                If g_blSingleRelay = False Then
                    dblShut = Convert.ToDouble(txtShutDown.Text)
                Else
                    dblShut = 0
                End If

                dblPower = Convert.ToDouble(txtPowerUpDelay.Text)
                dblTripDelay = Convert.ToDouble(txtTripTimeDelay.Text)

                ' Parameters are saved before the confirmation prompt, so they are kept even if
                ' the user cancels the send.
                Call SaveConfigParams()
                If MessageBox.Show(objGlobal.GetMessage("SEND_CONFIG"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                    Me.Refresh()
                    Me.Cursor = Cursors.WaitCursor
                    txtStatus.Text = "Sending configuration ..."
                    txtStatus.Refresh()
                    Me.Refresh()
                    Me.Cursor = Cursors.WaitCursor
                    ' g_blBackOnFinal records whether SendValues reported success. The final
                    ' message also needs g_blSendFail to be clear.
                    If objGlobal.SendValues() Then
                        g_blBackOnFinal = True
                        txtStatus.Text = "Sending configuration completed."
                        txtStatus.Refresh()
                    Else
                        g_blBackOnFinal = False
                        txtStatus.Text = "Sending configuration failed."
                        txtStatus.Refresh()
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    txtStatus.Text = "Please wait switch is getting updated..."
                    txtStatus.Refresh()
                    ' Thread.Sleep blocks the UI thread for 50 s and then 10 s, whatever the send
                    ' result. The Refresh calls before each wait are what get the status text
                    ' painted.
                    Threading.Thread.Sleep(50000)
                    txtStatus.Text = "Switch is updated..."
                    txtStatus.Refresh()
                    Threading.Thread.Sleep(10000)
                    Cursor = Cursors.Arrow
                    ' On success the configuration flag is reset so the next send reads the switch
                    ' again. On failure mnuSend is re-enabled so the user can retry from the menu.
                    If g_blBackOnFinal And Not g_blSendFail Then
                        MessageBox.Show(objGlobal.GetMessage("SENT_COMPLETE"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        blMsgCheck = True
                        g_blConfigLoaded = False
                    Else
                        blMsgCheck = False
                        MessageBox.Show(objGlobal.GetMessage("SEND_FAIL"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        mnuSend.Enabled = True
                    End If
                End If

            End If

            blSent = True
            Cursor = Cursors.Arrow

        Catch ex As Exception
            blSent = True
            Cursor = Cursors.Arrow
            Throw ex
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Does the same as Button1_Click: hides the device panel and configuration group and shows
    ''' grpNone across the whole form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            pnlDeviceInfo.Visible = False
            If grpConfiguration.Visible Then
                grpConfiguration.Visible = False
            End If
            grpNone.Visible = True
            grpNone.Dock = DockStyle.Fill
            grpNone.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opening the Template menu enables both its Load and Save items, whatever their earlier
    ''' state.
    ''' </summary>
    Private Sub mnuTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTemplate.Click
        Try
            mnuLoadtemp.Enabled = True
            mnuSaveTemp.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuLoadtemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadtemp.Click
        Try
            ' Clears the secondary result buffer and marks that a menu-driven load is in progress.
            ' Every exit path below resets the flag.
            clsTestRes.g_strResult_2 = String.Empty
            OpenFileDialog1.Reset()
            g_blLoadTemplateMenuClick = True

            Dim strDefaultTempPath As String = String.Empty
            ' Templates are looked up in a Default_Templates folder under g_strPath, or under the
            ' separate constant path when the two differ.
            If g_strConstantPathForLoadDefaultTemplate = g_strPath Then
                strDefaultTempPath = g_strPath + "\Default_Templates\"
            Else
                strDefaultTempPath = g_strConstantPathForLoadDefaultTemplate + "\Default_Templates\"
            End If

            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            OpenFileDialog1.Title = "Open a Template"
            OpenFileDialog1.InitialDirectory = strDefaultTempPath
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                templateName = OpenFileDialog1.FileName

                ClearErrors()
                If File.Exists(templateName) Then
                    ' blLoaded is True only while LoadDefaultValues runs, so that
                    ' sensitivity-change handlers raised by filling the fields do not clear the
                    ' loaded ranges and levels. It is set back to False once the form is shown.
                    blLoaded = True
                    g_blFromWizard = False
                    g_blFromTemplate = True

                    LoadDefaultValues(templateName)
                    ' A new template may not match the switch's stored configuration, so the next
                    ' send must read the configuration again.
                    g_blConfigLoaded = False
                    grpNone.Visible = False
                    pnlConfig.Visible = True
                    pnlConfig.Dock = DockStyle.Fill
                    pnlConfig.BringToFront()
                    grpNone.Visible = False
                    grpConfiguration.Visible = True
                    grpConfiguration.Dock = DockStyle.Fill
                    grpConfiguration.BringToFront()
                    grpConfiguration.Enabled = True
                    cmbSensorIpType.Focus()
                    btnBack.Visible = False
                    btnSave.Visible = True
                    blOverViewSelected = False
                    blLoadTemp = True
                    blLoaded = False
                    mnuSaveTemp.Enabled = True
                    mnuSend.Enabled = True
                    Me.Refresh()
                    Me.Cursor = Cursors.Arrow
                Else
                    Me.Cursor = Cursors.Arrow
                    MessageBox.Show(objGlobal.GetMessage("FILE_NOT_FOUND"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            g_blLoadTemplateMenuClick = False
        Catch exc As System.ApplicationException
            g_blLoadTemplateMenuClick = False
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(exc.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            grpNone.Dock = DockStyle.Fill
            grpNone.Visible = True
            grpNone.BringToFront()
        Catch exc As FileLoadException
            g_blLoadTemplateMenuClick = False
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(objGlobal.GetMessage("INVALId_TEMP"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            g_blLoadTemplateMenuClick = False
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuTemplate_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTemplate.Select
        Try
            If blOverViewSelected Then

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
