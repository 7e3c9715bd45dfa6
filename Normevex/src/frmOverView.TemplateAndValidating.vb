' Loads a configuration template from a text file, checks it against the selected model and switch
' type, and saves the edited configuration back as a template once every field passes validation.
' LoadFromTemp and SaveData both finish by switching between the empty grpNone view and the
' grpConfiguration panel. SaveData does nothing unless ValidateAllValues passes. KeyPress,
' TextChanged and Validating handlers filter keystrokes and enforce numeric ranges as values are
' entered; they clear and refocus a rejected box rather than cancelling the focus change. The
' range checks share form fields such as dblFS, which SaveData fills, and read sibling text boxes
' through GetValue, which turns blank or partial entries into 0.
Option Strict Off
Option Explicit On

Imports Common.clsCommon
Imports Common.clsConstants
Imports System.IO
Imports System.Drawing.Printing
Imports System.Management
Imports System.Text.RegularExpressions

Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a chosen file exists and matches both the selected model and the
    ''' switch's internal/external setting. Cancelling the dialog leaves the function's default
    ''' False and resets the form to the empty view. A missing file shows a message and returns
    ''' False. A mismatch throws an ApplicationException, which the Catch passes on to the caller.
    ''' </summary>
    Private Function LoadFromTemp() As Boolean
        Try
            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            OpenFileDialog1.Title = "Open a Template"
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim strTemp As String
                strTemp = OpenFileDialog1.FileName
                If File.Exists(strTemp) Then
                    ' blLoaded is set and LoadDefaultValues runs before the checks below. If a
                    ' check then throws, the flag stays True and the template's values stay
                    ' loaded.
                    blLoaded = True
                    LoadDefaultValues(strTemp)
                    ' Read only after LoadDefaultValues has run with the chosen path. For example,
                    ' a selected model that differs from the template's model number aborts the
                    ' load with a message naming both.
                    If clsCommon.g_strModelSelected <> clsCommon.g_strModelNo Then
                        Dim strMsg As String = "Model you have selected " & clsCommon.g_strModelSelected
                        strMsg = strMsg & " doesn't match with template " & clsCommon.g_strModelNo
                        Throw New ApplicationException(strMsg)
                    End If
                    ' The switch type and the template's sensor input type must agree. An internal
                    ' switch needs the internal-acc input type, and a non-internal switch must not
                    ' have it. Either mismatch disables sending before throwing.
                    If clsCommon.g_blInternal = True And clsCommon.g_strSensorIpType <> clsConstants.g_strInternalAcc Then
                        mnuSend.Enabled = False
                        Throw New ApplicationException("Error in loading template. Switch can not accept this configuration.")
                    ElseIf Not (clsCommon.g_blInternal) And clsCommon.g_strSensorIpType = clsConstants.g_strInternalAcc Then
                        mnuSend.Enabled = False
                        Throw New ApplicationException("Error in loading template. Switch can not accept this configuration.")
                    Else
                        ' Both checks passed: the configuration panel and group are docked to fill
                        ' the form and brought in front of grpNone.
                        grpNone.Visible = False
                        pnlConfig.Visible = True
                        pnlConfig.Dock = Windows.Forms.DockStyle.Fill
                        pnlConfig.BringToFront()
                        grpNone.Visible = False
                        grpConfiguration.Visible = True
                        grpConfiguration.Dock = Windows.Forms.DockStyle.Fill
                        grpConfiguration.BringToFront()
                        grpConfiguration.Enabled = True
                        LoadFromTemp = True
                    End If
                Else
                    MessageBox.Show(objGlobal.GetMessage("FILE_NOT_FOUND"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    LoadFromTemp = False
                End If
            Else
                ' Dialog cancelled: stale error marks, the configuration view and the data held in
                ' objGlobal are all cleared.
                Call ClearErrors()
                grpConfiguration.Visible = False
                grpNone.Visible = True
                grpNone.Dock = Windows.Forms.DockStyle.Fill
                grpNone.BringToFront()
                objGlobal.ClearData()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Key filter for the custom unit box. It allows ASCII letters, '/', Enter (13) and Backspace
    ''' (8), and swallows everything else by setting e.Handled.
    ''' </summary>
    Private Sub txtCustomUnit_KeyPress_Old(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim booNum As Boolean
            Dim intKey As Short
            Dim intNum As Integer
            booNum = Char.IsNumber(e.KeyChar)
            intKey = Asc(e.KeyChar)
            ' Digits are rejected first with their own message. The 13/8/46 exclusions never apply
            ' to a digit, so every digit ends up here.
            If (booNum) And (intKey <> 13) And (intKey <> 8) And (intKey <> 46) Then
                MessageBox.Show(objGlobal.GetMessage("NUMBERS_NOT_ALLOWED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                txtCustomUnit.Focus()
                e.Handled = True
                Exit Sub
            Else
                ' Non-digits reach this list. For example, '.' (46) passes the digit test but is
                ' not listed, so it gets "Invalid character". intNum is only a placeholder for the
                ' accepted case.
                If (intKey >= 97 And intKey <= 122) Or (intKey >= 65 And intKey <= 90) Or intKey = 47 Or intKey = 13 Or intKey = 8 Then
                    intNum = 0
                Else
                    MessageBox.Show("Invalid character", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    txtCustomUnit.Focus()
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for sign-out confirmation on close unless the exit flag is already set. Cancel is the
    ''' default button.
    ''' </summary>
    Private Sub frmOverView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Try
                If clsCommon.g_blApplicationExited_M = False Then
                    If MessageBox.Show(objGlobal.GetMessage("SIGN_OUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.Ok Then
                        ' The exit flag is set before Application.Exit, so a later Closing pass on
                        ' this form takes the Else branch and leaves without prompting again.
                        clsCommon.g_blApplicationStarted = False
                        clsCommon.g_blConfigLoaded = False
                        clsCommon.g_blApplicationExited_M = True
                        Application.Exit()
                        Exit Sub
                    Else
                        ' Declining keeps the form open by cancelling the close.
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-checks the whole low-range text with objGlobal.ValidateWithReg on every change and clears
    ''' it on failure. Clear raises TextChanged again, so this handler re-runs with empty text.
    ''' </summary>
    Private Sub txtLowRange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLowRange.TextChanged
        Try
            If objGlobal.ValidateWithReg(txtLowRange.Text) = False Then
                MessageBox.Show(objGlobal.GetMessage("INVALID_LOWER"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLowRange.Clear()
                txtLowRange.Focus()
            End If
            ' Any ErrorProvider mark left on the box by ValidateAllValues is removed once the text
            ' changes.
            ErrorProvider1.SetError(txtLowRange, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keystroke filter for the low range. It accepts digits, Enter, Backspace, '.' and '-', and
    ''' allows at most one decimal point.
    ''' </summary>
    Private Sub txtLowRange_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLowRange.KeyPress
        Try
            Dim booNum As Boolean
            Dim intKey As Short
            Dim strTemp As String
            Dim intCount, intLen As Integer
            booNum = Char.IsNumber(e.KeyChar)
            intKey = Asc(e.KeyChar)
            ' For a '.' key press, a dot is appended to the current text and the dots are counted.
            ' For example, "1.2" becomes "1.2." with two dots, so the key is swallowed, while "12"
            ' becomes "12." and is allowed.
            If intKey = 46 Then
                strTemp = txtLowRange.Text
                strTemp += "."
                While intLen < strTemp.Length
                    If CStr(strTemp.Chars(intLen)) = "." Then
                        intCount = intCount + 1
                    End If
                    intLen = intLen + 1
                End While
                If intCount > 1 Then
                    MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                    e.Handled = True
                End If
            End If
            ' Any other non-digit key is swallowed with a message. '-' is accepted at any position
            ' here; GetValue later treats a lone "-" as 0.
            If (booNum = False) And (intKey <> 13) And (intKey <> 8) And (intKey <> 46) And (intKey <> 45) Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If

            txtLowRange.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fixes the keyboard tab order of the configuration controls, from sensor input type through
    ''' power-up delay. Failures are re-raised to the caller.
    ''' </summary>
    Private Sub TabIndices()
        Try
            cmbSensorIpType.TabIndex = 0
            cmbSensorUnit.TabIndex = 1
            txtCustomUnit.TabIndex = 2
            btnApply.TabIndex = 3
            cmbSensUnit.TabIndex = 4
            txtSensitivity.TabIndex = 5
            rdbTen.TabIndex = 6
            rdbHundred.TabIndex = 7
            txtFullScale.TabIndex = 8
            rdbRMS.TabIndex = 9
            rdbPeak.TabIndex = 10
            txtTripLevels.TabIndex = 11
            txtShutDown.TabIndex = 12
            txtTripTimeDelay.TabIndex = 13
            txtPowerUpDelay.TabIndex = 14
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks that the user went back from the final screen, hides this form, then shows the notes
    ''' form modally. ShowDialog blocks here until that form closes.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            clsCommon.g_blBackOnFinal = True
            Me.Hide()
            objFrmNotes.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the load resistance from the chosen sensitivity and shows it on radio buttons the
    ''' user cannot change. The result is kept in the form field strLoad.
    ''' </summary>
    Private Sub cmbSenseForVel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSenseForVel.SelectedIndexChanged
        Try
            ErrorProvider1.SetError(cmbSenseForVel, "")
            strLoad = objGlobal.FindLoadResistance(cmbSenseForVel.Text)
            rdbTen.Enabled = False
            rdbHundred.Enabled = False
            ' With no sensitivity chosen, neither resistance is shown. Otherwise "10" checks
            ' rdbTen and any other returned value checks rdbHundred.
            If cmbSenseForVel.Text = String.Empty Then
                rdbHundred.Checked = False
                rdbTen.Checked = False
            Else
                If strLoad = "10" Then
                    rdbTen.Checked = True
                Else
                    rdbHundred.Checked = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates all fields, asks for a target path, parses the text boxes into the form's numeric
    ''' fields, and writes them through SaveConfigParams and objGlobal.SaveIntoFile. Afterwards it
    ''' returns the form to the empty view.
    ''' </summary>
    Private Sub SaveData()
        Try
            If ValidateAllValues() = True Then
                SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                SaveFileDialog1.Title = "Save as a Template"
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The chosen path is stored globally before the default-template check, so it
                    ' stays set even when the save is refused.
                    clsCommon.g_strTemplateName = SaveFileDialog1.FileName
                    If IsDefaultTemplate(clsCommon.g_strTemplateName) = True Then
                        MessageBox.Show("Default template can not be overwritten. Save it with different name or in different location", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' Sensitivity source depends on blMCSelected. When it is False, a blank box
                    ' gives 0 and any other text is parsed from txtSensitivity. When it is True,
                    ' the value is parsed from the cmbSenseForVel selection.
                    If txtSensitivity.Text = String.Empty And blMCSelected = False Then
                        dblSens = 0
                    Else
                        ' The GoTo skips the combo-box parse once the text box value has been
                        ' taken.
                        If blMCSelected = False Then dblSens = Convert.ToDouble(txtSensitivity.Text) : GoTo LL
                        dblSens = CDbl(cmbSenseForVel.Text)
LL:
                    End If
                    dblFS = Convert.ToDouble(txtFullScale.Text)
                    dblTrip = Convert.ToDouble(txtTripLevels.Text)
                    ' On a single-relay switch the shutdown level is not used and is saved as 0.
                    If clsCommon.g_blSingleRelay = False Then
                        dblShut = Convert.ToDouble(txtShutDown.Text)
                    Else
                        dblShut = 0
                    End If
                    dblPower = Convert.ToDouble(txtPowerUpDelay.Text)
                    dblTripDelay = Convert.ToDouble(txtTripTimeDelay.Text)
                    ' SaveConfigParams runs after every dbl field above is set, so it sees the
                    ' values parsed here.
                    SaveConfigParams()
                    ' Any existing file at the path is deleted first, so SaveIntoFile writes into
                    ' a fresh file.
                    If File.Exists(clsCommon.g_strTemplateName) Then File.Delete(clsCommon.g_strTemplateName)
                    objGlobal.SaveIntoFile(clsCommon.g_strTemplateName)
                    MessageBox.Show("Template Saved Successfully", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' After a successful save, the loaded data is cleared and the save and send
                    ' menus are disabled until another configuration is loaded.
                    grpConfiguration.Visible = False
                    grpNone.Visible = True
                    grpNone.Dock = Windows.Forms.DockStyle.Fill
                    grpNone.BringToFront()
                    objGlobal.ClearData()
                    mnuSaveTemp.Enabled = False
                    mnuSend.Enabled = False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Checks the alarm (trip) level when focus leaves. The variable names do not match their
    ''' contents: intFSFormin holds the trip value and intTripLev holds the low-range value.
    ''' Rejection clears the box and calls Focus rather than setting e.Cancel.
    ''' </summary>
    Private Sub txtTripLevels_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim intTripLev, intLowRang, intFS, intTripDep, intFSFormin As Double
            Dim intCount, intLen As Integer
            intTripLev = 0
            intLowRang = 0
            intCount = 0
            intFSFormin = GetValue(txtTripLevels.Text)
            intFS = GetValue(txtFullScale.Text)
            ' The upper limit is 90% of the form field dblFS, not of the full-scale text read
            ' above. dblFS is set by SaveData.
            intTripDep = 0.9 * dblFS
            If txtTripLevels.Text <> String.Empty Then
                intTripLev = GetValue(txtLowRange.Text)
                Dim strTemp = txtTripLevels.Text
                While intLen < strTemp.Length
                    If CStr(strTemp.Chars(intLen)) = "." Then
                        intCount = intCount + 1
                    End If
                    intLen = intLen + 1
                End While
                ' More than one decimal point, or a lone "-", is rejected before any numeric
                ' comparison.
                If intCount > 1 Then
                    MessageBox.Show("Invalid alarm level", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTripLevels.Clear()
                    txtTripLevels.Focus()
                    intCount = 1
                ElseIf txtTripLevels.Text = "-" Then
                    MessageBox.Show(objGlobal.GetMessage("INVALID_ALARM"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTripLevels.Clear()
                    txtTripLevels.Focus()
                ElseIf intTripDep > 0 Then
                    If intFSFormin < intTripLev Or intFSFormin > intTripDep Then
                        MessageBox.Show(objGlobal.GetMessage("INVALID_ALARM"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtTripLevels.Clear()
                        txtTripLevels.Focus()
                    Else
                        ' Once the range check passes, the full-scale text, not the trip text,
                        ' goes through ValidateTwo_Alarm. Its failure message key comes from
                        ' strDIGIT.
                        If ValidateTwo_Alarm(txtFullScale.Text) = False Then
                            MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtTripLevels.Clear()
                            txtTripLevels.Focus()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the shutdown level when focus leaves, but only for dual-relay switches and non-empty
    ''' text. The shutdown level must be at least the low range, at least the trip level, and no
    ''' more than 90% of dblFS.
    ''' </summary>
    Private Sub txtShutDown_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim intTripLev, intLowRang, intFS, intTripDep, intShutD As Double
            Dim intCount, intLen As Integer
            intTripLev = 0
            intLowRang = 0
            intCount = 0
            If txtShutDown.Text <> String.Empty Then
                If clsCommon.g_blSingleRelay = False Then
                    intShutD = GetValue(txtShutDown.Text)
                    intFS = GetValue(txtFullScale.Text)
                    intTripDep = 0.9 * dblFS
                    intLowRang = GetValue(txtLowRange.Text)
                    intTripLev = GetValue(txtTripLevels.Text)
                    Dim strTemp = txtShutDown.Text
                    While intLen < strTemp.Length
                        If CStr(strTemp.Chars(intLen)) = "." Then
                            intCount = intCount + 1
                        End If
                        intLen = intLen + 1
                    End While
                    ' The dot-count test runs regardless of dblFS. The "-" test and the range test
                    ' run only while dblFS is positive.
                    If intCount > 1 Then
                        MessageBox.Show("Invalid shut down level", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                        txtShutDown.Clear()
                        txtShutDown.Focus()
                    ElseIf intTripDep > 0 Then
                        If txtShutDown.Text = "-" Then
                            MessageBox.Show(objGlobal.GetMessage("INVALID_SHUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtShutDown.Clear()
                            txtShutDown.Focus()
                        ElseIf intShutD < intLowRang Or intShutD > intTripDep Or intShutD < intTripLev Then
                            MessageBox.Show(objGlobal.GetMessage("INVALID_SHUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtShutDown.Clear()
                            txtShutDown.Focus()
                        Else
                            If ValidateTwo_Shut(txtFullScale.Text) = False Then
                                MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                txtShutDown.Clear()
                                txtShutDown.Focus()
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Full-scale check for focus leaving. It rejects more than one decimal point, and rejects a
    ''' full scale that is not strictly above the low range.
    ''' </summary>
    Private Sub txtFullScale_Validating_Old(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim intCount, intLen As Integer
            Dim fs, lr As Double
            While intLen < txtFullScale.Text.Length
                If CStr(txtFullScale.Text.Chars(intLen)) = "." Then
                    intCount = intCount + 1
                End If
                intLen = intLen + 1
            End While
            If intCount > 1 Then
                MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                txtFullScale.Clear()
                txtFullScale.Focus()
                Exit Sub
            End If
            If txtFullScale.Text <> String.Empty Then
                lr = GetValue(txtLowRange.Text)
                fs = GetValue(txtFullScale.Text)
                ' For example, a low range of 10 with full scale 10 is rejected.
                ' g_blCustomSelected only picks the message wording; the test is the same either
                ' way.
                If fs <= lr Then
                    If g_blCustomSelected = True Then
                        MessageBox.Show("Full scale range should be greater than lower range", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Full scale range should be greater than zero", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' Trip and shutdown levels are cleared along with the full scale because their
                    ' limits depend on it.
                    txtFullScale.Clear()
                    txtTripLevels.Clear()
                    txtShutDown.Clear()
                    txtFullScale.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtTripTimeDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTripTimeDelay.Validating
        Try
            If txtTripTimeDelay.Text <> String.Empty Then
                Dim Temp As Double
                Temp = Convert.ToDouble(txtTripTimeDelay.Text)
                If Temp < 1 Or Temp > 20 Then
                    MessageBox.Show("Trip time delay should be between 1 to 20", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTripTimeDelay.Clear()
                    txtTripTimeDelay.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a power-up delay from 20 to 30 inclusive, with the same blank and non-numeric
    ''' behaviour as the trip-delay check.
    ''' </summary>
    Private Sub txtPowerUpDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPowerUpDelay.Validating
        Try
            If txtPowerUpDelay.Text <> String.Empty Then
                Dim Temp As Double
                Temp = Convert.ToDouble(txtPowerUpDelay.Text)
                If Temp < 20 Or Temp > 30 Then
                    MessageBox.Show(objGlobal.GetMessage("POWER_RANGE"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPowerUpDelay.Clear()
                    txtPowerUpDelay.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lenient number parse used by the range checks. "", "-" and "." give 0, numeric text is
    ''' converted, and unparsable text is caught and also gives 0. For example, "2.5" gives 2.5 and
    ''' "abc" gives 0.
    ''' </summary>
    Private Function GetValue(ByVal strVal As String) As Double
        Try
            Dim lngRetVal As Double
            Try
                If strVal = String.Empty Or strVal = "-" Or strVal = "." Then
                    lngRetVal = 0
                Else
                    lngRetVal = Convert.ToDouble(strVal)
                End If
            Catch ex As Exception
                lngRetVal = 0
                GetValue = lngRetVal
                Exit Function
            End Try
            GetValue = lngRetVal
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs every field check and returns True only when all eleven flags hold. The checks are not
    ''' short-circuited, so every failing control gets its ErrorProvider mark in one pass.
    ''' </summary>
    Private Function ValidateAllValues() As Boolean
        Try
            Dim blSens, blFS, blFSMinMax, blDelay, blLatching, blEnergy, blDigits, blCustom, blRMSPeak, blApply, blSelectSens As Boolean
            Dim intLoop As Integer
            intLoop = 0
            ' Earlier error marks are cleared first, so only current failures stay marked.
            ClearErrors()
            ' With blMCSelected set, a sensitivity must be chosen from the combo box. Otherwise
            ' the sensitivity box may be blank and blSelectSens is True either way. A non-blank
            ' value is also copied into dblSens here.
            If blMCSelected = True Then
                If cmbSenseForVel.Text = String.Empty Then
                    ErrorProvider1.SetError(cmbSenseForVel, "Select sensitivity value")
                    blSelectSens = False
                Else
                    blSelectSens = True
                    dblSens = CDbl(cmbSenseForVel.Text)
                End If
            Else
                If txtSensitivity.Text <> String.Empty Then
                    blSelectSens = True
                    dblSens = Convert.ToDouble(txtSensitivity.Text)
                Else
                    blSelectSens = True
                End If
            End If
            blSens = ValidateSens()
            blFS = ValidateFs()
            blFSMinMax = ValidateFsForMinMax()
            blDelay = ValidateDelays()
            blDigits = ValidateDigits(txtFullScale.Text)
            If Not rdbLatching.Checked And Not rdbNonLatching.Checked Then
                ErrorProvider1.SetError(rdbNonLatching, objGlobal.GetMessage("SELECT_LATCH"))
                blLatching = False
            Else
                blLatching = True
            End If

            If Not rdbEnergized.Checked And Not rdbNonEnergized.Checked Then
                ErrorProvider1.SetError(rdbNonEnergized, objGlobal.GetMessage("SELECT_ENERGY"))
                blEnergy = False
            Else
                blEnergy = True
            End If

            ' Peak/RMS selection is not required when the sensor input type is the g_strTrans
            ' constant.
            If Not rdbPeak.Checked And Not rdbRMS.Checked And cmbSensorIpType.Text <> clsConstants.g_strTrans Then
                ErrorProvider1.SetError(rdbPeak, "Select Peak/RMS")
                blRMSPeak = False
            Else
                blRMSPeak = True
            End If
            ' A custom unit must have been confirmed with Apply (blFromApply) and must not be
            ' blank. Both failures mark txtCustomUnit, so when both apply the second message
            ' replaces the first.
            If cmbSensorUnit.Text = clsConstants.g_strCustom And blFromApply = False Then
                ErrorProvider1.SetError(txtCustomUnit, "Click on Apply button to use custom unit")
                blApply = False
            Else
                blApply = True
            End If
            If cmbSensorUnit.Text = clsConstants.g_strCustom And txtCustomUnit.Text = String.Empty Then
                blCustom = False
                ErrorProvider1.SetError(txtCustomUnit, objGlobal.GetMessage("ENTER_CUSTOM"))
            Else
                blCustom = True
            End If

            ' The result is the AND of the eleven flags; the ValidateSens, ValidateFs,
            ' ValidateFsForMinMax, ValidateDelays and ValidateDigits results count alongside the
            ' checks made here.
            If blSens = True And blFS = True And blFSMinMax = True And blDelay = True And blLatching = True And blEnergy = True And blRMSPeak = True And blCustom = True And blApply = True And blSelectSens = True And blDigits = True Then
                ValidateAllValues = True
            Else
                ValidateAllValues = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
