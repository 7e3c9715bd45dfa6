' Handles the model and sensor selection step and the entry of full scale, trip and shutdown
' levels on the overview form, keeping the choices in shared clsCommon globals and form fields.
' btnModelOK_Click checks both selections, records them, adjusts the relay layout and reloads the
' sensor list. It then follows whichever origin flag (config overview, wizard or template) is set,
' loads a default or blank template, shows the configuration panel and clears all three flags.
' Typing a full scale derives trip and shutdown levels. Setting those boxes raises their
' TextChanged handlers, which check the format and then the digit count through ValidateTwo_Alarm
' or ValidateTwo_Shut. Those record the message key in strDIGIT for the handler to show.
Imports Common
Imports System.Management
Imports System.Drawing.Printing
Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picks the decimal rule for the shutdown box from the measurement unit and, for some units,
    ''' the scale. g_strIps always needs the two-digit check, and the g_strMms, g_strMss, g_strImps
    ''' and g_strMa units need the one-digit check. For g_strG, a full scale below 10 needs two
    ''' digits. On failure it stores the message key in strDIGIT, marks txtShutDown through
    ''' ErrorProvider1 and returns False. If an exception is raised, the empty Catch lets the
    ''' function end with the Boolean default, False.
    ''' </summary>
    Private Function ValidateTwo_Shut(ByVal strFull As String) As Boolean
      Dim blRet As Boolean
      Try
         Dim dblFull As Double
         Dim dblLowRange As Double
         blRet = True
         ' An empty or partial ("-", ".") full scale leaves dblFull at 0, so for the g_strG unit
         ' the two-decimal rule applies.
         If strFull <> String.Empty Then
            dblFull = GetValue(strFull)
         End If
         ' strMeasurementUnit is a form-level field, so the rule follows the unit in effect when
         ' the shutdown text changes, not the unit passed in.
         Select Case strMeasurementUnit
            Case clsConstants.g_strG
               If dblFull < 10 Then
                  If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then
                     strDIGIT = "TWO_DIGIT"
                     ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                     blRet = False
                  End If
               Else
                  If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                     strDIGIT = "ONE_DIGIT"
                     ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                     blRet = False
                  End If

               End If

            Case clsConstants.g_strMms
               If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                  strDIGIT = "ONE_DIGIT"
                  ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                  blRet = False
               End If

            Case clsConstants.g_strMss
               If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                  strDIGIT = "ONE_DIGIT"
                  ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                  blRet = False
               End If

            Case clsConstants.g_strIps
               If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then
                  strDIGIT = "TWO_DIGIT"
                  ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                  blRet = False
               End If

            Case clsConstants.g_strImps
               If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                  strDIGIT = "ONE_DIGIT"
                  ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                  blRet = False
               End If

            Case clsConstants.g_strMa
               If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                  strDIGIT = "ONE_DIGIT"
                  ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                  blRet = False
               End If

            ' Any other unit is judged on the span above the low range. An empty low range leaves
            ' dblLowRange at 0, so the span is the full scale itself. For example, full 8 and low
            ' 2 give a span of 6 and the two-digit rule, while full 50 and low 0 give 50 and the
            ' one-digit rule.
            Case Else
               If txtLowRange.Text <> String.Empty Then
                  dblLowRange = GetValue(txtLowRange.Text)
               End If
               If dblFull - dblLowRange < 10 Then
                  If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then
                     strDIGIT = "TWO_DIGIT"
                     ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                     blRet = False
                  End If

               Else
                  If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                     strDIGIT = "ONE_DIGIT"
                     ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                     blRet = False
                  End If
               End If

         End Select

         ' blRet starts True and a branch only ever sets it to False, so a unit whose check passes
         ' returns True.
         Return blRet
      Catch ex As Exception

      End Try
   End Function

    ''' <summary>
    ''' Confirms the model and sensor-type choice and moves the form into configuration. Both combos
    ''' are checked before any state changes, so the user sees both error marks at once.
    ''' </summary>
    Private Sub btnModelOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModelOK.Click
      Try
         Dim intErr As Integer = 0
         If cmbModel.Text = String.Empty Then
            ErrorProvider1.SetError(cmbModel, "Select Model Number")
            intErr = 1
         Else
            intErr = 0
         End If
         If cmbSensorTypeInp.Text = String.Empty Then
            ErrorProvider1.SetError(cmbSensorTypeInp, "Select Sensor Type")
            intErr = 1
         End If
         Dim intValue As Integer
         ' Continue only when both selections are present. Their error marks are cleared before
         ' the selections are copied into the globals.
         If intErr = 0 Then
            ErrorProvider1.SetError(cmbModel, "")
            ErrorProvider1.SetError(cmbSensorTypeInp, "")
            clsCommon.g_strModelSelected = cmbModel.Text
            ' The SR flag is set only for these four exact model strings. Any other model text
            ' clears it.
            If clsCommon.g_strModelSelected = "440SR" Or clsCommon.g_strModelSelected = "6000SR" Or clsCommon.g_strModelSelected = "450SR" Or clsCommon.g_strModelSelected = "450SR MODULE ONLY" Then
               clsCommon.g_blModelNumberSelected_SR = True
            Else
               clsCommon.g_blModelNumberSelected_SR = False
            End If
            clsCommon.g_strModelNumberSelected = cmbModel.Text

            ' Any sensor type text other than "Internal Sensor" maps to g_strCCAcc. The selected
            ' sensor and the sensor type always get the same value.
            If cmbSensorTypeInp.Text = "Internal Sensor" Then
               clsCommon.g_strSensorSelected = clsConstants.g_strInternalAcc
               clsCommon.g_strSensorTypeSelected = clsConstants.g_strInternalAcc
            Else
               clsCommon.g_strSensorSelected = clsConstants.g_strCCAcc
               clsCommon.g_strSensorTypeSelected = clsConstants.g_strCCAcc
            End If

            If clsCommon.g_strSensorSelected <> clsConstants.g_strInternalAcc Then
               clsCommon.g_blInternal = False
            Else
               clsCommon.g_blInternal = True
            End If
            ' The result of CheckRelay for the chosen model decides the argument passed to
            ' AdjustRelay.
            If Not objGlobal.CheckRelay(clsCommon.g_strModelSelected) Then
               AdjustRelay(False)
            Else
               AdjustRelay(True)
            End If
            ' The array is reloaded for the chosen sensor before it is bound as the DataSource, so
            ' the combo lists the types for the new sensor.
            objGlobal.Reload_SensorArray(clsCommon.g_strSensorSelected)
            cmbSensorIpType.DataSource = objGlobal.arrSensorTypes
            cmbSensorIpType.Refresh()

            'Show the data templates
            If clsCommon.g_blFromConfigOv Then
               ' Yes loads a default template from the relative folder "Default_Templates\<name
               ' returned by LoadDefaultTemplate>". No shows a blank configuration instead.
               If MessageBox.Show(objGlobal.GetMessage("LOAD"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                  Dim strFile_Name As String = LoadDefaultTemplate()
                  strFile_Name = "Default_Templates" & "\" & strFile_Name
                  clsCommon.g_blFromTemplate = False
                  LoadDefaultValues(strFile_Name)
               Else
                  clsCommon.g_blFromTemplate = False
                  Load_BlankTemplate()
               End If
               ' intValue is not assigned in this method and holds 0 here, so the configuration
               ' panel is shown after either template choice.
               If intValue = 0 Then
                  clsCommon.g_blFromWizard = False
                  blLoaded = False
                  pnlConfig.Visible = True
                  pnlConfig.Dock = DockStyle.Fill
                  pnlConfig.BringToFront()
                  grpNone.Visible = False
                  grpConfiguration.Visible = True
                  grpConfiguration.Dock = DockStyle.Fill
                  grpConfiguration.BringToFront()
                  grpConfiguration.Enabled = True
                  cmbSensorIpType.Focus()
                  btnSend.Visible = True
                  btnSave.Visible = True
                  btnSend.Enabled = True
                  blOverViewSelected = True
                  mnuSaveTemp.Enabled = True
                  TabIndices()
               Else
                  blLoaded = False
               End If

            ElseIf clsCommon.g_blFromConfigWz Then

               ' The wizard path clears the data and hides this form while the modal sensor type
               ' dialog runs. ShowDialog blocks until that dialog closes, and then this form is
               ' shown again.
               objGlobal.ClearData()
               blOverViewSelected = False
               pnlNone.Visible = True
               pnlNone.Dock = DockStyle.Fill
               pnlNone.BringToFront()
               Me.Hide()
               objFrmSensorType.ShowDialog()
               Me.Show()
            ElseIf clsCommon.g_blFromConfigTemp Then
               ' The template path follows the overview path on Yes but also hides btnBack and
               ' enables mnuSend. On No it repeats the steps of Load_BlankTemplate inline.
               If MessageBox.Show(objGlobal.GetMessage("LOAD"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                  Dim strFile_Name As String = LoadDefaultTemplate()
                  strFile_Name = "Default_Templates" & "\" & strFile_Name
                  clsCommon.g_blFromTemplate = False
                  LoadDefaultValues(strFile_Name)
                  clsCommon.g_blFromWizard = False
                  blLoaded = False
                  pnlConfig.Visible = True
                  pnlConfig.Dock = DockStyle.Fill
                  pnlConfig.BringToFront()
                  grpNone.Visible = False
                  grpConfiguration.Visible = True
                  grpConfiguration.Dock = DockStyle.Fill
                  grpConfiguration.BringToFront()
                  grpConfiguration.Enabled = True
                  cmbSensorIpType.Focus()
                  btnSend.Visible = True
                  btnSave.Visible = True
                  btnSend.Enabled = True
                  btnBack.Visible = False
                  blOverViewSelected = True
                  mnuSend.Enabled = True
                  mnuSaveTemp.Enabled = True
                  TabIndices()
               Else
                  pnlConfig.Visible = True
                  pnlConfig.Dock = DockStyle.Fill
                  pnlConfig.BringToFront()
                  ClearAllValues()
                  ClearErrors()
                  clsCommon.g_blFromWizard = False
                  grpNone.Visible = False
                  grpConfiguration.Visible = True
                  grpConfiguration.Dock = DockStyle.Fill
                  grpConfiguration.BringToFront()
                  grpConfiguration.Enabled = True
                  blOverViewSelected = False
                  btnSend.Enabled = True
                  btnBack.Visible = False
                  btnSave.Visible = True
                  cmbSensorIpType.SelectedIndex = 0
                  mnuSend.Enabled = True
                  cmbSensorIpType.SelectedIndex = 0
                  cmbSensorUnit.SelectedIndex = 0
                  cmbSensUnit.SelectedIndex = 0

                  If clsCommon.g_strSensorSelected = clsConstants.g_strInternalAcc Then
                     ' An internal sensor gets a default sensitivity of 20.
                     txtSensitivity.Text = "20"
                  End If
                  ' blOverViewSelected was set to False a few lines above, so this always enables
                  ' mnuSaveTemp.
                  If Not blOverViewSelected Then
                     mnuSaveTemp.Enabled = True
                  End If
               End If


            End If
            ' Every successful click ends here. All three origin flags are reset, so a later click
            ' with no flag set again runs none of the three branches.
            grpModel.Visible = False
            EnabledMenus()
            clsCommon.g_blFromConfigTemp = False
            clsCommon.g_blFromConfigWz = False
            clsCommon.g_blFromConfigOv = False
         End If

      Catch exp As ApplicationException
         ' ApplicationException messages are shown as they are. Any other exception, including
         ' those rethrown by Load_BlankTemplate, shows the generic ERROR_OCCUR text.
         MessageBox.Show(exp.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      Catch ex As Exception
         MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    ''' <summary>
    ''' Switching the peak option resets the trip levels, clears its error mark and returns focus to
    ''' the full scale box. It then rebuilds the range label.
    ''' </summary>
    Private Sub rdbPeak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPeak.CheckedChanged
      ResetTripLevels()
      ErrorProvider1.SetError(rdbPeak, "")
      txtFullScale.Focus()
      UpdateFullScaleRange()
    End Sub

    ''' <summary>
    ''' Recomputes the derived levels on every change to the full scale. Trip is set at 50% and
    ''' shutdown at 70% of the full scale, so a full scale of 20 gives "10.0" and "14.0".
    ''' </summary>
    Private Sub txtFullScale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFullScale.TextChanged
      Try
         Dim dblLowRange As Double = 0.0
         ErrorProvider1.SetError(txtFullScale, "")
         If Not ValidateTwo_FullScale(txtFullScale.Text) Then
            MessageBox.Show(objGlobal.GetMessage("INVALID_FS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFullScale.Clear()
            txtFullScale.Focus()
            Exit Sub
         Else
            If txtFullScale.Text <> String.Empty Then
               ' While only "-" or "." has been typed, dblFS becomes 0 and the trip and shutdown
               ' boxes keep their old text unless blCustom is set.
               If txtFullScale.Text = "-" Or txtFullScale.Text = "." Then
                  dblFS = 0
               Else
                  dblFS = Convert.ToDouble(txtFullScale.Text)
                  dblTrip = (50 * dblFS) / 100
                  dblShut = (70 * dblFS) / 100
                  ' Assigning these Text values raises the TextChanged handlers of those boxes,
                  ' which validate the new levels.
                  txtTripLevels.Text = Format(dblTrip, "0.0")
                  txtShutDown.Text = Format(dblShut, "0.0")
                  ' For g_strImps the levels become whole numbers. Math.Round rounds halves to
                  ' even, so a full scale of 15 gives trip 7.5 → 8 and shutdown 10.5 → 10.
                  If strMeasurementUnit = clsConstants.g_strImps Then
                     dblTrip = Math.Round(dblTrip)
                     txtTripLevels.Text = Format(dblTrip)
                     dblShut = Math.Round(dblShut)
                     txtShutDown.Text = Format(dblShut)
                  End If
               End If
               ' In custom mode the levels are placed within the span above the low range, and
               ' they override the values set above. For example, low 4 and full 20 give an
               ' interval of 16, trip "12.0" and shutdown "15.2".
               If blCustom Then
                  dblLowRange = GetValue(txtLowRange.Text)
                  Dim dblInterval As Double = dblFS - dblLowRange
                  dblTrip = (0.5 * dblInterval) + dblLowRange
                  dblShut = (0.7 * dblInterval) + dblLowRange
                  txtTripLevels.Text = Format(dblTrip, "0.0")
                  txtShutDown.Text = Format(dblShut, "0.0")
               End If
            End If

         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub


    ''' <summary>
    ''' Shows the configuration panel with all values and errors cleared and each unit combo on its
    ''' first item. Any failure is rethrown as a plain Exception carrying the same message.
    ''' </summary>
    Private Sub Load_BlankTemplate()
      Try
         pnlConfig.Visible = True
         pnlConfig.Dock = DockStyle.Fill
         pnlConfig.BringToFront()
         ClearAllValues()
         ClearErrors()
         clsCommon.g_blFromWizard = False
         grpNone.Visible = False
         grpConfiguration.Visible = True
         grpConfiguration.Dock = DockStyle.Fill
         grpConfiguration.BringToFront()
         grpConfiguration.Enabled = True
         blOverViewSelected = False
         btnSend.Enabled = True
         btnBack.Visible = False
         btnSave.Visible = True
         ' Setting SelectedIndex to 0 requires each of these combos to hold at least one item.
         ' Otherwise it throws, and the Catch rethrows the error.
         cmbSensorIpType.SelectedIndex = 0
         mnuSend.Enabled = True
         cmbSensorIpType.SelectedIndex = 0
         cmbSensorUnit.SelectedIndex = 0
         cmbSensUnit.SelectedIndex = 0

         If clsCommon.g_strSensorSelected = clsConstants.g_strInternalAcc Then
            txtSensitivity.Text = "20"
         End If
         ' blOverViewSelected is set to False above, so this always enables mnuSaveTemp.
         If Not blOverViewSelected Then
            mnuSaveTemp.Enabled = True
         End If
      Catch ex As Exception
         Throw New Exception(ex.Message)
      End Try
    End Sub

    ''' <summary>
    ''' Checks the trip text with ValidateWithReg first. On failure it shows a message, clears the
    ''' box and exits before the digit check.
    ''' </summary>
    Private Sub txtTripLevels_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTripLevels.TextChanged
      Try
         If Not objGlobal.ValidateWithReg(txtTripLevels.Text) Then

            MessageBox.Show(objGlobal.GetMessage("INVALID_ALARM"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTripLevels.Clear()
            txtTripLevels.Focus()
            Exit Sub
         Else
            Dim dblLowRange As Double
            Dim dblTrip As Double = GetValue(txtTripLevels.Text)
            Dim dblFSAlrm As Double = GetValue(txtFullScale.Text)
            Dim dblShut As Double = 0.9 * dblFS
            If clsCommon.g_blCustomSelected Or cmbSensorUnit.Text = clsConstants.g_strCustom Then
               dblLowRange = GetValue(txtLowRange.Text)
            End If
            ' The digit check receives the full scale text. ValidateTwo_Alarm sets strDIGIT, which
            ' selects the message text shown here.
            If Not ValidateTwo_Alarm(txtFullScale.Text) Then
               MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
               txtTripLevels.Clear()
               txtTripLevels.Focus()
            End If
            ' The trip error mark is cleared whether or not the digit check passed.
            ErrorProvider1.SetError(txtTripLevels, "")
            ErrorProvider1.SetError(txtTripLevels, "")
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    ''' <summary>
    ''' Validates the shutdown text only when g_blSingleRelay is not set. Otherwise nothing is
    ''' checked and any error mark stays.
    ''' </summary>
    Private Sub txtShutDown_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShutDown.TextChanged
      Try
         Dim dblLowRange As Double = 0.0
         Dim dblTrip As Double = 0.0
         If Not clsCommon.g_blSingleRelay Then
            If Not objGlobal.ValidateWithReg(txtShutDown.Text) Then
               MessageBox.Show(objGlobal.GetMessage("INVALID_SHUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
               txtShutDown.Clear()
               txtShutDown.Focus()
            Else
               Dim dblTemp As Double = GetValue(txtShutDown.Text)
               Dim dblFSAlrm As Double = GetValue(txtFullScale.Text)
               Dim dblShutAlrm As Double = 0.9 * dblFS
               If clsCommon.g_blCustomSelected Or cmbSensorUnit.Text = clsConstants.g_strCustom Then
                  dblLowRange = GetValue(txtLowRange.Text)
               Else
                  dblLowRange = 0.0
               End If
               dblTrip = GetValue(txtTripLevels.Text)
               ' ValidateTwo_Shut sets both strDIGIT and an ErrorProvider mark on txtShutDown. The
               ' message box shows the text for that key.
               If Not ValidateTwo_Shut(txtFullScale.Text) Then
                  MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                  txtShutDown.Clear()
                  txtShutDown.Focus()
               End If
            End If
            ' This runs after both outcomes, so a mark set by ValidateTwo_Shut is removed right
            ' after its message box closes.
            ErrorProvider1.SetError(txtShutDown, "")
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    ''' <summary>
    ''' Closing help hides the about/help panel and brings back pnlNone filling the form.
    ''' </summary>
    Private Sub btnCloseHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseHelp.Click
      pnlAboutHelp.Visible = False
      pnlNone.Visible = True
      pnlNone.Dock = DockStyle.Fill
    End Sub

    Private Sub btnCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCan.Click
    End Sub

    ''' <summary>
    ''' Lets through digits, Enter (13), Backspace (8), '.' (46) and '-' (45). Any other key is
    ''' blocked with a message.
    ''' </summary>
    Private Sub txtFullScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFullScale.KeyPress

      Try
         Dim bnKey As Boolean = Char.IsNumber(e.KeyChar)
         Dim intKey As Short = Asc(e.KeyChar)
         If bnKey = False And (Not (intKey = 13) And Not (intKey = 8)) And (Not (intKey = 46)) And Not (intKey = 45) Then
            MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Handled = True
         End If
         txtFullScale.Focus()
      Catch ex As Exception
         MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    Private Sub txtFullScale_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFullScale.MouseDown
      ErrorProvider1.SetError(txtFullScale, "")
    End Sub


    ''' <summary>
    ''' On leaving the box, rejects text with more than one '.', so "1.2.3" counts 2 and is cleared.
    ''' It then requires the full scale to exceed the low range value.
    ''' </summary>
    Private Sub txtFullScale_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFullScale.Validating
      Try
         Dim intCount As Integer
         For Each ch As Char In (txtFullScale.Text)
            If ch = "." Then
               intCount = intCount + 1
            End If
         Next
         If intCount > 1 Then
            MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
            txtFullScale.Clear()
            txtFullScale.Focus()
            Exit Sub
         End If
         If txtFullScale.Text <> String.Empty Then
            Dim dblTemp As Double
            Dim dblFS As Double
            dblTemp = GetValue(txtLowRange.Text)
            dblFS = GetValue(txtFullScale.Text)
            ' In custom mode, a full scale of 0 gets the "greater than zero" message, and for
            ' example low 5 with full 5 gets the "lower range" message. Outside custom mode, only
            ' the zero message is used. Trip and shutdown are cleared too, because they were
            ' derived from the rejected full scale.
            If dblFS <= dblTemp Then
               If clsCommon.g_blCustomSelected Then
                  If dblFS = 0 Then
                     MessageBox.Show("Full scale range should be greater than zero", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                  Else
                     MessageBox.Show("Full scale range should be greater than lower range", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                  End If

               Else
                  MessageBox.Show("Full scale range should be greater than zero", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
               End If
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

    ''' <summary>
    ''' btnModelOK_Click sets the errors on both combos together, so a change in either combo clears
    ''' both.
    ''' </summary>
    Private Sub cmbModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModel.SelectedIndexChanged
      ErrorProvider1.SetError(cmbModel, "")
      ErrorProvider1.SetError(cmbSensorTypeInp, "")
    End Sub

    Private Sub cmbSensorTypeInp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSensorTypeInp.SelectedIndexChanged
      ErrorProvider1.SetError(cmbModel, "")
      ErrorProvider1.SetError(cmbSensorTypeInp, "")
    End Sub

    ''' <summary>
    ''' FindMinMax fills clsCommon.g_dblMin and g_dblMax, and the label shows them as "min to max
    ''' unit". Any exception is ignored and leaves the label unchanged.
    ''' </summary>
    Private Sub UpdateFullScaleRange()
      Try
         FindMinMax()
         strUnit = clsConstants.g_strSensUnit & "/" & cmbSensorUnit.Text
         lblFRUnit.Text = clsCommon.g_dblMin.ToString & " to " & clsCommon.g_dblMax.ToString & " " & strMeasurementUnit
      Catch ex As Exception

      End Try
    End Sub

    ''' <summary>
    ''' Cuts the text to at most two decimals without rounding, by finding the first '.'. "12.345"
    ''' gives "12.34", while "12.3" and "12.34" are returned unchanged. An intpos of 0 means no dot
    ''' was found or the dot is the first character, so ".567" is returned as it is. Errors, such as
    ''' a Nothing argument, are rethrown.
    ''' </summary>
    Public Function RetrieveDigits(ByVal strVal As String) As String
      Dim intpos As Integer
      Dim i As Integer
      Dim strDecimalPlaces As String
      Dim strDigit As String = String.Empty
      Try
         strDigit = String.Empty
         strDecimalPlaces = String.Empty
         For i = 0 To strVal.Length - 1
            If strVal.Chars(i) = "." Then
               intpos = i
               Exit For
            End If

         Next
         ' intpos stays 0 when the loop finds no dot, so the input is returned unchanged.
         If intpos = 0 Then
            strDecimalPlaces = strVal
         ElseIf intpos + 2 < strVal.Length Then
            strDigit = CType(strVal.Chars(intpos + 1), String) + CType(strVal.Chars(intpos + 2), String)
            strDecimalPlaces = strVal.Substring(0, intpos)
            strDecimalPlaces = strDecimalPlaces + "." + strDigit
         Else
            strDecimalPlaces = strVal
         End If
         Return strDecimalPlaces
      Catch ex As Exception
         Throw ex
      End Try
    End Function

    ''' <summary>
    ''' Applies only when the sensor input type is g_strTrans and the unit is g_strImps. It then
    ''' blocks keys in the character ranges '!'..'/' and ':'..'~', which lie on either side of the
    ''' digits. Digits, space and control keys such as Backspace still pass.
    ''' </summary>
    Private Sub txtTripLevels_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTripLevels.KeyPress
       Try

          If cmbSensorIpType.Text = clsConstants.g_strTrans And cmbSensorUnit.Text = clsConstants.g_strImps Then
             ' VB gives And higher precedence than Or, so this reads as ('!' to '/') Or (':' to
             ' '~').
             If CType(e.KeyChar, String) >= "!" And CType(e.KeyChar, String) <= "/" Or CType(e.KeyChar, String) >= ":" And CType(e.KeyChar, String) <= "~" Then
                e.Handled = True
                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' After the key is suppressed, the whole entry is also cleared, not just the
                ' rejected character.
                txtTripLevels.Clear()
                txtTripLevels.Focus()
             End If
             txtTripLevels.Focus()

          End If
       Catch ex As Exception
       End Try
    End Sub


End Class
