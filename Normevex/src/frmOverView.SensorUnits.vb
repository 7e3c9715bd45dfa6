' Code-behind for the sensor measurement-unit part of a Windows Forms overview screen. It clears
' previously entered levels when a combo selection changes, works out the allowed full-scale range
' for the chosen unit, lets a custom unit be typed and applied, and checks that the low range does
' not exceed the full scale. Choosing a standard unit runs FindMinMax, which writes
' clsCommon.g_dblMin and g_dblMax, and then builds the range label from them. Choosing "Custom"
' stops early, and Apply must then be pressed to set strUnit. Form fields such as strUnit,
' strMeasurementUnit, blCustom and blFromApply are shared between these handlers.
#Region " Imports "

Imports Common.clsConstants
Imports System.ComponentModel
Imports Common


#End Region

#Region " OverView "
Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Controls "

#End Region

#Region " Sensor Units "

#End Region


#Region " Search "

    ''' <summary>
    ''' Runs when the low-range box loses focus. Both texts go through GetValue, and a low range
    ''' strictly greater than the full scale clears the box and refocuses it, so equal values are
    ''' accepted. e.Cancel is never set, so focus is moved only by the Focus call. When the
    ''' full-scale box is empty, no comparison is made.
    ''' </summary>
    Private Sub txtLowRange_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLowRange.Validating
        Try
            Dim LR, FR As Double

            LR = GetValue(txtLowRange.Text)

            ' With no full scale entered there is nothing to compare against, so any parseable low
            ' range passes.
            If txtFullScale.Text <> String.Empty Then
                FR = GetValue(txtFullScale.Text)
                If LR > FR Then
                    MessageBox.Show("Incorrect value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLowRange.Clear()
                    txtLowRange.Focus()
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one thrown while GetValue parses the text, is shown to the
            ' user instead of being raised.
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Set methods"

    ''' <summary>
    ''' Places the four bottom buttons on one row at y = 488, using fixed x positions of 160, 240,
    ''' 320 and 408 pixels.
    ''' </summary>
    Private Sub SetButtonPosition()
        Try
            btnBack.Location = New Point(160, 488)
            btnSave.Location = New Point(240, 488)
            btnSend.Location = New Point(320, 488)
            btnCancel.Location = New Point(408, 488)
        Catch ex As Exception
            ' The caller must handle any failure, because it is rethrown here.
            Throw (ex)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' A user-committed change of input type resets more than a unit change does. Sensitivity, load
    ''' resistance and measurement unit are cleared as well as the four level globals, so values
    ''' derived for the previous input type are not reused.
    ''' </summary>
    Private Sub cmbSensorIpType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensorIpType.SelectionChangeCommitted
        Try
            Common.clsCommon.g_dblSensitivity = 0
            Common.clsCommon.g_strLoadResi = String.Empty
            Common.clsCommon.g_strMeasurementUnit = String.Empty


            Common.clsCommon.g_dblFullScale = 0
            Common.clsCommon.g_dblAlarmLvl = 0
            Common.clsCommon.g_dblShutLvl = 0
            Common.clsCommon.g_dblLower = 0

            ' Only these three boxes are emptied. The low-range box keeps its text even though
            ' g_dblLower is reset to 0.
            txtFullScale.Clear()
            txtTripLevels.Clear()
            txtShutDown.Clear()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the stored full-scale, alarm, shutdown and lower levels and their boxes. Values
    ''' entered for the old unit would otherwise stay, even though they no longer mean the same
    ''' thing. Sensitivity and measurement unit are left as they are.
    ''' </summary>
    Private Sub cmbSensUnit_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensUnit.SelectionChangeCommitted
        Try
            Common.clsCommon.g_dblFullScale = 0
            Common.clsCommon.g_dblAlarmLvl = 0
            Common.clsCommon.g_dblShutLvl = 0
            Common.clsCommon.g_dblLower = 0

            txtFullScale.Clear()
            txtTripLevels.Clear()
            txtShutDown.Clear()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same reset as the sensor-unit handlers: the four level globals go to 0 and three level boxes
    ''' are cleared.
    ''' </summary>
    Private Sub cmbSenseForVel_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSenseForVel.SelectionChangeCommitted
        Try
            Common.clsCommon.g_dblFullScale = 0
            Common.clsCommon.g_dblAlarmLvl = 0
            Common.clsCommon.g_dblShutLvl = 0
            Common.clsCommon.g_dblLower = 0

            txtFullScale.Clear()
            txtTripLevels.Clear()
            txtShutDown.Clear()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Computes the allowed full-scale minimum into clsCommon.g_dblMin and the maximum into
    ''' clsCommon.g_dblMax for the unit in cmbSensorUnit. For most units this is handed to objGlobal
    ''' validators. For g and m/s² on external sensors, the maximum comes from the entered
    ''' sensitivity. A unit that matches no Case leaves both globals unchanged. Errors are rethrown
    ''' to the caller.
    ''' </summary>
    Private Sub FindMinMax()
        Dim dblMax As Double
        Dim blMinMes As Boolean
        Dim blMaxMes As Boolean
        Dim dblSensitivityValue As Double
        Try
            ' First pass: the minimum only. mm/s and ips share ValidateFRforMinimum, which also
            ' receives the unit text. The other units each have a dedicated validator.
            Select Case cmbSensorUnit.Text
                Case Common.clsConstants.g_strMms
                    blMinMes = objGlobal.ValidateFRforMinimum(cmbSensorIpType.Text, _
                                  cmbSensorUnit.Text, dblFS, dblMin)
                Case Common.clsConstants.g_strG
                    blMinMes = objGlobal.ValidateFRMin_G(cmbSensorIpType.Text, _
                                            dblFS, dblMin)

                Case Common.clsConstants.g_strMss
                    blMinMes = objGlobal.ValidateFRMin_Mss(cmbSensorIpType.Text, _
                                     dblFS, dblMin)

                Case Common.clsConstants.g_strImps
                    blMinMes = objGlobal.ValidateFRMin_Imp(cmbSensorIpType.Text, _
                                                          dblFS, dblMin)

                Case Common.clsConstants.g_strIps

                    blMinMes = objGlobal.ValidateFRforMinimum(cmbSensorIpType.Text, _
                                                        cmbSensorUnit.Text, dblFS, dblMin)

                ' A mA output has a fixed minimum of 20, with no validator call.
                Case Common.clsConstants.g_strMa

                    Common.clsCommon.g_dblMin = 20
                    blMinMes = True
            End Select

            ' Second pass: the maximum. For g and m/s², the branch depends on the sensitivity unit
            ' in strSensUnit, the RMS radio button and strSensorType.
            Select Case cmbSensorUnit.Text

                Case Common.clsConstants.g_strMms

                    blMaxMes = objGlobal.ValidateFRMax_Mms(cmbSensorIpType.Text, _
                                     dblFS, dblMax)

                Case Common.clsConstants.g_strG

                    If Not txtSensitivity.Text = String.Empty Then
                        dblSensitivityValue = Convert.ToDouble(txtSensitivity.Text)
                    Else
                        dblSensitivityValue = 0
                    End If

                    ' RMS path, for sensors that are neither internal accelerometers nor
                    ' transducers. Dividing by 1.414 scales the sensitivity-based limit down from
                    ' a peak figure to an RMS figure.
                    If rdbRMS.Checked = True And strSensorType <> Common.clsConstants.g_strInternalAcc _
                                       And strSensorType <> Common.clsConstants.g_strTrans Then


                        Select Case strSensUnit
                            Case Common.clsConstants.g_strG


                                ' Example: if the constant divided by the sensitivity gives 100,
                                ' the RMS limit is 100 / 1.414 ≈ 70.72 g. If the comparison
                                ' constant is larger, Fix turns that into a maximum of 70.
                                clsCommon.g_dblFullScale_In_g_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue / 1.414

                                clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(clsCommon.g_dblFullScale_In_g_For_Compare, _
                                clsConstants.g_dblFullScale_In_g_For_Comparison_2)

                                ' Floor for RMS g: a computed limit under 32 is raised to 32. A
                                ' quotient of 40, for example, gives 40 / 1.414 ≈ 28.29, which
                                ' becomes 32.
                                If clsCommon.g_dblFullScale_Allowable_In_g < 32 Then
                                    clsCommon.g_dblFullScale_Allowable_In_g = 32
                                End If

                                ' Fix truncates toward zero, so the maximum is a whole number that
                                ' never exceeds the allowable value.
                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Common.clsConstants.g_strMss


                                clsCommon.g_dblFullScale_In_g_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue / 1.414

                                ' With the sensitivity expressed per m/s², the limit comes out in
                                ' m/s². Dividing by 9.81 converts it to g before it is compared
                                ' and floored.
                                clsCommon.g_dblFullScale_In_g_For_Compare = clsCommon.g_dblFullScale_In_g_For_Compare / 9.81

                                clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(clsCommon.g_dblFullScale_In_g_For_Compare, _
                                                                               clsConstants.g_dblFullScale_In_g_For_Comparison_2)

                                If clsCommon.g_dblFullScale_Allowable_In_g < 32 Then
                                    clsCommon.g_dblFullScale_Allowable_In_g = 32
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_g)
                                clsCommon.g_dblFullScale_Allowable_In_g = clsCommon.g_dblFullScale_Allowable_In_g

                            Case Else

                                ' Any other sensitivity unit takes its maximum from
                                ' ValidateFRMax_G instead of the formula. The validator leaves it in
                                ' g_dblMax, which the line after this Select then keeps.
                                blMaxMes = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)
                                ' The allowable value is read from g_dblMax after the validator
                                ' call, so the Fix below works on the same value for all three
                                ' sensitivity-unit cases.
                                clsCommon.g_dblFullScale_Allowable_In_g = clsCommon.g_dblMax


                        End Select



                        ' Publishes the truncated allowable g value as the maximum used by the
                        ' range label.
                        clsCommon.g_dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_g)

                    ElseIf rdbRMS.Checked = False And strSensorType <> Common.clsConstants.g_strInternalAcc _
                        And strSensorType <> Common.clsConstants.g_strTrans Then

                        ' Peak path, with the RMS box unchecked. It uses the same formula without
                        ' the 1.414 divisor.
                        Select Case strSensUnit

                            Case Common.clsConstants.g_strG

                                ' Example: with the constant divided by the sensitivity giving 100
                                ' and a larger comparison constant, the peak maximum is Fix(100) =
                                ' 100 g.
                                clsCommon.g_dblFullScale_In_g_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue

                                clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(clsCommon.g_dblFullScale_In_g_For_Compare, _
                                                                                 clsConstants.g_dblFullScale_In_g_For_Comparison_2)

                                ' Floor for peak g is 45 rather than 32. A quotient of 40
                                ' therefore becomes 45.
                                If clsCommon.g_dblFullScale_Allowable_In_g < 45 Then
                                    clsCommon.g_dblFullScale_Allowable_In_g = 45
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Common.clsConstants.g_strMss

                                clsCommon.g_dblFullScale_In_g_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue

                                clsCommon.g_dblFullScale_In_g_For_Compare = clsCommon.g_dblFullScale_In_g_For_Compare / 9.81

                                clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(clsCommon.g_dblFullScale_In_g_For_Compare, _
                                                                                clsConstants.g_dblFullScale_In_g_For_Comparison_2)

                                If clsCommon.g_dblFullScale_Allowable_In_g < 45 Then
                                    clsCommon.g_dblFullScale_Allowable_In_g = 45
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_g)
                                clsCommon.g_dblFullScale_Allowable_In_g = clsCommon.g_dblFullScale_Allowable_In_g
                            Case Else

                                blMaxMes = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)
                                clsCommon.g_dblFullScale_Allowable_In_g = clsCommon.g_dblMax

                        End Select

                        ' Same truncation into g_dblMax as in the RMS branch.
                        clsCommon.g_dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_g)

                    ElseIf strSensorType = Common.clsConstants.g_strInternalAcc Then  ' Else if sensor = internal


                        ' Internal accelerometers skip the sensitivity formula entirely, and the
                        ' maximum comes only from the validator.
                        blMaxMes = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)

                    ElseIf strSensorType = Common.clsConstants.g_strTrans Then


                        blMaxMes = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)

                    End If ' End of if rms = true

                ' m/s² output. The structure mirrors the g case, with the units reversed and
                ' larger floors. Only internal accelerometers bypass the formula here, so a
                ' transducer sensor type goes through the RMS or peak formula.
                Case Common.clsConstants.g_strMss


                    If Not txtSensitivity.Text = String.Empty Then
                        dblSensitivityValue = Convert.ToDouble(txtSensitivity.Text)
                    Else
                        dblSensitivityValue = 0
                    End If

                    ' RMS m/s² path for every sensor type except an internal accelerometer.
                    If rdbRMS.Checked = True And strSensorType <> Common.clsConstants.g_strInternalAcc Then

                        Select Case strSensUnit

                            Case Common.clsConstants.g_strG

                                ' The sensitivity is per g here, so the RMS limit is computed in g
                                ' first.
                                clsCommon.g_dblFullScale_In_mss_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue / 1.414

                                ' Multiplying by 9.81 converts g to m/s². Example: a quotient of
                                ' 100 gives 100 / 1.414 × 9.81 ≈ 693.78, and Fix turns that into
                                ' 693 if the comparison constant is larger.
                                clsCommon.g_dblFullScale_In_mss_For_Compare = clsCommon.g_dblFullScale_In_mss_For_Compare * 9.81

                                clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(clsCommon.g_dblFullScale_In_mss_For_Compare, _
                                                                    clsConstants.g_dblFullScale_In_mss_For_Comparison_2)

                                ' Floor for RMS m/s² is 315.
                                If clsCommon.g_dblFullScale_Allowable_In_mss < 315 Then
                                    clsCommon.g_dblFullScale_Allowable_In_mss = 315
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_mss)

                                clsCommon.g_dblFullScale_Allowable_In_mss = clsCommon.g_dblFullScale_Allowable_In_mss

                            ' The sensitivity is already per m/s², so no conversion factor is
                            ' applied.
                            Case Common.clsConstants.g_strMss

                                clsCommon.g_dblFullScale_In_mss_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue / 1.414

                                clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(clsCommon.g_dblFullScale_In_mss_For_Compare, _
                                                                    clsConstants.g_dblFullScale_In_mss_For_Comparison_2)

                                If clsCommon.g_dblFullScale_Allowable_In_mss < 315 Then
                                    clsCommon.g_dblFullScale_Allowable_In_mss = 315
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_mss)

                            ' Other sensitivity units take the maximum from ValidateFRMax_Mss and
                            ' read it back from g_dblMax.
                            Case Else
                                blMaxMes = objGlobal.ValidateFRMax_Mss(cmbSensorIpType.Text, dblFS, dblMax)
                                clsCommon.g_dblFullScale_Allowable_In_mss = clsCommon.g_dblMax

                        End Select

                        ' Stores the truncated m/s² allowable value as the maximum.
                        clsCommon.g_dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_mss)

                    ElseIf rdbRMS.Checked = False And strSensorType <> Common.clsConstants.g_strInternalAcc Then

                        ' Peak m/s² path: no 1.414 divisor, and the floor is 445.
                        Select Case strSensUnit

                            Case Common.clsConstants.g_strG

                                clsCommon.g_dblFullScale_In_mss_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue

                                clsCommon.g_dblFullScale_In_mss_For_Compare = clsCommon.g_dblFullScale_In_mss_For_Compare * 9.81

                                clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(clsCommon.g_dblFullScale_In_mss_For_Compare, _
                                                                                  clsConstants.g_dblFullScale_In_mss_For_Comparison_2)

                                ' Example: a sensitivity quotient of 40 g × 9.81 = 392.4 m/s² is
                                ' below 445, so the maximum becomes 445.
                                If clsCommon.g_dblFullScale_Allowable_In_mss < 445 Then
                                    clsCommon.g_dblFullScale_Allowable_In_mss = 445
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_mss)

                                clsCommon.g_dblFullScale_Allowable_In_mss = clsCommon.g_dblFullScale_Allowable_In_mss

                            Case Common.clsConstants.g_strMss

                                ' For a sensitivity per m/s², the peak limit is the raw quotient,
                                ' compared directly with the m/s² constant.
                                clsCommon.g_dblFullScale_In_mss_For_Compare = _
                                clsConstants.g_dblSensitivity_For_FS_Calculation / dblSensitivityValue
                                clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(clsCommon.g_dblFullScale_In_mss_For_Compare, _
                                                                                   clsConstants.g_dblFullScale_In_mss_For_Comparison_2)

                                If clsCommon.g_dblFullScale_Allowable_In_mss < 445 Then
                                    clsCommon.g_dblFullScale_Allowable_In_mss = 445
                                End If

                                dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_mss)

                            Case Else
                                blMaxMes = objGlobal.ValidateFRMax_Mss(cmbSensorIpType.Text, dblFS, dblMax)
                                clsCommon.g_dblFullScale_Allowable_In_mss = clsCommon.g_dblMax

                        End Select

                        ' Same truncation into g_dblMax as in the RMS m/s² branch.
                        clsCommon.g_dblMax = Fix(clsCommon.g_dblFullScale_Allowable_In_mss)

                    ElseIf strSensorType = Common.clsConstants.g_strInternalAcc Then

                        ' An internal accelerometer in m/s² gets its maximum from the validator
                        ' alone.
                        blMaxMes = objGlobal.ValidateFRMax_Mss(cmbSensorIpType.Text, dblFS, dblMax)
                    End If

                ' Velocity units imps and ips get their maximum from dedicated validators, with no
                ' sensitivity formula.
                Case Common.clsConstants.g_strImps

                    blMaxMes = objGlobal.ValidateFRMax_Imps(cmbSensorIpType.Text, dblFS, dblMax)

                Case Common.clsConstants.g_strIps

                    blMaxMes = objGlobal.ValidateFRMax_ips(cmbSensorIpType.Text, dblFS, dblMax)

                ' A mA output has a fixed maximum of 20, matching the fixed minimum set above.
                Case Common.clsConstants.g_strMa

                    Common.clsCommon.g_dblMax = 20
                    blMaxMes = True
            End Select
            dblMax = dblMax
        Catch ex As Exception
            ' The caller's Try block reports this exception, which for
            ' cmbSensorUnit_SelectedIndexChanged means a message box.
            Throw (ex)

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the unit-dependent parts of the form whenever the selected measurement unit
    ''' changes. It resets the custom-unit state, applies positions and captions, and then either
    ''' switches to custom-unit entry or computes and shows the allowed range. Nothing past the
    ''' resets runs unless ValidateSens returns True.
    ''' </summary>
    Private Sub cmbSensorUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensorUnit.SelectedIndexChanged

        Try
            strUnit = String.Empty
            txtCustomUnit.Clear()

            ' Lays the controls out for a standard unit before it is known whether "Custom" was
            ' chosen. The Custom branch relays them afterwards.
            ChangePositions("a")

            ' Custom-unit entry starts enabled only for the transducer sensor type. For standard
            ' units, Apply is disabled again further down, so it stays usable only in the Custom
            ' branch.
            If strSensorType = Common.clsConstants.g_strTrans Then
                btnApply.Enabled = True
                txtCustomUnit.Enabled = True
            Else
                btnApply.Enabled = False
                txtCustomUnit.Enabled = False
            End If

            lblFullScale.Text = Common.clsConstants.g_strCapFs
            ResetOnSensitivity()
            txtFullScale.Enabled = True

            strUnitSelected = cmbSensorUnit.Text()
            blCustom = False

            strMeasurementUnit = cmbSensorUnit.Text

            ' Unit-dependent setup happens only after ValidateSens passes. On failure, the resets
            ' above remain but no range is computed.
            If ValidateSens() Then

                ' Custom unit: the user must type a unit and press Apply, which sets strUnit and
                ' the unit labels. The range labels stay empty until then.
                If cmbSensorUnit.Text.Equals("Custom") Then ' custom unit

                    txtCustomUnit.ReadOnly = False
                    txtCustomUnit.Enabled = True
                    btnApply.Enabled = True
                    ChangePositions("Custom")

                    lblAlarmUnit.Text = String.Empty
                    lblShutdownUnit.Text = String.Empty
                    lblFRUnit.Text = String.Empty
                    lblLowUnit.Text = String.Empty
                    blCustom = True
                    blFromApply = False

                    lblFullScale.Text = Common.clsConstants.g_strCaptionFull
                    lblLowRange.Text = Common.clsConstants.g_strCaptionLow

                    txtCustomUnit.Focus()

                    ' Exiting here skips FindMinMax and AssignUnits, so no min/max range is
                    ' computed for a custom unit.
                    Exit Sub
                ElseIf strMeasurementUnit = Common.clsConstants.g_strMa Then
                    ' A mA output has a fixed full scale of 20, and imps one of 16. The box is
                    ' disabled so the value cannot be edited. txtFullScale was re-enabled above,
                    ' so other units stay editable.
                    txtFullScale.Text = "20"
                    txtFullScale.Enabled = False
                ElseIf strMeasurementUnit = Common.clsConstants.g_strImps Then
                    txtFullScale.Text = "16"
                    txtFullScale.Enabled = False
                End If

                ' Every non-custom path ends with custom entry locked: the box is read-only and
                ' Apply is disabled.
                blCustom = False

                txtCustomUnit.ReadOnly = True
                btnApply.Enabled = False

                ' Must run before the label is built, because the label reads g_dblMin and
                ' g_dblMax that FindMinMax writes.
                FindMinMax()

                ' The unit string has the form g_strSensUnit & "/" & unit, the same form
                ' btnApply_Click builds for a custom unit.
                strUnit = clsConstants.g_strSensUnit & "/" & cmbSensorUnit.Text
                ' Example: with g_dblMin = 0.5 and g_dblMax = 70, the label reads "0.5 to 70 "
                ' followed by the unit text.
                lblFRUnit.Text = clsCommon.g_dblMin.ToString & " to " & clsCommon.g_dblMax.ToString & " " & strMeasurementUnit

                AssignUnits()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " Button Events "

#End Region

#Region " Validating Events "


    ''' <summary>
    ''' Accepts the typed custom unit. It rejects empty or slash-leading text, then stores the unit
    ''' in strUnit and strMeasurementUnit, copies it to all four unit labels and locks the entry.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            strUnit = String.Empty
            Dim strMessage As String = String.Empty

            ' blFromApply is set before validation. A rejected entry therefore still leaves it
            ' True, while strUnit stays empty.
            blFromApply = True
            ErrorProvider1.SetError(txtCustomUnit, "")
            ' Whitespace-only input counts as empty and is reported through the ErrorProvider
            ' beside the box, without a message box.
            If txtCustomUnit.Text.Trim = String.Empty Then
                ErrorProvider1.SetError(txtCustomUnit, objGlobal.GetMessage("ENTER_UNIT"))
                Exit Sub
            End If

            ' A leading "/" is rejected because the unit is later appended after a "/" separator.
            ' The check uses the untrimmed text.
            If txtCustomUnit.Text.Chars(0) = "/" Then
                MessageBox.Show("Invalid custom unit", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCustomUnit.Clear()
                txtCustomUnit.Focus()
                Exit Sub
            End If

            ' Example: typing "bar" gives strUnit = g_strSensUnit & "/bar" and sets every unit
            ' label to "bar".
            strUnit = clsConstants.g_strSensUnit & "/" & txtCustomUnit.Text
            strMeasurementUnit = txtCustomUnit.Text

            lblAlarmUnit.Text = txtCustomUnit.Text
            lblFRUnit.Text = txtCustomUnit.Text
            lblShutdownUnit.Text = txtCustomUnit.Text
            lblLowUnit.Text = txtCustomUnit.Text
            blCustom = True
            clsCommon.g_blCustomSelected = True

            ' The applied unit is locked. Selecting a unit again in cmbSensorUnit re-enables entry
            ' when "Custom" is chosen.
            btnApply.Enabled = False
            txtCustomUnit.Enabled = False
            blFromApply = True

            txtLowRange.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the empty-unit error as soon as the text is edited, so the marker from Apply does not
    ''' linger.
    ''' </summary>
    Private Sub txtCustomUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomUnit.TextChanged
        ErrorProvider1.SetError(txtCustomUnit, "")
    End Sub

    ''' <summary>
    ''' Filters keys typed into the custom-unit box. Digits are refused with a message. ASCII
    ''' letters, "/", Enter (13) and Backspace (8) pass. Anything else, including space and ".", is
    ''' refused with an "Invalid character" message.
    ''' </summary>
    Private Sub txtCustomUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomUnit.KeyPress
        Try
            Dim keychar As Short
            Dim a As Integer

            keychar = CShort(Asc(e.KeyChar))

            ' Char.IsNumber matches any Unicode numeric character, and no digit has code 13, 8 or
            ' 46, so every digit reaches this branch. Example: typing "m2" keeps "m" and drops
            ' "2".
            If (Char.IsNumber(e.KeyChar) And keychar <> 13 And keychar <> 8 And keychar <> 46) Then
                MessageBox.Show(objGlobal.GetMessage("NUMBERS_NOT_ALLOWED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCustomUnit.Focus()
                e.Handled = True
            ElseIf (keychar >= 97 And keychar <= 122) Or (keychar >= 65 And keychar <= 90) Or (keychar = 47) Or (keychar = 13) Or (keychar = 8) Then
                a = 0
            Else
                ' Setting e.Handled to True stops the rejected character from being inserted.
                MessageBox.Show("Invalid character", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCustomUnit.Focus()
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A user-committed unit change resets the four stored levels to 0 and clears three level
    ''' boxes, the same reset as for the sensitivity unit and velocity sensitivity combos.
    ''' </summary>
    Private Sub cmbSensorUnit_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensorUnit.SelectionChangeCommitted
        Try
            Common.clsCommon.g_dblFullScale = 0
            Common.clsCommon.g_dblAlarmLvl = 0
            Common.clsCommon.g_dblShutLvl = 0
            Common.clsCommon.g_dblLower = 0

            txtFullScale.Clear()
            txtTripLevels.Clear()
            txtShutDown.Clear()

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Controls"

#End Region

End Class
#End Region
