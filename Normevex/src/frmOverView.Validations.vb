' Validates the overview form's full-scale and delay entries against limits that depend on the
' unit and sensor type, and loads a stored configuration into the form's controls.
' LoadDefaultValues builds a file path and has objGlobal read the file into shared globals. It
' then derives the model, sensor and relay flags and calls FillObjectData, which copies those
' globals into the controls and arranges the sensitivity widgets by sensor type. Validators return
' False for out-of-range values and mark the offending control through ErrorProvider1; event
' handlers clear a control's marker when the user edits or clicks it. Exceptions in helpers are
' rethrown to the caller, while menu handlers show them in a message box.
Imports System.Data.OleDb
Imports System.IO
Imports Common
Imports Common.clsCommon
Imports Common.clsConstants
Imports [Global]

Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

#Region "Validations"
    ''' <summary>
    ''' This function is used to validate full scale and AI.
    ''' </summary>
    Private Function ValidateFsForMinMax() As Boolean
        ' Gets its result from two independent dispatches on strUnitSelected: first a minimum
        ' check, then a maximum check on the form field dblFS. It returns True only when both
        ' pass. On failure it puts INVALID_FS on txtFullScale. On success it leaves any existing
        ' marker alone, so stale markers must be removed by ClearErrors or the event handlers.
        Try
            Dim dblMin As Double
            Dim dblMax As Double
            Dim dblAI As Double
            Dim intRelay As Integer
            Dim blMin As Boolean = True
            Dim blMax As Boolean = True

            intRelay = -1

            ' mm/s and ips share the same minimum routine, which also receives strMeasurementUnit.
            ' g, m/s² and imps each use their own routine.
            Select Case strUnitSelected
                Case g_strMms
                    blMin = objGlobal.ValidateFRforMinimum(strSensorType, strMeasurementUnit, dblFS, dblMin)
                Case g_strG
                    blMin = objGlobal.ValidateFRMin_G(strSensorType, dblFS, dblMin)
                Case g_strMss
                    blMin = objGlobal.ValidateFRMin_Mss(strSensorType, dblFS, dblMin)
                Case g_strImps
                    blMin = objGlobal.ValidateFRMin_Imp(strSensorType, dblFS, dblMin)
                Case g_strIps
                    blMin = objGlobal.ValidateFRforMinimum(strSensorType, strMeasurementUnit, dblFS, dblMin)
                Case Else
                    ' A unit outside the listed cases skips the minimum check and counts as
                    ' passing.
                    blMin = True

            End Select

            dblAI = 0

            If txtSensitivity.Text <> String.Empty And strSensorType <> g_strTrans Then

                dblAI = Convert.ToDouble(txtSensitivity.Text)

            ElseIf txtSensitivity.Text <> String.Empty And strSensorType = g_strMCVel Then

                dblAI = CDbl(cmbSenseForVel.Text)

            End If

            ' The maximum check for g and m/s² has a special path: when the sensitivity unit is
            ' itself g or m/s², full scale is compared directly with the shared
            ' clsCommon.g_dblMax. Other sensitivity units delegate to objGlobal.
            Select Case strUnitSelected
                Case g_strMms
                    blMax = objGlobal.ValidateFRMax_Mms(strSensorType, dblFS, dblMax)

                Case g_strG

                    ' The RMS and non-RMS branches apply the same checks. The
                    ' internal-accelerometer and transmitter sensor types are excluded here and
                    ' fall through to the final Else.
                    If rdbRMS.Checked = True And strSensorType <> g_strInternalAcc And strSensorType <> g_strTrans Then

                        Select Case strSensUnit
                            Case g_strG

                                ' Example: if g_dblMax is 50 and full scale is 60, blMax becomes
                                ' False and dblMax is set to 50. A full scale of exactly 50
                                ' passes.
                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If
                            Case g_strMss

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If
                            Case Else

                                ' The sensor type is taken from cmbSensorIpType.Text here, not
                                ' from strSensorType as in the mm/s, imps and ips cases.
                                blMax = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)

                        End Select

                    ElseIf rdbRMS.Checked = False And strSensorType <> g_strInternalAcc And strSensorType <> g_strTrans Then

                        Select Case strSensUnit

                            Case g_strG

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If

                            Case g_strMss

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If

                            Case Else

                                blMax = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)
                        End Select

                    Else

                        ' Internal-accelerometer and transmitter sensors always use objGlobal's g
                        ' maximum check, whatever the sensitivity unit.
                        blMax = objGlobal.ValidateFRMax_G(cmbSensorIpType.Text, dblFS, dblMax)
                    End If

                ' The m/s² unit has no sensor-type exclusion, so every sensor type goes through
                ' the sensitivity-unit comparison.
                Case g_strMss
                    If rdbRMS.Checked = True Then

                        Select Case strSensUnit

                            Case g_strG

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If
                            Case g_strMss

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If
                            Case Else

                                blMax = objGlobal.ValidateFRMax_Mss(cmbSensorIpType.Text, dblFS, dblMax)
                        End Select
                    Else

                        Select Case strSensUnit
                            Case g_strG

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If
                            Case g_strMss

                                If dblFS > clsCommon.g_dblMax Then

                                    dblMax = clsCommon.g_dblMax
                                    blMax = False

                                Else

                                    blMax = True

                                End If
                            Case Else

                                blMax = objGlobal.ValidateFRMax_Mss(cmbSensorIpType.Text, dblFS, dblMax)

                        End Select

                    End If

                Case g_strImps
                    blMax = objGlobal.ValidateFRMax_Imps(strSensorType, dblFS, dblMax)

                Case g_strIps
                    blMax = objGlobal.ValidateFRMax_ips(strSensorType, dblFS, dblMax)

                Case Else
                    ' A unit outside the listed cases skips the maximum check and counts as
                    ' passing.
                    blMax = True

            End Select

            dblMax = dblMax

            ' Both results are computed before the marker is set, so one INVALID_FS message covers
            ' a minimum failure, a maximum failure, or both.
            If Not blMin Or Not blMax Then

                Me.ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("INVALID_FS"))

            End If

            If blMin And blMax Then

                blMin = True

            Else

                blMin = False

            End If

            Return blMin

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    Private Function ValidateDelays() As Boolean


        Try
            Dim blDelays As Boolean = True

            If txtTripTimeDelay.Text = String.Empty Or txtTripTimeDelay.Text = "0" Then
                Me.ErrorProvider1.SetError(txtTripTimeDelay, objGlobal.GetMessage("ENTER_TRIP"))
                blDelays = False
            Else
                dblTripDelay = Convert.ToDouble(txtTripTimeDelay.Text)
                If dblTripDelay < 1 Or dblTripDelay > 20 Then

                    Me.ErrorProvider1.SetError(txtTripTimeDelay, objGlobal.GetMessage("INVALID_TRIP_DELAY"))
                    blDelays = False
                End If
            End If

            If txtPowerUpDelay.Text = String.Empty Or txtPowerUpDelay.Text = "0" Then
                Me.ErrorProvider1.SetError(txtPowerUpDelay, objGlobal.GetMessage("ENTER_POWER"))
                blDelays = False
            Else
                dblPower = Convert.ToDouble(txtPowerUpDelay.Text)
                If dblPower < 10 Or dblPower > 30 Then

                    Me.ErrorProvider1.SetError(txtPowerUpDelay, objGlobal.GetMessage("INVALID_POWER"))
                    blDelays = False
                End If
            End If

            Return blDelays

        Catch ex As Exception
            Throw ex
        End Try


    End Function

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Like the two handlers below, it has no Handles clause, so it runs only if attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub txtFullScale_MouseDown_Old(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Me.ErrorProvider1.SetError(txtFullScale, "")

    End Sub

    Private Sub txtTripLevels_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Me.ErrorProvider1.SetError(txtTripLevels, "")

    End Sub
    Private Sub txtShutDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Me.ErrorProvider1.SetError(txtShutDown, "")

    End Sub


    ''' <summary>
    ''' Clearing the marker on every keystroke removes a stale delay error as soon as the user
    ''' starts correcting it.
    ''' </summary>
    Private Sub txtTripTimeDelay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTripTimeDelay.TextChanged


        Me.ErrorProvider1.SetError(txtTripTimeDelay, "")

    End Sub

    Private Sub txtTripTimeDelay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTripTimeDelay.MouseDown

        Me.ErrorProvider1.SetError(txtTripTimeDelay, "")

    End Sub

    Private Sub txtPowerUpDelay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPowerUpDelay.TextChanged

        Me.ErrorProvider1.SetError(txtPowerUpDelay, "")

    End Sub

    Private Sub txtPowerUpDelay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPowerUpDelay.MouseDown

        Me.ErrorProvider1.SetError(txtPowerUpDelay, "")

    End Sub

    ''' <summary>
    ''' Hides rather than closes the form, so the instance and its field values stay alive for
    ''' reuse. There is no Handles clause.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Hide()

        Catch ex As Exception

            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Both latching radio buttons clear the marker on rdbNonLatching, the control that ClearErrors
    ''' also uses for this group's error.
    ''' </summary>
    Private Sub rdbLatching_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLatching.CheckedChanged

        Me.ErrorProvider1.SetError(rdbNonLatching, "")

    End Sub

    Private Sub rdbNonLatching_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNonLatching.CheckedChanged

        Me.ErrorProvider1.SetError(rdbNonLatching, "")

    End Sub

    ''' <summary>
    ''' Both energized radio buttons clear the marker on rdbNonEnergized, the control that carries
    ''' this group's error.
    ''' </summary>
    Private Sub rdbEnergized_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEnergized.CheckedChanged

        Me.ErrorProvider1.SetError(rdbNonEnergized, "")

    End Sub

    Private Sub rdbNonEnergized_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNonEnergized.CheckedChanged

        Me.ErrorProvider1.SetError(rdbNonEnergized, "")

    End Sub

    ''' <summary>
    ''' Records the chosen sensitivity unit in strSensUnit, which ValidateFsForMinMax reads for its
    ''' g and m/s² maximum checks.
    ''' </summary>
    Private Sub cmbSensUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSensUnit.SelectedIndexChanged

        Try

            strSensUnit = cmbSensUnit.Text

            ' For the internal accelerometer, sensitivity is fixed and read-only: 20 for g, 11 for
            ' m/s². Any other unit leaves the text as it was. For every other sensor type,
            ' changing the unit wipes the typed sensitivity and makes the box editable again.
            If strSensorType = g_strInternalAcc Then

                If strSensUnit = g_strG Then

                    txtSensitivity.Text = "20"
                    txtSensitivity.ReadOnly = True

                ElseIf strSensUnit = g_strMss Then

                    txtSensitivity.Text = "11"
                    txtSensitivity.ReadOnly = True

                End If

            Else

                txtSensitivity.Clear()
                txtSensitivity.ReadOnly = False

            End If

            ' The label reads "<sensitivity unit>/<unit>". It stays blank for transmitter input or
            ' a not-applicable unit.
            If cmbSensorIpType.Text = g_strTrans Then

                lblSensitivityUnit.Text = ""

            Else

                If strSensUnit = g_strNotAppl Then

                    lblSensitivityUnit.Text = ""

                Else

                    lblSensitivityUnit.Text = clsConstants.g_strSensUnit & "/" & strSensUnit

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region "Procedures"
    '*****************************************************************************
    'Procedure      : ClearErrors()
    'Purpose        : It clears all the errors
    'Date Created   : 02 FEB 2006
    '******************************************************************************
    Private Sub ClearErrors()

        ' Setting an empty string removes a control's error icon. mnuClose_Click calls this both
        ' before and after its confirmation prompt.
        Try

            Me.ErrorProvider1.SetError(rdbNonLatching, "")
            Me.ErrorProvider1.SetError(rdbNonEnergized, "")
            Me.ErrorProvider1.SetError(txtPowerUpDelay, "")
            Me.ErrorProvider1.SetError(txtTripTimeDelay, "")
            Me.ErrorProvider1.SetError(txtShutDown, "")
            Me.ErrorProvider1.SetError(txtTripLevels, "")
            Me.ErrorProvider1.SetError(txtCustomUnit, "")
            Me.ErrorProvider1.SetError(txtFullScale, "")
            Me.ErrorProvider1.SetError(txtSensitivity, "")
            Me.ErrorProvider1.SetError(rdbHundred, "")
            Me.ErrorProvider1.SetError(rdbPeak, "")

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    '******************************************************************************
    'Procedure      : LoadDefaultValues(ByVal strPath As String)
    'Purpose        : It loads the (current/existing) values from file into object
    'Date Created   : 01 FEB 2006
    '******************************************************************************
    Private Sub LoadDefaultValues(ByVal strPath As String)

        ' When g_blFromTemplate is False, strPath is taken as relative to the application base
        ' directory. Otherwise the caller must pass a complete path.
        Try

            Dim strCompletePath As String

            If g_blFromTemplate = False Then

                strCompletePath = AppDomain.CurrentDomain.BaseDirectory()

                strCompletePath = strCompletePath & "\" & strPath


            Else

                strCompletePath = strPath

            End If

            ' Call the procedure to load the values
            objGlobal.LoadValuesFromFile(strCompletePath)

            ' After LoadValuesFromFile, g_strSensorIpType holds the sensor type read from the
            ' file, so every flag derived below reflects the file and not the current form.
            If g_strSensorIpType <> g_strInternalAcc Then

                g_blInternal = False

            Else

                g_blInternal = True

            End If

            g_strModelSelected = g_strModelNo

            ' Only these exact, case-sensitive model strings set the SR flag. Any other model,
            ' including an empty one, clears it.
            If g_strModelSelected = "440SR" Or g_strModelSelected = "6000SR" Or g_strModelSelected = "450SR" Or g_strModelSelected = "450SR MODULE ONLY" Then

                g_blModelNumberSelected_SR = True

            Else

                g_blModelNumberSelected_SR = False

            End If

            g_strSensorIpType = g_strSensorIpType

            ' Any sensor type other than the internal accelerometer is mapped to g_strCCAcc.
            If Not g_strSensorIpType = g_strInternalAcc Then

                g_strSensorSelected = g_strCCAcc

            Else

                g_strSensorSelected = g_strInternalAcc

            End If

            ' The relay layout is set from the loaded model before FillObjectData runs.
            If objGlobal.CheckRelay(g_strModelNo) = True Then

                AdjustRelay(True)

            Else

                AdjustRelay(False)

            End If

            ' blLoaded is set here, again inside FillObjectData, and once more at the end.
            blLoaded = True

            FillObjectData()

            ' Outside a template-menu load, the relay layout is applied a second time after
            ' FillObjectData, using g_strModelSelected, which equals g_strModelNo at this point.
            If g_blLoadTemplateMenuClick = False Then

                If objGlobal.CheckRelay(g_strModelSelected) = True Then

                    AdjustRelay(True)

                Else

                    AdjustRelay(False)

                End If

            End If

            blLoaded = True

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    '******************************************************************************
    'Procedure      : FillObjectData()
    'Purpose        : To fill the form controls with data got from file 
    'Date Created   : 01 FEB 2006
    '******************************************************************************
    Private Sub FillObjectData()


        ' Order matters here. The sensor-type list is bound first so that setting
        ' cmbSensorIpType.Text can select a matching item, and the per-sensor block at the end
        ' overrides earlier visibility settings.
        Try

            Dim intCount As Integer
            Dim strTemp As String = String.Empty
            Dim strUnit As String = String.Empty

            blLoaded = True

            objGlobal.FillSensorType()

            Me.cmbSensorIpType.DataSource = objGlobal.arrSensorTypes
            Me.cmbSensorIpType.Refresh()

            cmbSensorIpType.Text = g_strSensorIpType

            If g_blCustomSelected = True Then

                cmbSensorUnit.Text = g_strCustom
                txtLowRange.Text = g_dblLower.ToString()
                strTemp = g_strMeasurementUnit

                ' Copies the measurement unit up to its first space. Setting intCount to the
                ' length ends the loop. Example: "mm/s xyz" gives "mm/s". An empty unit leaves
                ' strUnit empty.
                While intCount < strTemp.Length

                    If Not strTemp.Chars(intCount) = " " Then

                        strUnit = strUnit & strTemp.Chars(intCount)

                        intCount = intCount + 1
                    Else
                        intCount = strTemp.Length

                    End If

                End While

                txtCustomUnit.Text = strUnit

                lblLowUnit.Text = g_strMeasurementUnit
                lblFRUnit.Text = g_strMeasurementUnit

                ChangePositions("Custom")

                txtLowRange.Text = g_dblLower.ToString()

                ' Coming from the wizard, the custom unit is shown but locked: both its text box
                ' and Apply are disabled.
                If g_blFromWizard = True Then

                    txtCustomUnit.Enabled = False
                    btnApply.Enabled = False

                    lblFRUnit.Text = g_strMeasurementUnit

                End If

            Else

                ' The unit is trimmed before it is assigned so the text can match a combo entry.
                strTemp = g_strMeasurementUnit.Trim()
                cmbSensorUnit.Text = strTemp

                ChangePositions("a")

            End If

            cmbSensUnit.Text = clsCommon.g_strSensUnit

            ' This repeats the label rule from cmbSensUnit_SelectedIndexChanged, using the sensor
            ' type just set at the top of this method.
            If cmbSensorIpType.Text = g_strTrans Then

                lblSensitivityUnit.Text = ""

            ElseIf clsCommon.g_strSensUnit = g_strNotAppl Then

                lblSensitivityUnit.Text = ""

            Else

                lblSensitivityUnit.Text = clsConstants.g_strSensUnit & "/" & clsCommon.g_strSensUnit

            End If

            txtSensitivity.Text = g_dblSensitivity.ToString()

            ' If g_strRms matches neither value, both radio buttons keep their current state.
            If clsCommon.g_strRms = clsConstants.g_strRms Then

                rdbRMS.Checked = True

            ElseIf clsCommon.g_strRms = g_strPeak Then

                rdbPeak.Checked = True

            End If

            ' Load resistance applies only to the two MC velocity types; every other type clears
            ' both choices. A value other than "100" or "10" clears only rdbTen.
            If g_strSensorIpType <> g_strMCVelocity And g_strSensorIpType <> g_strMCVel Then

                rdbHundred.Checked = False
                rdbTen.Checked = False

            ElseIf g_strLoadResi = "100" Then

                rdbHundred.Checked = True

            ElseIf g_strLoadResi = "10" Then

                rdbTen.Checked = True

            Else

                rdbTen.Checked = False

            End If

            If g_strSensorIpType = g_strTrans Then

                cmbSensUnit.Enabled = False

            Else

                cmbSensUnit.Visible = True
                cmbSensUnit.Enabled = True

            End If

            ' For MC velocity, the sensitivity combo takes the place of the text box at the same
            ' point (200, 24), preset from g_dblSensitivity.
            If g_strSensorIpType = g_strMCVel Then

                txtSensitivity.Visible = False
                cmbSensUnit.Visible = True
                txtSensitivity.Visible = False
                cmbSenseForVel.Visible = True

                cmbSenseForVel.Location = New Point(200, 24)
                cmbSenseForVel.Text = g_dblSensitivity.ToString()

            Else

                txtSensitivity.Visible = True
                cmbSenseForVel.Visible = False

                cmbSensUnit.Location = New Point(120, 24)
                txtSensitivity.Location = New Point(200, 24)

            End If

            txtFullScale.Text = g_dblFullScale.ToString()

            If g_blCustomSelected = False Then

                ' Example: g_dblMin 0, g_dblMax 50 and unit "mm/s" give "0 to 50 mm/s". This
                ' g_dblMax is the same shared limit the full-scale validator compares against.
                lblFRUnit.Text = g_dblMin.ToString() + " to " + clsCommon.g_dblMax.ToString() + " " + g_strMeasurementUnit

            Else

                If g_blFromWizard = True Then

                    lblFRUnit.Text = g_strMeasurementUnit

                End If

            End If

            txtShutDown.Text = g_dblShutLvl.ToString()
            txtTripLevels.Text = g_dblAlarmLvl.ToString()
            lblAlarmUnit.Text = g_strMeasurementUnit
            lblShutdownUnit.Text = g_strMeasurementUnit

            txtTripTimeDelay.Text = g_dblTripTime.ToString()
            txtPowerUpDelay.Text = g_dblPower.ToString()

            'added for OLD
            If g_strLatching = g_strLatch Then

                rdbLatching.Checked = True

            ElseIf g_strLatching = g_strNonLatch Then

                rdbNonLatching.Checked = True

            End If

            If g_strEnergy = g_strEnergized Then

                rdbEnergized.Checked = True

            ElseIf g_strEnergy = g_strNonEnergy Then

                rdbNonEnergized.Checked = True

            End If

            txtNote1.Text = clsCommon.g_strNote1
            txtNote2.Text = clsCommon.g_strNote2
            txtNote3.Text = clsCommon.g_strNote3

            ' A non-empty test result is appended directly to note 4, with no separator.
            If clsTestRes.g_strResult_2 = String.Empty Then

                txtNote4.Text = clsCommon.g_strNote4

            Else

                txtNote4.Text = clsCommon.g_strNote4 & clsTestRes.g_strResult_2

            End If

            blLoaded = True

            ' The first branch tests the loaded global sensor type; the ElseIf tests the form
            ' field strSensorType, so the MC path depends on that field's current value. The
            ' internal accelerometer forces unit "g" and hides sensitivity.
            If g_strSensorIpType = g_strInternalAcc Then

                txtSensitivity.Visible = False
                cmbSensUnit.Enabled = False
                cmbSensUnit.Text = "g"
                lblSensitivityUnit.Visible = False

            ElseIf Me.strSensorType = g_strMCVel Then

                blMCSelected = True

                cmbSensUnit.Visible = True
                txtSensitivity.Visible = False
                ' If the index actually changes, this raises cmbSensUnit_SelectedIndexChanged,
                ' which clears the hidden sensitivity text box and resets its label.
                cmbSensUnit.SelectedIndex = 0

                cmbSenseForVel.Visible = True

                cmbSenseForVel.Location = New Point(200, 24)

                ' The load resistance is derived from the chosen sensitivity, so both radio
                ' buttons are disabled rather than left for the user to pick.
                strLoad = objGlobal.FindLoadResistance(cmbSenseForVel.Text)

                rdbTen.Enabled = False
                rdbHundred.Enabled = False

            Else

                txtSensitivity.Visible = True
                lblSensitivity.Visible = True
                lblSensitivityUnit.Visible = True

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '******************************************************************************
    'Procedure      : mnuSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSend.Click
    'Purpose        : Saves the entered values into file
    'Parameters     : sender, e
    'Date Created   : 03 FEB 2006
    '******************************************************************************
    Private Sub mnuSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSend.Click

        ' The Catch order matters: ApplicationException messages are shown as written, while any
        ' other exception shows only the generic ERROR_OCCUR text.
        Try
            SendConfigValues(True)

        Catch ex As ApplicationException

            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception

            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    '******************************************************************************
    'Procedure      : mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) 
    'Purpose        : Cancels current operation to go back to default
    'Parameters     : sender, e
    'Date Created   : 03 FEB 2006
    '******************************************************************************
    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click

        ' Markers are cleared before the prompt, so they disappear even if the user cancels.
        ' Button2 is the default button, so pressing Enter chooses Cancel.
        Try
            ' Flags are reset and Send is disabled only once the user confirms, so Cancel keeps
            ' the current state.
            ClearErrors()

            If MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then

                blOverViewSelected = False
                blLoadTemp = False
                Me.mnuSend.Enabled = False
                ClearErrors()
                grpConfiguration.Visible = False
                grpNone.Visible = True
                ' grpNone fills the form and is brought to the front so it covers the hidden
                ' configuration panels.
                Me.grpNone.Dock = DockStyle.Fill
                grpNone.BringToFront()
                mnuSaveTemp.Enabled = False
                pnlAboutHelp.Visible = False
                pnlConfig.Visible = False
                pnlDeviceInfo.Visible = False
                grpModel.Visible = False

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

End Class
