' Handles the overview form's menu commands, key filtering for its numeric boxes, and saving and
' checking template values. Viewing the configuration finds the switch's port, checks that the
' switch reports ready, retrying once after a wait, and only then opens the configuration dialog.
' Template saving runs in a fixed order: ValidateAllValues must pass, then the box texts are
' parsed into the form fields dblSens, dblFS, dblTrip, dblShut, dblPower and dblTripDelay.
' SaveConfigParams then copies those fields and the radio-button choices into the Common.clsCommon
' globals, and only after that is the template file deleted and written again by
' objGlobal.SaveIntoFile. ValidateSens and ValidateFs fill the same shared fields as they check,
' and they report each problem on ErrorProvider1 beside the box it concerns.
Imports System.Text
Imports System.Management

Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

#Region " Data Declaration "

#End Region

#Region " Webcontrol Declarations "

#End Region

#Region " View configuration "

    ''' <summary>
    ''' Hides the other panels and clears g_strResult_2, then detects the port and stores it in
    ''' g_strCOM. With no port it shows a USB error. Otherwise it asks the switch whether it is
    ''' ready, retries once after a wait if not, and opens frmViewConfig only when the reply is
    ''' positive.
    ''' </summary>
    Private Sub mnuCurrConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurrConfig.Click
        Try
            Me.pnlConfig.Visible = False
            Me.pnlDeviceInfo.Visible = False
            Me.pnlAboutHelp.Visible = False
            Me.grpModel.Visible = False
            [Global].clsTestRes.g_strResult_2 = String.Empty

            Dim blConfigConnect As Boolean
            Dim blDevConnect As Boolean
            Dim objfrmViewConfig As New Normevex.frmViewConfig
            Dim intDetect As Integer = 0

            blDevConnect = False

            Me.pnlAboutHelp.Visible = False

            blConfigConnect = False

            Me.Cursor = Cursors.WaitCursor

            Dim strPort As String
            strPort = objGlobal.Detect()
            [Global].clsTestRes.g_strCOM = strPort

            ' An empty port means Detect found no switch. blDevConnect is set True here despite
            ' its name, so the later branch skips the ready check and shows the USB communication
            ' error.
            If (strPort = "" Or strPort = String.Empty) Then
                blDevConnect = True
                intDetect = 1
            End If

            If blDevConnect = False Then
                ' SendCommand_ToCheckReady reports only whether the command went through.
                ' Readiness is judged by the reply left in g_strResult, which must equal "Switch
                ' is Ready." exactly; any other text counts as not ready.
                If objGlobal.SendCommand_ToCheckReady() Then
                    If [Global].clsTestRes.g_strResult = "Switch is Ready." Then
                        blConfigConnect = True
                    Else
                        blConfigConnect = False
                        ' The device answered but did not report ready. Wait 50 seconds (50000
                        ' ms), detect the port again, store it again and retry once. The window
                        ' keeps painting but takes no input during the wait.
                        WaitResponding(50000)

                        ' The port is detected again after the wait because the switch may come
                        ' back on a different port; g_strCOM is refreshed so the retry uses it.
                        strPort = objGlobal.Detect()
                        [Global].clsTestRes.g_strCOM = strPort
                        If objGlobal.SendCommand_ToCheckReady() Then
                            If [Global].clsTestRes.g_strResult = "Switch is Ready." Then
                                blConfigConnect = True
                            End If
                        Else
                            blConfigConnect = False
                        End If
                    End If
                Else
                    ' Here the ready command itself failed. The code takes the same path as the
                    ' not-ready case: one 50-second wait, a new port detection, and a single
                    ' retry.
                    blConfigConnect = False
                    WaitResponding(50000)

                    strPort = objGlobal.Detect()
                    [Global].clsTestRes.g_strCOM = strPort
                    If objGlobal.SendCommand_ToCheckReady() Then
                        If [Global].clsTestRes.g_strResult = "Switch is Ready." Then
                            blConfigConnect = True
                        End If
                    Else
                        blConfigConnect = False
                    End If
                End If
            End If

            ' blDevConnect is False only when a port was found, so this branch decides between
            ' opening the dialog and reporting a failed ready check.
            If blDevConnect = False Then
                If blConfigConnect Then
                    ' ShowDialog blocks until the user closes the view. The dialog is then
                    ' disposed and this form is activated so it takes focus back.
                    objfrmViewConfig.ShowDialog()
                    objfrmViewConfig.Dispose()
                    Me.Activate()
                Else
                    ' A failed ready check produces a message only when the shared exception
                    ' number is 930. Any other failure ends quietly, with just the cursor
                    ' restored.
                    If Common.clsCommon.g_iExceptionNumber = 930 Then
                        MessageBox.Show("Exception Occured while sending Switch Ready Command to Switch...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                If intDetect = 1 Then

                    MessageBox.Show("Switch USB Communication Error...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            Me.Cursor = Cursors.Arrow

        Catch ae As System.ApplicationException
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(objGlobal.GetMessage("DWNL_FAILED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the about panel and fills the form with grpNone, which is brought to the front so it
    ''' covers any other docked panel.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.pnlAboutHelp.Visible = False
            Me.grpNone.Visible = True
            Me.grpNone.Dock = DockStyle.Fill
            Me.grpNone.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the about panel over the whole client area and clears blOverViewSelected, as the help
    ''' command also does.
    ''' </summary>
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Try
            Me.grpModel.Visible = False
            Me.pnlAboutHelp.Visible = True
            Me.pnlAboutHelp.Dock = DockStyle.Fill
            Me.pnlAboutHelp.BringToFront()
            Me.blOverViewSelected = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the model group for creating a template. It clears the second result string and sets
    ''' the three origin flags so that only the template flag is True; the wizard command sets the
    ''' same three flags with only its own one True.
    ''' </summary>
    Private Sub mnuTempCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTempCreate.Click
        Try

            [Global].clsTestRes.g_strResult_2 = String.Empty
            Me.pnlAboutHelp.Visible = False
            Me.pnlConfig.Visible = False
            Me.grpModel.Visible = True
            Me.grpModel.BringToFront()

            Common.clsCommon.g_blFromConfigOv = False
            Common.clsCommon.g_blFromConfigTemp = True
            Common.clsCommon.g_blFromConfigWz = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the logo into PictureBox1, then shows the model group in wizard mode. Of the three
    ''' origin flags, it sets only the wizard flag True.
    ''' </summary>
    Private Sub mnuWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWizard.Click
        Try

            [Global].clsTestRes.g_strResult_2 = String.Empty
            Try
                Dim strBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()
                strBuilder.Append(Common.clsConstants.g_strPath)
                strBuilder.Append(System.IO.Path.DirectorySeparatorChar)
                strBuilder.Append(Common.clsConstants.g_strLogoName)
                Common.clsCommon.g_strLogoPath = String.Empty
                Common.clsCommon.g_strLogoPath = strBuilder.ToString()
                ' A missing or unreadable logo is caught here so that the wizard screen still
                ' opens. The path is g_strPath, the platform's separator and g_strLogoName. The
                ' logo an earlier call loaded is released once the new one shows.
                Dim imgOld As System.Drawing.Image = Me.PictureBox1.Image
                ' Image.FromFile keeps the file open for as long as the image lives, so disposing
                ' the previous image releases its file handle.
                Me.PictureBox1.Image = System.Drawing.Image.FromFile(Common.clsCommon.g_strLogoPath)
                If imgOld IsNot Nothing Then imgOld.Dispose()
            Catch c As System.Exception
                MessageBox.Show("Logo can not be displayed")
            End Try

            Me.pnlAboutHelp.Visible = False
            Me.pnlDeviceInfo.Visible = False
            Me.pnlConfig.Visible = False
            Me.grpConfiguration.Visible = False
            Me.grpModel.Visible = True
            Me.grpModel.BringToFront()

            Common.clsCommon.g_blFromConfigOv = False
            Common.clsCommon.g_blFromConfigTemp = False
            Common.clsCommon.g_blFromConfigWz = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Hides the send button and moves the cancel button to the fixed pixel position (320, 488) in
    ''' its parent's client coordinates, the spot it takes when sending is not offered.
    ''' </summary>
    Private Sub HideSend()
        Me.btnSend.Visible = False
        Me.btnCancel.Location = New Point(320, 488)
    End Sub

    ''' <summary>
    ''' Hides the panels and the model group, then opens the compiled help file by relative name. If
    ''' both the attempt and its identical retry throw, the outer handler shows the "Help could not
    ''' found" message.
    ''' </summary>
    Private Sub mnuShowHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHelp.Click
        Try


            Me.pnlAboutHelp.Visible = False
            Me.pnlConfig.Visible = False
            Me.pnlDeviceInfo.Visible = False
            Me.grpModel.Visible = False
            Me.blOverViewSelected = False
            Try
                Help.ShowHelp(Me, "PC_Software.chm")
            Catch ex As Exception
                Help.ShowHelp(Me, "PC_Software.chm")
            End Try


        Catch ex As Exception
            MessageBox.Show("Help could not found", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets only digits, Enter (13), Backspace (8) and one decimal point (46) into the sensitivity
    ''' box. A rejected key is cancelled by setting e.Handled before it reaches the text.
    ''' </summary>
    Private Sub txtSensitivity_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSensitivity.KeyPress
        Try
            Dim bIsNumeric As Boolean
            bIsNumeric = Char.IsNumber(e.KeyChar)
            Dim iAscii As Short = Asc(e.KeyChar)
            Dim intCount As Integer
            If iAscii = 46 Then
                ' The typed dot is appended to the current text and every dot is counted. For
                ' example, with "1.5" and '.' pressed, the string "1.5." holds 2 dots, so the key
                ' is refused. Because the whole text is counted, a dot is refused even when the
                ' selected text it would replace contains the existing dot.
                Dim Str As String = txtSensitivity.Text
                Str = Str & "."
                Dim intIndex As Integer
                While intIndex < Str.Length
                    If Str(intIndex) = "." Then
                        intCount += 1
                    End If
                    intIndex += 1
                End While

                If intCount > 1 Then
                    MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                    e.Handled = True
                End If
            End If
            ' Code 46 is left out of this test, so a refused second dot gets only the "Invalid
            ' value" message above and not the numbers-only message as well.
            If Not bIsNumeric And Not iAscii = 13 And Not iAscii = 8 And Not iAscii = 46 Then

                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True

            End If
            ' Focus is put back on the box after any message box, so typing can continue there.
            Me.txtSensitivity.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the sensitivity box but also lets the minus sign (45) through. Neither the
    ''' number nor the position of dots or minus signs is limited.
    ''' </summary>
    Private Sub txtFullScale_KeyPress_Old(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim bIsNumeric As Boolean
            bIsNumeric = Char.IsNumber(e.KeyChar)
            Dim iAscii As Short = Asc(e.KeyChar)

            If Not bIsNumeric And Not iAscii = 13 And Not iAscii = 8 And Not iAscii = 46 And Not iAscii = 45 Then

                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If
            Me.txtFullScale.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only digits, Enter and Backspace are accepted. With no dot or minus sign allowed, the trip
    ''' delay can only be entered as a whole number of zero or more.
    ''' </summary>
    Private Sub txtTripTimeDelay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTripTimeDelay.KeyPress
        Try
            Dim bIsNumeric As Boolean
            bIsNumeric = Char.IsNumber(e.KeyChar)
            Dim iAscii As Short = Asc(e.KeyChar)

            If Not bIsNumeric And Not iAscii = 13 And Not iAscii = 8 Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_POS_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If
            Me.txtTripTimeDelay.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same whole-number filter as the trip delay box, with the positive-numbers message.
    ''' </summary>
    Private Sub txtPowerUpDelay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPowerUpDelay.KeyPress
        Try
            Dim bIsNumeric As Boolean
            bIsNumeric = Char.IsNumber(e.KeyChar)
            Dim iAscii As Short = Asc(e.KeyChar)

            If Not bIsNumeric And Not iAscii = 13 And Not iAscii = 8 Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_POS_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If
            Me.txtPowerUpDelay.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits, Enter, Backspace, dot and minus for the shutdown level, like the full-scale
    ''' filter above it.
    ''' </summary>
    Private Sub txtShutDown_KeyPress_Old(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim bIsNumeric As Boolean
            bIsNumeric = Char.IsNumber(e.KeyChar)
            Dim iAscii As Short = Asc(e.KeyChar)

            If Not bIsNumeric And Not iAscii = 13 And Not iAscii = 8 And Not iAscii = 46 And Not iAscii = 45 Then

                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If
            Me.txtShutDown.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the unit, sensitivity, level, delay and note boxes and unchecks all eight radio
    ''' buttons. The low-range box and the combo boxes are left as they are.
    ''' </summary>
    Private Sub ClearAllValues()
        Try
            Me.txtCustomUnit.Clear()
            Me.txtSensitivity.Clear()

            Me.rdbEnergized.Checked = False
            Me.rdbHundred.Checked = False
            Me.rdbTen.Checked = False
            Me.rdbLatching.Checked = False
            Me.rdbNonEnergized.Checked = False
            Me.rdbNonLatching.Checked = False
            Me.rdbPeak.Checked = False
            Me.rdbRMS.Checked = False

            Me.txtFullScale.Clear()
            Me.txtTripLevels.Clear()
            Me.txtShutDown.Clear()
            Me.txtTripTimeDelay.Clear()
            Me.txtPowerUpDelay.Clear()

            Me.txtNote1.Clear()
            Me.txtNote2.Clear()
            Me.txtNote3.Clear()
            Me.txtNote4.Clear()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region " Saving "

    ''' <summary>
    ''' Any exception raised during the save is shown in a message box here rather than passed
    ''' further up.
    ''' </summary>
    Private Sub mnuSaveTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveTemp.Click
        Try

            SaveData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False, leaving the file alone, when ValidateAllValues fails. Otherwise it parses the
    ''' boxes into the shared fields, publishes them through SaveConfigParams, replaces the template
    ''' file and returns True. Exceptions go to the caller.
    ''' </summary>
    Private Function SaveTemplate() As Boolean
        Try

            If ValidateAllValues() = True Then
                ' Sensitivity comes from one of three places. An empty box gives 0 when no MC
                ' sensor is selected, a filled box is parsed when no MC sensor is selected, and
                ' with an MC sensor selected the value is read from cmbSenseForVel instead.
                If txtSensitivity.Text = String.Empty And blMCSelected = False Then
                    dblSens = 0
                ElseIf blMCSelected = False Then
                    dblSens = Convert.ToDouble(txtSensitivity.Text)
                Else
                    dblSens = CDbl(cmbSenseForVel.Text)
                End If
                dblFS = Convert.ToDouble(txtFullScale.Text)

                dblTrip = Convert.ToDouble(txtTripLevels.Text)
                dblShut = Convert.ToDouble(txtShutDown.Text)
                dblPower = Convert.ToDouble(txtPowerUpDelay.Text)
                dblTripDelay = Convert.ToDouble(txtTripTimeDelay.Text)
                SaveConfigParams()
                ' The old template is deleted first so that SaveIntoFile writes a fresh file
                ' rather than adding to an existing one.
                If System.IO.File.Exists(Common.clsCommon.g_strTemplateName) = True Then
                    System.IO.File.Delete(Common.clsCommon.g_strTemplateName)
                End If
                objGlobal.SaveIntoFile(Common.clsCommon.g_strTemplateName)

                Return True
            Else

                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies the sensor type, units, levels, delays, relay options and notes from the form into
    ''' the Common.clsCommon globals. SaveTemplate calls it before writing the file.
    ''' </summary>
    Private Sub SaveConfigParams()
        Try
            Dim blIntegration As Boolean
            Dim intLen As Integer
            Dim strUnit As String = String.Empty
            Dim strSubUnit As String = String.Empty

            ' The stored sensor unit depends on the type. A transducer stores the not-applicable
            ' constant, the internal accelerometer always stores g_strG, and any other type keeps
            ' the unit chosen on the form.
            Common.clsCommon.g_strSensorIpType = strSensorType

            If strSensorType = Common.clsConstants.g_strTrans Then
                Common.clsCommon.g_strSensUnit = Common.clsConstants.g_strNotAppl
            ElseIf strSensorType = Common.clsConstants.g_strInternalAcc Then
                Common.clsCommon.g_strSensUnit = Common.clsConstants.g_strG
            Else
                Common.clsCommon.g_strSensUnit = strSensUnit
            End If

            ' Custom unit text shorter than 5 characters is right-padded with spaces to exactly 5.
            ' For example, "mm" becomes "mm   ". The padded text also replaces strMeasurementUnit
            ' before FindIntegration uses it.
            If cmbSensorUnit.Text = Common.clsConstants.g_strCustom Then
                strSubUnit = txtCustomUnit.Text
                If txtCustomUnit.Text.Length < 5 Then
                    intLen = txtCustomUnit.Text.Length
                    While intLen < 5
                        strSubUnit = strSubUnit & " "
                        intLen = intLen + 1
                    End While
                End If
                strMeasurementUnit = strSubUnit
                Common.clsCommon.g_strMeasurementUnit = strSubUnit
                Common.clsCommon.g_blCustomSelected = True
            Else
                Common.clsCommon.g_strMeasurementUnit = strMeasurementUnit
                Common.clsCommon.g_blCustomSelected = False
            End If

            ' The integration flag is worked out from the measurement unit, padded when custom,
            ' and the sensor unit.
            blIntegration = objGlobal.FindIntegration(strMeasurementUnit, strSensUnit)
            Common.clsCommon.g_blIntegration = blIntegration

            Common.clsCommon.g_dblSensitivity = dblSens

            ' Load resistance applies only to the two MC velocity type names. It is "100" when
            ' that radio button is checked and "10" in every other case, including when neither is
            ' checked. Other sensor types store the not-applicable constant.
            If strSensorType = Common.clsConstants.g_strMCVelocity Or strSensorType = Common.clsConstants.g_strMCVel Then

                If rdbHundred.Checked = True Then

                    Common.clsCommon.g_strLoadResi = "100"
                Else

                    Common.clsCommon.g_strLoadResi = "10"
                End If
            Else
                Common.clsCommon.g_strLoadResi = Common.clsConstants.g_strNotAppl
            End If

            ' This second assignment overwrites the custom flag set from the unit combo above, so
            ' the stored value ends up following blCustom.
            If blCustom = True Then

                Common.clsCommon.g_blCustomSelected = True
            Else

                Common.clsCommon.g_blCustomSelected = False
            End If
            ' A measurement unit equal to g_strMa forces the lower range to 4. This overrides the
            ' value ValidateFs gave dblLower and also changes the form field itself, not just the
            ' global.
            If Common.clsCommon.g_strMeasurementUnit = Common.clsConstants.g_strMa Then
                dblLower = 4
            End If
            Common.clsCommon.g_dblLower = dblLower
            Common.clsCommon.g_dblFullScale = dblFS
            Common.clsCommon.g_dblShutLvl = dblShut
            Common.clsCommon.g_dblAlarmLvl = dblTrip
            Common.clsCommon.g_dblPower = dblPower
            Common.clsCommon.g_dblTripTime = dblTripDelay


            ' Each pair of radio buttons is stored as a single value. When neither button is
            ' checked, the result is non-latching, non-energized or peak.
            If rdbLatching.Checked = True Then

                Common.clsCommon.g_strLatching = Common.clsConstants.g_strLatch
            Else

                Common.clsCommon.g_strLatching = Common.clsConstants.g_strNonLatch
            End If

            If rdbEnergized.Checked = True Then

                Common.clsCommon.g_strEnergy = Common.clsConstants.g_strEnergized
            Else

                Common.clsCommon.g_strEnergy = Common.clsConstants.g_strNonEnergy
            End If

            If rdbRMS.Checked = True Then

                Common.clsCommon.g_strRms = Common.clsConstants.g_strRms
            Else

                Common.clsCommon.g_strRms = Common.clsConstants.g_strPeak
            End If

            Common.clsCommon.g_strNote1 = txtNote1.Text
            Common.clsCommon.g_strNote2 = txtNote2.Text
            Common.clsCommon.g_strNote3 = txtNote3.Text
            Common.clsCommon.g_strNote4 = txtNote4.Text


        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region

#Region " Validations "

    ''' <summary>
    ''' Returns True without checking when the sensor type is the transducer or MCVel type.
    ''' Otherwise it requires a non-empty decimal value that objGlobal accepts for the current unit
    ''' and type. It parses the value into dblSens as it goes.
    ''' </summary>
    Private Function ValidateSens() As Boolean
        Try
            Dim blTempSens As Boolean
            If txtSensitivity.Text <> String.Empty And strSensorType <> Common.clsConstants.g_strTrans And strSensorType <> Common.clsConstants.g_strMCVel Then
                ' When ValidateDecimal fails, blTempSens is already False, so only the error text
                ' needs to be set.
                blTempSens = objGlobal.ValidateDecimal(txtSensitivity.Text)
                If blTempSens = True Then
                    dblSens = Convert.ToDouble(txtSensitivity.Text)
                    If objGlobal.ValidateSensitivity(strSensUnit, dblSens, strSensorType) = False Then
                        ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("INCORRECT_VALUE"))
                        blTempSens = False
                    Else
                        blTempSens = True
                    End If
                Else
                    ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("ONE_DIGIT"))
                End If
            ElseIf strSensorType <> Common.clsConstants.g_strTrans And strSensorType <> Common.clsConstants.g_strMCVel Then
                ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("ENTER_SENSITIVITY"))
                blTempSens = False
            Else
                blTempSens = True
            End If
            Return blTempSens
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks full scale, alarm and shutdown levels and the lower range, setting the shared fields
    ''' dblFS, dblTrip, dblShut and dblLower along the way. The shutdown checks run only when
    ''' g_blSingleRelay is False. It returns False if any failing check cleared the flag.
    ''' </summary>
    Private Function ValidateFs() As Boolean
        Try
            Dim dblNinety As Double
            Dim blTempFs As Boolean = True
            Dim blTempTrip As Boolean = True
            Dim intDigit As Integer = 0

            ' The text checks reject only an empty box or the exact text "0". A value such as
            ' "0.0" passes here and is caught by the zero checks further down.
            If txtFullScale.Text = String.Empty Or txtFullScale.Text = "0" Then
                ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ENTER_FSCALE"))
                blTempFs = False
            ElseIf ValidateTwo_FullScale(txtFullScale.Text) = False Then
                ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage(strDIGIT))
                blTempFs = False
                intDigit = 1
            Else
                dblFS = Convert.ToDouble(txtFullScale.Text)
                intDigit = 0
            End If


            ' When a box fails its check, its field is not parsed and keeps whatever value it held
            ' before. The range comparisons below then use that earlier value.
            If txtTripLevels.Text = String.Empty Or txtTripLevels.Text = "0" Then
                ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ENTER_ALARM"))
                blTempFs = False
            ElseIf ValidateTwo_Alarm(txtFullScale.Text) = False Then
                ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage(strDIGIT))
                intDigit = 1
                blTempFs = False
            Else
                dblTrip = Convert.ToDouble(txtTripLevels.Text)
            End If

            If Common.clsCommon.g_blSingleRelay = False Then
                If txtShutDown.Text = String.Empty Or txtShutDown.Text = "0" Then
                    ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ENTER_SHUT"))
                    blTempFs = False
                ElseIf ValidateTwo_Shut(txtFullScale.Text) = False Then
                    ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage(strDIGIT))
                    intDigit = 1
                    blTempFs = False
                Else
                    dblShut = Convert.ToDouble(txtShutDown.Text)
                End If
            End If


            ' The lower range is read from txtLowRange only when blCustom is True. In every other
            ' case it is 0.
            If blCustom = True Then
                If txtLowRange.Text = String.Empty Then
                    ErrorProvider1.SetError(txtLowRange, objGlobal.GetMessage("ENTER_LOWER"))
                    blTempFs = False
                Else
                    dblLower = Convert.ToDouble(txtLowRange.Text)
                End If
            Else
                dblLower = 0
            End If


            If dblTrip = 0 Then
                ErrorProvider1.SetError(txtTripLevels, "Alarm relay can not be zero")
                blTempFs = False
            End If
            If Common.clsCommon.g_blSingleRelay = False Then
                If dblShut = 0 Then
                    ErrorProvider1.SetError(txtShutDown, "Shut down relay can not be zero")
                    blTempFs = False
                End If
                ' Equal alarm and shutdown levels are rejected here. Together with the
                ' alarm-above-shutdown check further down, this means shutdown must be strictly
                ' greater than alarm.
                If dblTrip = dblShut Then
                    ErrorProvider1.SetError(txtShutDown, "Shut down level should be greater than alarm level")
                    blTempFs = False
                End If
            End If

            ' Both relay levels must lie between the lower range and 90% of full scale. For
            ' example, with full scale 100 and lower 0 the limit is 90, so alarm 50 and shutdown
            ' 80 pass, while alarm 95 fails with INVALID_ALARM.
            dblNinety = (0.9 * dblFS)
            ' When full scale does not exceed the lower range, the error text names the lower
            ' range if the custom-selected flag is set and zero if not.
            If dblFS <= dblLower Then
                If Common.clsCommon.g_blCustomSelected = True Then
                    ErrorProvider1.SetError(txtFullScale, "Full scale range should be greater than lower range")
                Else
                    ErrorProvider1.SetError(txtFullScale, "Full scale range should be greater than zero")
                End If
            End If

            If Common.clsCommon.g_blSingleRelay = False Then
                If dblShut < dblLower Or dblShut > dblNinety Then
                    ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("INVALID_SHUT"))
                    blTempFs = False
                End If
            End If
            If dblTrip < dblLower Or dblTrip > dblNinety Then
                ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("INVALID_ALARM"))
                blTempFs = False
            End If
            If Common.clsCommon.g_blSingleRelay = False Then
                ' This check runs only with two relays, so a single-relay setup compares only the
                ' alarm level against the range.
                If dblTrip > dblShut Then
                    ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("SHUT_INVALID"))
                    blTempFs = False
                End If
            End If
            Return blTempFs
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
