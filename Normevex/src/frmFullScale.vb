''' <summary>
''' One wizard step for the full-scale range, the optional lower range and the alarm and shutdown
''' trip levels. Values are read from and written to the shared Common.clsCommon fields. Next stores
''' them and opens frmDelay, Back returns to the previous step, and Cancel or any error leads to the
''' overview form.
''' </summary>
Public Class frmFullScale
    Inherits System.Windows.Forms.Form

    '+------------------------------------------------+
    ' This class display Full Scale Range & Trip Levels.
    ' Date: 23 Apr 2008
    '+------------------------------------------------+

#Region "Declaration"
    ''' <summary>
    ''' The delay step that comes after this one. nextBtn_Click shows it modally only after every
    ''' check has passed and SaveData has run. frmFullScale_Load creates it.
    ''' </summary>
    Dim objDelays As frmDelay
    ''' <summary>
    ''' The step before this one for sensors that are not transmitters. backBtn_Click shows it
    ''' modally after hiding this form.
    ''' </summary>
    Dim objFrmRMS As frmRMS
    ''' <summary>
    ''' The overview form that Cancel shows once the user confirms with OK. OnError makes its own
    ''' overview instance and does not use this field.
    ''' </summary>
    Dim objFrmOverView As frmOverView
    ''' <summary>
    ''' Helper that supplies message texts, the regular-expression check, the decimal-place checks
    ''' and the full-scale limit functions. It is created in frmFullScale_Load, and every handler
    ''' and validation method here calls into it.
    ''' </summary>
    Dim objGlobal As Common.clsGlobal
    ''' <summary>
    ''' The unit step. backBtn_Click returns to it when a transmitter is selected.
    ''' </summary>
    Dim objUnit As frmUnit


    ''' <summary>
    ''' Last parsed full scale, kept current by txtFullScale_TextChanged; a lone "-" or "." counts
    ''' as 0. The 90% limits in the Validating handlers are based on it.
    ''' </summary>
    Dim dblFS As Double
    ''' <summary>
    ''' The last default alarm level that txtFullScale_TextChanged computed. It is formatted into
    ''' txtTripLevels, and in the transmitter whole-number mode it is rounded first.
    ''' </summary>
    Dim dblTrip As Double
    ''' <summary>
    ''' The last default shutdown level that txtFullScale_TextChanged computed. nextBtn_Click and
    ''' the two level Validating handlers declare a local with the same name, so inside those
    ''' methods the name means their own local, not this field.
    ''' </summary>
    Dim dblShut As Double
    ''' <summary>
    ''' FindMinMax passes this as the last argument of the minimum check for the current unit.
    ''' </summary>
    Dim dblMin As Double
    Dim dblMax As Double
    ''' <summary>
    ''' Message key of the last failed decimal check, set only by the ValidateTwo functions and read
    ''' only after one of them has returned False.
    ''' </summary>
    Dim strDIGIT As String
    ''' <summary>
    ''' A copy of the measurement unit, taken in frmFullScale_Load. The ValidateTwo functions, the
    ''' default rounding and the KeyPress whole-number filters switch on this copy. nextBtn_Click
    ''' and FindMinMax read Common.clsCommon.g_strMeasurementUnit directly.
    ''' </summary>
    Dim strMeasurementUnit As String

#End Region


#Region "Events"


#Region "Cancel button click"
    ''' <summary>
    ''' Button2 is the default, so Enter keeps the entries. Only OK leaves for the overview form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim result As DialogResult
            result = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = DialogResult.OK Then
                ' Hide keeps this instance and its entries alive. ShowDialog blocks, so this
                ' handler returns only after the overview dialog closes.
                Me.Hide()
                objFrmOverView.ShowDialog()
            End If
        Catch ex As ApplicationException
            ' An ApplicationException goes straight to OnError with no message box. Any other
            ' exception first shows the generic ERROR_OCCUR box and then leaves through OnError as
            ' well. The later handlers in this form use the same pattern.
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "Form Load"
    ''' <summary>
    ''' New instances of the neighbouring steps are made each time this form loads.
    ''' </summary>
    Private Sub frmFullScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' These fields are reused for the rest of this instance's life: Next, Back and Cancel
            ' call ShowDialog on the same objects each time.
            objFrmRMS = New frmRMS
            objFrmOverView = New frmOverView
            ' objGlobal must exist before FindMinMax, which calls it directly, and before
            ' LoadData. LoadData sets box texts, and those assignments raise TextChanged handlers
            ' that also use objGlobal.
            objGlobal = New Common.clsGlobal
            objDelays = New frmDelay
            objUnit = New frmUnit

            ' A missing or unreadable logo file only leaves the banner empty.
            Try
                PictureBox1.Image = Image.FromFile(Common.clsCommon.g_strLogoPath)
            Catch ex As Exception

            End Try

            ' FindMinMax must run before Label4 is built so that the Min/Max text below shows any
            ' g_dblMax it recomputes. dblFS is still 0 here, because the full-scale text is only
            ' loaded later by LoadData.
            Call FindMinMax()
            ' The unit copy must be taken before LoadData runs. Filling the full-scale box there
            ' raises txtFullScale_TextChanged, and that handler reads strMeasurementUnit to decide
            ' whether to round the defaults.
            strMeasurementUnit = Common.clsCommon.g_strMeasurementUnit

            ' Custom mode shows the lower-range controls with the custom captions. Otherwise
            ' Label4 shows the limits and the lower range stays hidden and empty, which every
            ' check treats as 0.
            If Common.clsCommon.g_blCustomSelected = True Then
                Label4.Visible = False
                lblLowRange.Visible = True
                lblLowUnit.Visible = True
                txtLowRange.Visible = True
                lblLowUnit.Text = Common.clsCommon.g_strMeasurementUnit
                lblFullScale.Text = Common.clsConstants.g_strCaptionFull
                lblLowRange.Text = Common.clsConstants.g_strCaptionLow
            Else
                Label4.Visible = True
                Label4.Text = "Min: " & Common.clsCommon.g_dblMin.ToString
                Label4.Text = Label4.Text & " Max: " & Common.clsCommon.g_dblMax.ToString
                lblLowRange.Visible = False
                lblLowUnit.Visible = False
                txtLowRange.Visible = False
                lblFullScale.Text = Common.clsConstants.g_strCapFs
            End If

            ' After this call the boxes show the stored values. dblFS also reflects the full-scale
            ' text, because that handler ran while the text was being filled.
            Call LoadData()
            ' The box is enabled before the transmitter checks below, so only the two fixed-unit
            ' transmitter cases leave it disabled.
            txtFullScale.Enabled = True

            ' For transmitter input, two units force a fixed full scale and lock the box. Other
            ' units leave it editable with whatever LoadData put there.
            If Common.clsCommon.g_strSensorIpType = Common.clsConstants.g_strTrans Then

                'if u/m selected is ma, 4-20 fixed
                If Common.clsCommon.g_strMeasurementUnit = Common.clsConstants.g_strMa Then
                    Label4.Visible = True
                    ' Label4 is made visible here even in custom mode. This overrides the hiding
                    ' done in the custom branch above.
                    Label4.Text = "Min: 20 Max: 20"
                    ' This runs after LoadData. When the text differs, the assignment raises
                    ' txtFullScale_TextChanged and resets both level boxes to defaults for this
                    ' full scale: 20 gives alarm 10.0 and shutdown 14.0.
                    txtFullScale.Text = 20
                    ' Disabled so the fixed value cannot be edited. Next still runs every check on
                    ' it and on the two levels.
                    txtFullScale.Enabled = False

                ElseIf Common.clsCommon.g_strMeasurementUnit = Common.clsConstants.g_strImps Then
                    Label4.Visible = True
                    Label4.Text = "Min: 16 Max: 16"
                    ' In this mode txtFullScale_TextChanged rounds its defaults to whole numbers,
                    ' so 16 gives alarm 8 and shutdown 11, where 11.2 rounds to 11.
                    txtFullScale.Text = 16
                    ' As with the mA case, the box is locked and Next validates the forced value
                    ' normally.
                    txtFullScale.Enabled = False
                End If

            End If

            ' A single relay needs no shutdown level, so its controls and hint are hidden and the
            ' texts speak of one trip level.
            If Common.clsCommon.g_blSingleRelay Then
                lblShut.Visible = False
                lblShutUnit.Visible = False
                txtShutDown.Visible = False
                Label3.Visible = False
                Label1.Text = "The full scale range defines the measurement range the switch will work with. Alarm level is used to set trip level for relay."
                ' The single-relay hint states the 90% rule that txtTripLevels_Validating
                ' enforces. The two-relay hint states the ordering that Next and
                ' txtShutDown_Validating check.
                Label2.Text = "Alarm Level should be less than 90% of full scale."

            Else
                lblShut.Visible = True
                lblShutUnit.Visible = True
                txtShutDown.Visible = True
                Label3.Visible = True
                Label1.Text = "The full scale range defines the measurement range the switch will work with. Alarm level and shut down levels are used to set trip levels for relays."
                Label2.Text = "Alarm Level should be less than shut down."

            End If

            ' In the two fixed transmitter cases the full-scale box is disabled, so it cannot take
            ' focus and this request has no effect there.
            txtFullScale.Focus()

        Catch ex As ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

#End Region


#Region "LoadData"

    ''' <summary>
    ''' Stored zeros are shown as blank boxes, so Next asks for them again. The custom lower range
    ''' is shown even when it is 0.
    ''' </summary>
    Private Sub LoadData()
        Try

            If Common.clsCommon.g_dblFullScale = 0 Then

                txtFullScale.Text = String.Empty

            Else

                ' Setting this text raises txtFullScale_TextChanged, which overwrites both level
                ' boxes with the 50% and 70% defaults. The alarm and shutdown assignments below
                ' must stay after this line so that stored non-zero levels replace those defaults.
                txtFullScale.Text = Common.clsCommon.g_dblFullScale.ToString

            End If

            ' The three unit labels all take the same shared unit, so the levels are always
            ' entered in the full-scale unit.
            lblUnit.Text = Common.clsCommon.g_strMeasurementUnit

            ' This repeats the custom visibility settings from Load. The lower-range text is
            ' filled here, after the full-scale text. The defaults that txtFullScale_TextChanged
            ' computed above therefore used whatever the lower-range box held before this line.
            If Common.clsCommon.g_blCustomSelected = True Then
                lblLowRange.Visible = True
                lblLowUnit.Visible = True
                txtLowRange.Visible = True
                txtLowRange.Text = Common.clsCommon.g_dblLower.ToString
            End If


            ' A stored 0 empties the box and discards the default that the full-scale assignment
            ' just wrote there. Next then reports ENTER_SHUT until a value is typed.
            If Common.clsCommon.g_dblShutLvl = 0 Then
                txtShutDown.Text = String.Empty
            Else
                txtShutDown.Text = Common.clsCommon.g_dblShutLvl.ToString

            End If


            ' As with shutdown, a stored alarm of 0 removes the fresh default, and Next reports
            ' ENTER_ALARM for the empty box.
            If Common.clsCommon.g_dblAlarmLvl = 0 Then
                txtTripLevels.Text = String.Empty
            Else
                txtTripLevels.Text = Common.clsCommon.g_dblAlarmLvl.ToString

            End If

            lblAlarmUnit.Text = Common.clsCommon.g_strMeasurementUnit
            lblAlarmUnit.Visible = True

            ' The shutdown unit label is shown here even for a single relay. Load hides it again
            ' afterwards, because the relay check there runs after LoadData.
            lblShutUnit.Visible = True
            lblShutUnit.Text = Common.clsCommon.g_strMeasurementUnit

            txtFullScale.Focus()

        Catch ex As Exception
            ' The exception goes back to frmFullScale_Load, whose handlers show the error and
            ' leave through OnError.
            Throw ex
        End Try
    End Sub

#End Region


#Region "Save Data"
    ''' <summary>
    ''' Copies the box values into the shared Common.clsCommon fields. nextBtn_Click calls it only
    ''' after every check has passed. A blank full-scale, alarm or shutdown box leaves the stored
    ''' value unchanged, while a blank custom lower range is stored as 0.
    ''' </summary>
    Private Sub SaveData()
        Try

            If txtFullScale.Text <> String.Empty Then
                Common.clsCommon.g_dblFullScale = Convert.ToDouble(txtFullScale.Text)
            End If

            ' With a single relay, Next does not check the hidden shutdown box. Any text it holds,
            ' such as the default from txtFullScale_TextChanged, is still stored here.
            If txtShutDown.Text <> String.Empty Then
                Common.clsCommon.g_dblShutLvl = Convert.ToDouble(txtShutDown.Text)
            End If


            If txtTripLevels.Text <> String.Empty Then
                Common.clsCommon.g_dblAlarmLvl = Convert.ToDouble(txtTripLevels.Text)
            End If

            ' The lower range is written only in custom mode. Otherwise g_dblLower keeps whatever
            ' value it already had.
            If Common.clsCommon.g_blCustomSelected = True Then

                If txtLowRange.Text <> String.Empty Then
                    Common.clsCommon.g_dblLower = Convert.ToDouble(txtLowRange.Text)
                Else
                    Common.clsCommon.g_dblLower = 0
                End If

            End If


        Catch ex As Exception
            ' Rethrown to nextBtn_Click, whose handlers report it and leave through OnError.
            Throw ex
        End Try
    End Sub

#End Region


#Region "Next button click"
    ''' <summary>
    ''' Runs every check for the four boxes without stopping at the first failure. Each failure puts
    ''' an icon on its box through ErrorProvider1 and sets ValueErr. Only when ValueErr is still 0
    ''' at the end are the values saved and the delay step opened. Most errors are shown as icons
    ''' rather than message boxes, so the user can see every problem at once.
    ''' </summary>
    Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
        Try

            Dim dblFullScaleValue As Double
            ' These locals shadow the fields of the same name, so this method never changes the
            ' dblShut field.
            Dim dblShut As Double
            Dim dblAlarm As Double
            Dim dblMm As Double
            Dim dblMss As Double

            Dim dblMaxFS As Double
            Dim dblMinFS As Double
            ' 0 means no check has failed yet. Any failure sets it to 1, and nothing in this
            ' method sets it back to 0.
            Dim ValueErr As Integer = 0

            Dim blMin As Boolean
            Dim blMax As Boolean

            ' dblMin_FS and dblMax_FS are the values passed to the unit limit functions further
            ' down. In the g and m/s² cases, dblMax_FS is first filled from the sensitivity
            ' formula.
            Dim dblMin_FS As Double
            Dim dblMax_FS As Double

            Dim dblLowRange As Double = 0

            ' Icons from an earlier press are removed first, so only this press's failures are
            ' shown.
            Call ClearErrors()

            If Common.clsCommon.g_blCustomSelected Then
                If txtLowRange.Text = String.Empty Or txtLowRange.Text = "-" Or txtLowRange.Text = "." Then

                    ErrorProvider1.SetError(txtLowRange, objGlobal.GetMessage("ENTER_LOWER"))
                    ValueErr = 1
                Else

                    dblLowRange = Convert.ToDouble(txtLowRange.Text)

                End If

            Else
                dblLowRange = 0

            End If

            ' "0" counts as blank. LoadData shows a stored 0 as an empty box, and the range checks
            ' below need a non-zero full scale.
            If txtFullScale.Text = String.Empty Or txtFullScale.Text = "0" Then

                ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ENTER_FSCALE"))
                ValueErr = 1
            ElseIf ValidateTwo_FullScale(txtFullScale.Text) = True Then
                ' This parse cannot fail. ValidateTwo_FullScale has just parsed the same text and
                ' would have returned False if it could not.
                dblFullScaleValue = Convert.ToDouble(txtFullScale.Text)
            Else
                ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage(strDIGIT))
                ValueErr = 1

            End If

            ' Only the exact text "0" is treated as blank here. Other spellings of zero are left
            ' to the numeric checks below.
            If txtTripLevels.Text = String.Empty Or txtTripLevels.Text = "0" Then

                ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ENTER_ALARM"))
                ValueErr = 1

            ElseIf ValidateTwo_Alarm(txtFullScale.Text) = False Then
                ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage(strDIGIT))
                ValueErr = 1

            ElseIf txtTripLevels.Text <> "-" And txtTripLevels.Text <> "." Then
                dblAlarm = Convert.ToDouble(txtTripLevels.Text)

            Else
                dblAlarm = 0

            End If

            ' With a single relay the shutdown box is hidden and these checks are skipped, so
            ' dblShut stays 0 and no shutdown rule applies.
            If Common.clsCommon.g_blSingleRelay = False Then

                If txtShutDown.Text = String.Empty Or txtShutDown.Text = "0" Then

                    ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ENTER_SHUT"))
                    ValueErr = 1

                ElseIf ValidateTwo_Shut(txtFullScale.Text) = False Then
                    ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage(strDIGIT))
                    ValueErr = 1

                ElseIf txtShutDown.Text <> "-" And txtShutDown.Text <> "." Then
                    dblShut = Convert.ToDouble(txtShutDown.Text)

                Else
                    dblShut = 0

                End If

            End If

            ' The range checks run only when every box parsed. Otherwise some of these locals
            ' would still hold their default 0 and produce misleading errors.
            If ValueErr = 0 Then

                ' dblMaxFS is the span and dblMinFS is the highest allowed shutdown level, at 90%
                ' of the span above the lower range. With lower 2 and full scale 12: span 10,
                ' limit 0.9 × 10 + 2 = 11.
                dblMaxFS = dblFullScaleValue - dblLowRange

                dblMinFS = 0.9 * (dblMaxFS) + dblLowRange

                ' Equality is rejected as well. A full scale equal to the lower range leaves a
                ' span of 0, and the 90% limit would then equal the lower range.
                If dblFullScaleValue <= dblLowRange Then

                    If Common.clsCommon.g_blCustomSelected Then

                        ' In custom mode, a full scale of 0 with a lower range of 0 gets the zero
                        ' message. Any other full scale at or below a non-zero lower range gets
                        ' the lower-range message.
                        If dblFullScaleValue = 0 Then
                            ErrorProvider1.SetError(txtFullScale, "Full scale range should be greater than zero")
                        Else
                            ErrorProvider1.SetError(txtFullScale, "Full scale range should be greater than lower range")
                        End If

                    Else
                        ' Without custom mode the lower range is 0, so this branch is reached only
                        ' for a full scale of 0 or less.
                        ErrorProvider1.SetError(txtFullScale, "Full scale range should be greater than zero")
                    End If

                    ValueErr = 1

                End If

                If Common.clsCommon.g_blSingleRelay = False Then

                    ' Shutdown must lie between the lower range and dblMinFS, for example 2 to 11
                    ' in the case above. Together with the checks below it must also be non-zero
                    ' and strictly above the alarm level.
                    If (dblShut > dblMinFS) Or (dblShut < dblLowRange) Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("INVALID_SHUT"))
                        ValueErr = 1
                    End If

                End If

                ' At this point the alarm may reach the full scale itself. The tighter 90% limit
                ' is applied only when the alarm box loses focus.
                If (dblAlarm > dblFullScaleValue) Or (dblAlarm < dblLowRange) Then
                    ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("INVALID_ALARM"))
                    ValueErr = 1
                End If

                If Common.clsCommon.g_blSingleRelay = False Then

                    ' An alarm equal to shutdown passes this test and is caught by the equality
                    ' check below, so the two together require shutdown strictly greater than
                    ' alarm.
                    If dblAlarm > dblShut Then

                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("SHUT_INVALID"))
                        ValueErr = 1

                    End If

                    ' A '-' or '.' in the shutdown box reached this point as 0 and is rejected
                    ' here.
                    If dblShut = 0 Then

                        ErrorProvider1.SetError(txtShutDown, "Shut down relay can not be zero")
                        ValueErr = 1

                    End If

                    'If same then show error
                    If dblAlarm = dblShut Then

                        ErrorProvider1.SetError(txtShutDown, "Shut down level should be greater than alarm level")
                        ValueErr = 1

                    End If

                End If

            End If

            ' The unit limit checks run even when earlier checks have failed. If the full scale
            ' was not parsed, dblFullScaleValue is still 0. They can only add errors; saving still
            ' depends on ValueErr alone.
            Select Case Common.clsCommon.g_strMeasurementUnit

                Case Common.clsConstants.g_strMms
                    ' mm/s and the other velocity unit below share a single minimum function that
                    ' also receives the unit. Each acceleration unit has its own function.
                    blMin = objGlobal.ValidateFRforMinimum(Common.clsCommon.g_strSensorIpType, Common.clsCommon.g_strMeasurementUnit, dblFullScaleValue, dblMin_FS)

                Case Common.clsConstants.g_strG
                    blMin = objGlobal.ValidateFRMin_G(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMin_FS)


                Case Common.clsConstants.g_strMss
                    blMin = objGlobal.ValidateFRMin_Mss(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMin_FS)
                Case Common.clsConstants.g_strImps
                    blMin = objGlobal.ValidateFRMin_Imp(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMin_FS)

                Case Common.clsConstants.g_strIps
                    blMin = objGlobal.ValidateFRforMinimum(Common.clsCommon.g_strSensorIpType, Common.clsCommon.g_strMeasurementUnit, dblFullScaleValue, dblMin_FS)

                ' Units without a case here, mA among them, are not checked for a minimum, and
                ' blMin is simply True.
                Case Else

                    blMin = True

            End Select

            Select Case Common.clsCommon.g_strMeasurementUnit

                Case Common.clsConstants.g_strMms
                    ' For mm/s the maximum comes from the library function alone, with no
                    ' sensitivity step.
                    blMax = objGlobal.ValidateFRMax_Mms(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                Case Common.clsConstants.g_strG
                    ' Sensor sensitivity used to derive the largest full scale the sensor allows
                    ' in g.
                    dblMm = Convert.ToDouble(Common.clsCommon.g_dblSensitivity)

                    ' For RMS readings the sensitivity quotient is divided by 1.414, roughly √2,
                    ' to turn a peak limit into an RMS limit. If the quotient is 50, the limit is
                    ' 50 / 1.414 ≈ 35.36, which Fix truncates to 35. Math.Min then caps it at the
                    ' second comparison constant.
                    If (Common.clsCommon.g_strRms = Common.clsConstants.g_strRms) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strInternalAcc) Then

                        ' The case is chosen by the unit in which the sensor's sensitivity is
                        ' given, which may differ from the unit being entered here.
                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMm / 1.414
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)
                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Common.clsConstants.g_strMss
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMm / 1.414
                                ' The sensor's sensitivity is in m/s², so the limit is divided by 9.81 to
                                ' convert it to g, as at load.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsCommon.g_dblFullScale_In_g_For_Compare / 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)
                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            ' For other sensitivity units only ValidateFRMax_G is called here.
                            ' g_dblFullScale_Allowable_In_g is not updated on this path, so the
                            ' g_dblMax line below reuses the value left by an earlier calculation.
                            Case Else

                                blMax = objGlobal.ValidateFRMax_G(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                        End Select

                        ' g_dblMax is kept for ValidateTwo_FullScale on the next press and for the
                        ' Min/Max label the next time the form loads.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)
                    Else

                        ' This branch handles peak readings and also the internal accelerometer in
                        ' RMS mode. Both use the sensitivity quotient without the 1.414 divisor.
                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                ' The same formula as in the RMS branch, but without dividing by
                                ' 1.414. A quotient of 50 stays 50 before the cap and truncation.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMm
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)

                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Common.clsConstants.g_strMss
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMm
                                ' The sensor's sensitivity is in m/s², so the limit is divided by 9.81 to
                                ' convert it to g, as at load.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsCommon.g_dblFullScale_In_g_For_Compare / 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)

                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Else

                                blMax = objGlobal.ValidateFRMax_G(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                        End Select

                        ' Updated on this path too, so the next ValidateTwo_FullScale compares
                        ' against the peak limit rather than an older RMS one.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)
                    End If

                    ' This call sets blMax whatever the branches above did. It receives dblMax_FS,
                    ' which those branches may have filled.
                    blMax = objGlobal.ValidateFRMax_G(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)


                Case Common.clsConstants.g_strMss

                    ' Same derivation as the g case, but for a full scale in m/s².
                    dblMss = Convert.ToDouble(Common.clsCommon.g_dblSensitivity)

                    ' Unlike the g case, this condition does not exclude the internal
                    ' accelerometer, so that input also takes the sensitivity route when RMS is
                    ' chosen.
                    If Common.clsCommon.g_strRms = Common.clsConstants.g_strRms Then

                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                ' RMS limit in m/s² for a sensor rated in g. A quotient of 14.14
                                ' gives 14.14 / 1.414 = 10, and 10 × 9.81 = 98.1 before the cap.
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMss / 1.414
                                ' The sensor's sensitivity is in g, so the limit is multiplied by 9.81 to
                                ' convert it to m/s², as at load.
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsCommon.g_dblFullScale_In_mss_For_Compare * 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)


                            Case Common.clsConstants.g_strMss
                                ' For a sensor rated in m/s², no unit conversion is needed. A
                                ' quotient of 70.7 gives 70.7 / 1.414 = 50 before the cap.
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMss / 1.414
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)


                            ' Other sensitivity units use only ValidateFRMax_Mss here. As in the g
                            ' case, the allowable m/s² value keeps its earlier contents.
                            Case Else

                                blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                        End Select

                        ' Stored for ValidateTwo_FullScale, which compares full scales in m/s²
                        ' against g_dblMax.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                    Else

                        ' For peak readings the same conversions apply, without the 1.414 divisor.
                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMss
                                ' The sensor's sensitivity is in g, so the limit is multiplied by 9.81 to
                                ' convert it to m/s², as at load.
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsCommon.g_dblFullScale_In_mss_For_Compare * 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                            Case Common.clsConstants.g_strMss
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMss
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMax_FS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                            Case Else

                                blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                        End Select


                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)
                    End If

                    ' As in the g case, this final call decides blMax, using the dblMax_FS filled
                    ' above.
                    blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)


                Case Common.clsConstants.g_strImps
                    ' The remaining velocity units are checked only by their own maximum functions
                    ' and use no sensitivity.
                    blMax = objGlobal.ValidateFRMax_Imps(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                Case Common.clsConstants.g_strIps
                    blMax = objGlobal.ValidateFRMax_ips(Common.clsCommon.g_strSensorIpType, dblFullScaleValue, dblMax_FS)

                Case Else

                    ' mA and any unit without a case are not checked against a maximum.
                    blMax = True


            End Select

            ' A full scale outside the sensor and unit limits marks the field invalid, even when
            ' every other check passed.
            If blMin = False Or blMax = False Then

                ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("INVALID_FS"))
                ValueErr = 1

            End If

            ' Saving happens only when no check failed. Hide keeps this instance and its entries
            ' while the next step runs modally.
            If ValueErr = 0 Then

                ' SaveData runs before Hide, so the shared fields already hold the new values when
                ' frmDelay loads.
                Call SaveData()
                Me.Hide()
                ' ShowDialog blocks. Control comes back here only after the delay step closes.
                objDelays.ShowDialog()
            End If

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "Back button click"
    ''' <summary>
    ''' For a transmitter the unit step comes back, with g_blBackOnPage4 set before it is shown so
    ''' that form can tell it was reached by Back.
    ''' </summary>
    Private Sub backBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backBtn.Click
        Try
            ' Hidden first so this form is not left visible behind the previous step. Its boxes
            ' keep their text if the same instance is shown again.
            Me.Hide()
            If Common.clsCommon.g_blTransSelected Then
                Common.clsCommon.g_blBackOnPage4 = True
                objUnit.ShowDialog()
            Else
                ' Sensors that are not transmitters go back to the RMS step instead, and
                ' g_blBackOnPage4 is left unchanged.
                objFrmRMS.ShowDialog()
            End If

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "txtTripLevels_TextChanged"
    ''' <summary>
    ''' Runs on every change to the alarm text, including changes made by code. When
    ''' txtFullScale_TextChanged writes the default alarm, this check runs on that default too.
    ''' </summary>
    Private Sub txtTripLevels_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTripLevels.TextChanged
        Try

            ' Text that the regular expression rejects is wiped. Clear raises this handler again
            ' for the empty box.
            If Not objGlobal.ValidateWithReg(txtTripLevels.Text) Then
                MessageBox.Show(objGlobal.GetMessage("INVALID_ALARM"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTripLevels.Clear()
                txtTripLevels.Focus()
            End If
            ' Editing the alarm removes any icon Next put on it. The assignment below repeats the
            ' same call.
            ErrorProvider1.SetError(txtTripLevels, "")


            ErrorProvider1.SetError(txtTripLevels, "")

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "txtShutDown_TextChanged"
    ''' <summary>
    ''' Applies the same regular-expression check as the alarm box, but only when two relays are in
    ''' use.
    ''' </summary>
    Private Sub txtShutDown_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShutDown.TextChanged
        Try
            Dim dblAlarm As Double = 0
            Dim dblShut As Double = 0


            Try

                ' With a single relay the box is hidden, and its text, including defaults written
                ' by txtFullScale_TextChanged, is not checked here.
                If Common.clsCommon.g_blSingleRelay = False Then

                    If Not objGlobal.ValidateWithReg(txtShutDown.Text) Then
                        MessageBox.Show(objGlobal.GetMessage("INVALID_SHUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtShutDown.Clear()
                        txtShutDown.Focus()
                    End If

                    ' Editing the shutdown removes any icon Next put on it.
                    ErrorProvider1.SetError(txtShutDown, "")

                End If
            Catch ex As Exception
                ' This inner handler shows the exception text and keeps the form open, unlike the
                ' outer handlers, which leave through OnError.
                MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "txtFullScale_TextChanged"
    'validate only numeric values by testing regular expression 
    Private Sub txtFullScale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFullScale.TextChanged

        Try
            ' Cleared first, so any edit removes Next's full-scale icon even if the new text is
            ' then rejected.
            ErrorProvider1.SetError(txtFullScale, "")
            ' An entry the regular expression rejects empties the box; the defaults are recomputed
            ' only for accepted text.
            If Not objGlobal.ValidateWithReg(txtFullScale.Text) Then

                MessageBox.Show(objGlobal.GetMessage("INVALID_FS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clear raises this handler again, this time with empty text.
                txtFullScale.Clear()
                txtFullScale.Focus()
            Else

                ' An empty box leaves both level boxes and dblFS as they were. The Validating
                ' handlers then keep using the previous dblFS.
                If txtFullScale.Text <> String.Empty Then

                    ' Partial entries count as 0, so typing a lone "-" with no lower range sets
                    ' both defaults to 0.0.
                    If txtFullScale.Text = "-" Or txtFullScale.Text = "." Then
                        dblFS = 0

                    Else
                        ' If this parse fails, the exception reaches the generic ERROR_OCCUR
                        ' handler below.
                        dblFS = Convert.ToDouble(txtFullScale.Text)

                    End If

                    Dim dblLowerRange As Double

                    ' Without a custom lower range this box is never filled, so the lower range is
                    ' 0.
                    If txtLowRange.Text = String.Empty Or txtLowRange.Text = "-" Or txtLowRange.Text = "." Then
                        dblLowerRange = 0
                    Else
                        dblLowerRange = Convert.ToDouble(txtLowRange.Text)
                    End If

                    Dim dblFS_Local As Double

                    ' The span above the lower range. Both defaults are fractions of this span,
                    ' raised by the lower range.
                    dblFS_Local = dblFS - dblLowerRange

                    ' Default levels sit at 50% and 70% of the span above the lower range. With
                    ' lower 0 and full scale 10 they are 5.0 and 7.0. With lower 2 and full scale
                    ' 12 the span is 10, so they are 7.0 and 9.0.
                    dblTrip = 0.5 * (dblFS_Local) + dblLowerRange
                    dblShut = 0.7 * (dblFS_Local) + dblLowerRange

                    ' The "0.0" format always shows one decimal, so 7 becomes "7.0". Each
                    ' assignment raises that level box's own TextChanged. Any level the user typed
                    ' is replaced whenever the full scale changes.
                    txtTripLevels.Text = Format(dblTrip, "0.0")
                    txtShutDown.Text = Format(dblShut, "0.0")

                    ' Transmitter input in this unit accepts only whole numbers in the level
                    ' boxes, because their KeyPress handlers reject '.', so the defaults are
                    ' rounded. Math.Round rounds halves to even: full scale 13 gives 6.5, which
                    ' becomes 6, and 9.1, which becomes 9.
                    If Common.clsCommon.g_strSensorIpType = Common.clsConstants.g_strTrans AndAlso strMeasurementUnit = Common.clsConstants.g_strImps Then

                        dblTrip = Math.Round(dblTrip)
                        ' An empty format string gives the general format, so a rounded 6 shows as
                        ' "6" with no decimal point. This suits the KeyPress filters of that mode.
                        txtTripLevels.Text = Format(dblTrip, "")
                        dblShut = Math.Round(dblShut)
                        txtShutDown.Text = Format(dblShut, "")

                    End If

                End If

            End If
        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "txtFullScale_KeyPress"

    ''' <summary>
    ''' The first filter on typed characters. Digits, Enter, Backspace, '-' and '.' pass; any other
    ''' key shows ONLY_NUMBERS and is dropped by setting Handled. It does not stop a second '.',
    ''' which txtFullScale_Validating catches.
    ''' </summary>
    Private Sub txtFullScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFullScale.KeyPress
        Try
            Dim bResult As Boolean
            Dim i As Short

            ' Char.IsNumber is true for any Unicode numeric character, not only 0 to 9. The
            ' regular-expression check in TextChanged is the second gate.
            bResult = Char.IsNumber(e.KeyChar)
            ' Asc returns the character code. The comparisons below use 13 for Enter, 8 for
            ' Backspace, 46 for '.' and 45 for '-'.
            i = Asc(e.KeyChar)

            'numbers, Enter, backspace, -, .
            If bResult = False And i <> 13 And i <> 8 And i <> 46 And i <> 45 Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If
            ' Keeps the caret in this box after a message box has taken focus.
            txtFullScale.Focus()

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "txtTripLevels_KeyPress"
    ''' <summary>
    ''' Applies the same basic filter as the full-scale box, then a stricter whole-number filter for
    ''' transmitter input in the unit whose defaults are rounded.
    ''' </summary>
    Private Sub txtTripLevels_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTripLevels.KeyPress
        Try
            Dim bResult As Boolean
            Dim i As Short
            ' Set when the basic filter has already rejected the key, so the stricter filter below
            ' does not show a second message for the same key.
            Dim blFlag As Boolean = False

            bResult = Char.IsNumber(e.KeyChar)
            i = Asc(e.KeyChar)

            'numbers, Enter, backspace, -, .
            If bResult = False And i <> 13 And i <> 8 And i <> 46 And i <> 45 Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
                blFlag = True
            End If


            txtTripLevels.Focus()

            If Not blFlag Then
                ' This is the same condition under which txtFullScale_TextChanged rounds the
                ' defaults, so typed levels follow the same whole-number rule as the defaults.
                If Common.clsCommon.g_strSensorIpType = Common.clsConstants.g_strTrans And strMeasurementUnit = Common.clsConstants.g_strImps Then

                    ' "!" to "/" covers punctuation including '-' and '.'. ":" to "~" covers
                    ' letters and the remaining symbols. In this mode only digits, Enter and
                    ' backspace get through, and any other key also empties the box.
                    If (e.KeyChar >= "!" And e.KeyChar <= "/") Or (e.KeyChar >= ":" And e.KeyChar <= "~") Then
                        e.Handled = True
                        MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtTripLevels.Clear()
                        txtTripLevels.Focus()
                    End If

                    txtTripLevels.Focus()

                End If
            End If

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "txtShutDown_KeyPress"
    ''' <summary>
    ''' Mirrors txtTripLevels_KeyPress for the shutdown box, with the same basic filter and the same
    ''' whole-number filter for transmitter input in that unit.
    ''' </summary>
    Private Sub txtShutDown_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtShutDown.KeyPress
        Try
            Dim bResult As Boolean
            Dim i As Short
            Dim blFlag As Boolean = False

            bResult = Char.IsNumber(e.KeyChar)
            i = Asc(e.KeyChar)

            'numbers, Enter, backspace, -, .
            If bResult = False And i <> 13 And i <> 8 And i <> 46 And i <> 45 Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
                blFlag = True
            End If

            txtShutDown.Focus()

            If Not blFlag Then
                ' The mode test matches the alarm box and the rounding in
                ' txtFullScale_TextChanged.
                If Common.clsCommon.g_strSensorIpType = Common.clsConstants.g_strTrans And strMeasurementUnit = Common.clsConstants.g_strImps Then

                    ' Same whole-number rule as the alarm box: '-', '.', letters and symbols are
                    ' rejected and the box is cleared.
                    If (e.KeyChar >= "!" And e.KeyChar <= "/") Or (e.KeyChar >= ":" And e.KeyChar <= "~") Then
                        e.Handled = True
                        MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtShutDown.Clear()
                        txtShutDown.Focus()
                    End If

                    txtShutDown.Focus()

                End If
            End If
        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#End Region

#Region "Methods"

#Region "Clear Errors"

    ''' <summary>
    ''' The lower-range error is cleared by txtLowRange_TextChanged instead.
    ''' </summary>
    Private Sub ClearErrors()
        Try

            ErrorProvider1.SetError(txtShutDown, "")
            ErrorProvider1.SetError(txtTripLevels, "")
            ErrorProvider1.SetError(txtFullScale, "")

        Catch ex As Exception
            ' Rethrown to nextBtn_Click, whose handlers report it and leave through OnError.
            Throw ex
        End Try

    End Sub

#End Region


#Region "Find Minimum & Maximum"

    ''' <summary>
    ''' This procedure finds the minimun and maximum values.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindMinMax()

        Try

            Dim dblMaxFS As Double
            Dim blMin As Boolean
            Dim blMax As Boolean


            ' Called only from frmFullScale_Load, before LoadData, so dblFS is 0 in every call
            ' below. For this form, the lasting effect is any change to g_dblMax and the
            ' allowable-limit fields, which the Min/Max label and ValidateTwo_FullScale read.
            Select Case Common.clsCommon.g_strMeasurementUnit

                Case Common.clsConstants.g_strMms


                    ' mm/s and the other velocity unit share one minimum function, which also
                    ' receives the unit. Each acceleration unit has its own function.
                    blMin = objGlobal.ValidateFRforMinimum(Common.clsCommon.g_strSensorIpType, Common.clsCommon.g_strMeasurementUnit, dblFS, dblMin)


                Case Common.clsConstants.g_strG

                    blMin = objGlobal.ValidateFRMin_G(Common.clsCommon.g_strSensorIpType, dblFS, dblMin)


                Case Common.clsConstants.g_strMss

                    blMin = objGlobal.ValidateFRMin_Mss(Common.clsCommon.g_strSensorIpType, dblFS, dblMin)

                Case Common.clsConstants.g_strImps

                    blMin = objGlobal.ValidateFRMin_Imp(Common.clsCommon.g_strSensorIpType, dblFS, dblMin)

                Case Common.clsConstants.g_strIps

                    blMin = objGlobal.ValidateFRforMinimum(Common.clsCommon.g_strSensorIpType, Common.clsCommon.g_strMeasurementUnit, dblFS, dblMin)

            End Select

            Select Case Common.clsCommon.g_strMeasurementUnit

                Case Common.clsConstants.g_strMms

                    ' In the velocity cases the maximum comes straight from the library functions,
                    ' and this method leaves g_dblMax unchanged.
                    blMax = objGlobal.ValidateFRMax_Mms(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)


                Case Common.clsConstants.g_strG

                    ' The sensitivity is converted once and used as the divisor in every
                    ' sensitivity formula below.
                    Dim dblMssCnt As Double = Convert.ToDouble(Common.clsCommon.g_dblSensitivity)

                    ' Only external sensors compute a limit from sensitivity. Internal
                    ' accelerometer and transmitter inputs go straight to ValidateFRMax_G, and
                    ' g_dblMax is left as it was.
                    If (Common.clsCommon.g_strRms = Common.clsConstants.g_strRms) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strInternalAcc) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strTrans) Then

                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                ' Peak-to-RMS limit in g: the sensitivity quotient divided by
                                ' 1.414, then capped by the second comparison constant and
                                ' truncated with Fix.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt / 1.414
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Common.clsConstants.g_strMss
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt / 1.414
                                ' The sensor's sensitivity is expressed in m/s², so the limit is
                                ' divided by 9.81 to convert it to g: 98.1 becomes 10.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsCommon.g_dblFullScale_In_g_For_Compare / 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            ' Other sensitivity units use only ValidateFRMax_G. The g_dblMax line
                            ' below then truncates whatever allowable value an earlier calculation
                            ' left.
                            Case Else

                                blMax = objGlobal.ValidateFRMax_G(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                        End Select

                        ' g_dblMax feeds the Min/Max label that Load builds right after this call,
                        ' and the g limit in ValidateTwo_FullScale.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)


                    ElseIf (Common.clsCommon.g_strRms = Common.clsConstants.g_strPeak) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strInternalAcc) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strTrans) Then

                        ' For peak readings, the same two sensitivity units are handled as in the
                        ' RMS branch.
                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                ' Peak readings use the sensitivity quotient without the √2
                                ' factor.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Common.clsConstants.g_strMss
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt
                                ' Converts the m/s² limit to g: 98.1 / 9.81 = 10.
                                Common.clsCommon.g_dblFullScale_In_g_For_Compare = Common.clsCommon.g_dblFullScale_In_g_For_Compare / 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_g = Math.Min(Common.clsCommon.g_dblFullScale_In_g_For_Compare, Common.clsConstants.g_dblFullScale_In_g_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)

                            Case Else

                                blMax = objGlobal.ValidateFRMax_G(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                        End Select

                        ' Stored for the label and ValidateTwo_FullScale, as in the RMS branch.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_g)


                    Else

                        ' Reached for the internal accelerometer, for transmitter inputs, and for
                        ' a reading mode that is neither RMS nor peak. None of these change
                        ' g_dblMax.
                        blMax = objGlobal.ValidateFRMax_G(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                    End If

                Case Common.clsConstants.g_strMss

                    Dim dblMssCnt As Double = Convert.ToDouble(Common.clsCommon.g_dblSensitivity)


                    ' External sensors get a limit in m/s² from sensitivity; the internal
                    ' accelerometer uses ValidateFRMax_Mss only.
                    If (Common.clsCommon.g_strRms = Common.clsConstants.g_strRms) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strInternalAcc) Then

                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt / 1.414
                                ' The sensor's sensitivity is expressed in g, so the limit is
                                ' multiplied by 9.81 to convert it to m/s²: 10 becomes 98.1.
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsCommon.g_dblFullScale_In_mss_For_Compare * 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)


                            ' A sensor rated in m/s² keeps the quotient in m/s², so only the RMS
                            ' factor of 1.414 applies.
                            Case Common.clsConstants.g_strMss

                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt / 1.414
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)


                            Case Else

                                blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                        End Select

                        ' Stored for the Min/Max label and the m/s² limit check in
                        ' ValidateTwo_FullScale.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                    ElseIf (Common.clsCommon.g_strRms = Common.clsConstants.g_strPeak) And (Common.clsCommon.g_strSensorIpType <> Common.clsConstants.g_strInternalAcc) Then

                        ' Peak readings use the same conversions as the RMS branch, without
                        ' dividing by 1.414.
                        Select Case Common.clsCommon.g_strSensUnit

                            Case Common.clsConstants.g_strG

                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt
                                ' Converts the g limit to m/s²: 10 × 9.81 = 98.1.
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsCommon.g_dblFullScale_In_mss_For_Compare * 9.81
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                            Case Common.clsConstants.g_strMss
                                Common.clsCommon.g_dblFullScale_In_mss_For_Compare = Common.clsConstants.g_dblSensitivity_For_FS_Calculation / dblMssCnt
                                Common.clsCommon.g_dblFullScale_Allowable_In_mss = Math.Min(Common.clsCommon.g_dblFullScale_In_mss_For_Compare, Common.clsConstants.g_dblFullScale_In_mss_For_Comparison_2)
                                dblMaxFS = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                            Case Else

                                blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                        End Select

                        ' Stored as in the RMS branch, from the peak limit.
                        Common.clsCommon.g_dblMax = Fix(Common.clsCommon.g_dblFullScale_Allowable_In_mss)

                    ElseIf Common.clsCommon.g_strSensorIpType = Common.clsConstants.g_strInternalAcc Then

                        ' The internal accelerometer and any remaining case both rely on
                        ' ValidateFRMax_Mss alone and leave g_dblMax unchanged.
                        blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                    Else

                        blMax = objGlobal.ValidateFRMax_Mss(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                    End If


                Case Common.clsConstants.g_strImps

                    ' Both velocity cases use their own maximum functions without a sensitivity
                    ' step.
                    blMax = objGlobal.ValidateFRMax_Imps(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

                Case Common.clsConstants.g_strIps

                    blMax = objGlobal.ValidateFRMax_ips(Common.clsCommon.g_strSensorIpType, dblFS, dblMaxFS)

            End Select

        Catch ex As Exception
            ' Rethrown to frmFullScale_Load, whose handlers report it and leave through OnError.
            Throw ex
        End Try

    End Sub

#End Region

#Region "txtLowRange_TextChanged"

    ''' <summary>
    ''' Applies the same regular-expression check as the other boxes. It does not recompute the
    ''' level defaults, so changing the lower range after the full scale keeps the old defaults
    ''' until the full-scale text changes again.
    ''' </summary>
    Private Sub txtLowRange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLowRange.TextChanged

        Try

            If Not objGlobal.ValidateWithReg(txtLowRange.Text) Then

                ' The lower range reuses the full-scale message key when its text is rejected.
                MessageBox.Show(objGlobal.GetMessage("INVALID_FS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLowRange.Clear()
                txtLowRange.Focus()

            End If

            ErrorProvider1.SetError(txtLowRange, "")

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try

    End Sub

#End Region


#Region "txtLowRange_KeyPress"

    ''' <summary>
    ''' Applies the usual character filter to the custom lower range, and also refuses a second
    ''' decimal point while it is being typed.
    ''' </summary>
    Private Sub txtLowRange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLowRange.KeyPress
        Try

            Dim bResult As Boolean
            Dim i As Short
            Dim strText As String
            Dim counter As Integer
            Dim letter As Integer

            bResult = Char.IsNumber(e.KeyChar)
            i = Asc(e.KeyChar)

            ' The count includes the dot being typed, appended at the end. The caret position
            ' cannot change the count, so "1.5" plus "." gives 2 and the key is dropped.
            If i = 46 Then
                strText = txtLowRange.Text
                strText = strText + "."

                For letter = 0 To strText.Length - 1
                    If strText(letter) = "." Then
                        counter = counter + 1
                    End If
                Next

                If counter > 1 Then

                    ' The rejected dot is dropped through Handled, so the box keeps its single
                    ' decimal point.
                    MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                    e.Handled = True
                End If
            End If


            'numbers, Enter, backspace, -, .
            If bResult = False And i <> 13 And i <> 8 And i <> 46 And i <> 45 Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If


            txtLowRange.Focus()

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

#End Region

#Region "txtTripLevels_GotFocus"
    ''' <summary>
    ''' Removes the error icon once the user returns to fix the alarm value.
    ''' </summary>
    Private Sub txtTripLevels_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTripLevels.GotFocus
        ErrorProvider1.SetError(txtTripLevels, "")


    End Sub

#End Region

#Region "txtTripLevels_Validating"

    ''' <summary>
    ''' Runs when focus leaves the alarm box. It rejects more than one decimal point, then an alarm
    ''' outside the lower range to 90% of dblFS, then a wrong number of decimals. Each failure shows
    ''' a message and clears the box.
    ''' </summary>
    Private Sub txtTripLevels_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTripLevels.Validating
        Try

            Dim dblFullscale As Double = 0
            Dim dblValue As Double = 0
            ' Despite its name, this local holds the alarm's upper limit. It shadows the field of
            ' the same name.
            Dim dblShut As Double
            Dim dblLowerRange As Double

            Dim intCount As Integer
            Dim strText As String
            Dim letter As Integer
            Dim blErr As Integer = 0


            strText = txtTripLevels.Text
            ' Pasted text bypasses the KeyPress filter, so dots are counted again here. Return
            ' skips the range checks for a box that has just been cleared.
            For letter = 0 To strText.Length - 1
                If strText(letter) = "." Then
                    intCount = intCount + 1
                End If
            Next

            ' e.Cancel is never set in this handler, so focus still moves on after this message,
            ' and the emptied box fails later at Next.
            If intCount > 1 Then
                MessageBox.Show("Invalid alarm level", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                blErr = 1
                txtTripLevels.Clear()
                txtTripLevels.Focus()
                Return

            End If



            ' An empty box, '.' or '-' all count as 0, and a value of 0 skips the range check
            ' below.
            If txtTripLevels.Text = String.Empty Or txtTripLevels.Text = "." Then

                dblValue = 0

            ElseIf txtTripLevels.Text = "-" Then

                dblValue = 0

            Else

                dblValue = Convert.ToDouble(txtTripLevels.Text)

            End If


            If txtFullScale.Text = String.Empty Or txtFullScale.Text = "-" Or txtFullScale.Text = "." Then

                dblFullscale = 0

            Else

                dblFullscale = Convert.ToDouble(txtFullScale.Text)

            End If

            ' The upper alarm limit is 90% of dblFS, which txtFullScale_TextChanged keeps in step
            ' with the full-scale box. A full scale of 10 allows an alarm of up to 9.
            dblShut = 0.9 * dblFS

            ' A partial lower range counts as 0, the same as an empty box.
            If txtLowRange.Text <> String.Empty And txtLowRange.Text <> "." And txtLowRange.Text <> "-" Then
                dblLowerRange = Convert.ToDouble(txtLowRange.Text)
            Else
                dblLowerRange = 0
            End If
            If txtTripLevels.Text <> String.Empty Then

                ' The range check is skipped for a zero alarm and until a positive full scale
                ' exists. Next rejects a blank or zero alarm later.
                If Not dblValue = 0 Then

                    ' Nothing is range-checked while dblFS is 0 or less, for example before any
                    ' full scale has been typed.
                    If Not dblShut <= 0 Then

                        ' With lower range 2 and dblFS 12, the alarm must lie between 2 and 10.8.
                        ' The limit is 90% of the full scale itself, not of the span above the
                        ' lower range.
                        If dblValue < dblLowerRange Or dblValue > dblShut Then

                            ' The box is cleared instead of cancelling the event, so focus still
                            ' moves on. The empty box then fails at Next with ENTER_ALARM.
                            MessageBox.Show(objGlobal.GetMessage("INVALID_ALARM"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtTripLevels.Clear()
                            txtTripLevels.Focus()

                        ElseIf ValidateTwo_Alarm(txtFullScale.Text) = False Then

                            MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtTripLevels.Clear()
                            txtTripLevels.Focus()

                        End If

                    End If

                End If
            End If

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try

    End Sub
#End Region

#Region "txtShutDown_Validating"

    ''' <summary>
    ''' Does nothing for a single relay. Otherwise it checks the shutdown much as the alarm box is
    ''' checked, adding the rule that shutdown may not fall below the alarm that is currently typed.
    ''' </summary>
    Private Sub txtShutDown_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtShutDown.Validating


        Try

            Dim dblAlarmlvl As Double = 0
            Dim dblShutValue As Double = 0
            Dim dblFsValue As Double
            ' Holds the shutdown's upper limit, not a shutdown value, and shadows the field of the
            ' same name.
            Dim dblShut As Double
            Dim dblLowerRange As Double

            Dim intCount As Integer
            Dim strText As String
            Dim letter As Integer


            If Common.clsCommon.g_blSingleRelay = False Then
                strText = txtShutDown.Text
                For letter = 0 To strText.Length - 1
                    If strText(letter) = "." Then
                        intCount = intCount + 1
                    End If
                Next

                ' Like the alarm box, more than one decimal point clears the box and skips the
                ' range checks.
                If intCount > 1 Then
                    MessageBox.Show("Invalid shut down level", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)

                    txtShutDown.Clear()
                    txtShutDown.Focus()
                    Return

                End If


                ' An empty box, '.' or '-' all count as 0 here.
                If txtShutDown.Text = String.Empty Or txtShutDown.Text = "." Then

                    dblShutValue = 0

                ElseIf txtShutDown.Text = "-" Then

                    dblShutValue = 0

                Else

                    dblShutValue = Convert.ToDouble(txtShutDown.Text)

                End If

                If txtFullScale.Text = String.Empty Or txtFullScale.Text = "." Or txtFullScale.Text = "-" Then

                    dblFsValue = 0

                Else

                    dblFsValue = Convert.ToDouble(txtFullScale.Text)

                End If

                ' A full scale of 10 allows a shutdown of up to 9.
                dblShut = 0.9 * dblFS

                If txtLowRange.Text <> String.Empty And txtLowRange.Text <> "." And txtLowRange.Text <> "-" Then
                    dblLowerRange = Convert.ToDouble(txtLowRange.Text)
                Else
                    dblLowerRange = 0
                End If

                ' The alarm is read as it stands. An empty or partial alarm counts as 0, which
                ' lets any shutdown at or above the lower range pass the ordering part of the
                ' check.
                If txtTripLevels.Text <> String.Empty And txtTripLevels.Text <> "." And txtTripLevels.Text <> "-" Then
                    dblAlarmlvl = Convert.ToDouble(txtTripLevels.Text)
                Else
                    dblAlarmlvl = 0
                End If

                If txtShutDown.Text <> String.Empty Then

                    ' As for the alarm, nothing is range-checked until dblFS is positive.
                    If Not dblShut <= 0 Then

                        ' Shutdown must lie between the lower range and 90% of dblFS and must not
                        ' be below the alarm. An equal alarm passes here and is rejected only at
                        ' Next.
                        If dblShutValue < dblLowerRange Or dblShutValue > dblShut Or dblShutValue < dblAlarmlvl Then

                            MessageBox.Show(objGlobal.GetMessage("INVALID_SHUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtShutDown.Clear()
                            txtShutDown.Focus()

                        ElseIf ValidateTwo_Shut(txtFullScale.Text) = False Then

                            MessageBox.Show(objGlobal.GetMessage(strDIGIT), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtShutDown.Clear()
                            txtShutDown.Focus()

                        End If

                    End If

                End If

            End If


        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try

    End Sub

#End Region


#Region "txtFullScale_Validating"

    ''' <summary>
    ''' Runs when focus leaves the full-scale box. It rejects more than one decimal point, then any
    ''' full scale at or below the lower range, clearing the box and the level boxes on failure.
    ''' </summary>
    Private Sub txtFullScale_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFullScale.Validating

        Try
            Dim dblFsValue As Double

            Dim intCount As Integer
            Dim strText As String
            Dim letter As Integer
            Dim dblLowRange As Double

            strText = txtFullScale.Text

            For letter = 0 To strText.Length - 1
                If strText(letter) = "." Then
                    intCount = intCount + 1
                End If
            Next

            ' On this path only the full-scale box is cleared, and the level boxes keep their last
            ' values. As elsewhere, the event is not cancelled.
            If intCount > 1 Then
                MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
                txtFullScale.Clear()
                txtFullScale.Focus()
                Return
            End If


            ' A partial or empty lower range counts as 0, which is also the value outside custom
            ' mode, where the box stays empty.
            If txtLowRange.Text <> String.Empty And txtLowRange.Text <> "-" And txtLowRange.Text <> "." Then

                dblLowRange = Convert.ToDouble(txtLowRange.Text)

            Else

                dblLowRange = 0

            End If

            If txtFullScale.Text = String.Empty Or txtFullScale.Text = "-" Or txtFullScale.Text = "." Then

                dblFsValue = 0

            Else

                dblFsValue = Convert.ToDouble(txtFullScale.Text)

            End If
            ' An empty box is not reported here. Next reports it with ENTER_FSCALE.
            If txtFullScale.Text <> String.Empty Then
                ' A full scale equal to or below the lower range is rejected. Without a custom
                ' lower range, the lower range is 0, so any full scale of 0 or less is rejected.
                ' The level boxes are cleared as well, so that they are refilled from the next
                ' full scale entered.
                If dblFsValue = dblLowRange Then

                    If Common.clsCommon.g_blCustomSelected Then
                        If dblFsValue = 0 Then
                            MessageBox.Show("Full scale range should be greater than zero", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Full scale range should be greater than lower range", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End If
                    Else
                        MessageBox.Show("Full scale range should be greater than zero", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                    ' Clearing the full scale raises its TextChanged with empty text, which leaves
                    ' dblFS at its previous value. The level boxes are therefore emptied directly
                    ' here.
                    txtFullScale.Clear()
                    txtTripLevels.Clear()
                    txtShutDown.Clear()
                    txtFullScale.Focus()
                ElseIf dblFsValue < dblLowRange Then

                    If Common.clsCommon.g_blCustomSelected Then
                        If dblFsValue = 0 Then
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


        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try

    End Sub
#End Region


#Region "txtLowRange_Validating"

    ''' <summary>
    ''' Runs when focus leaves the lower-range box and rejects a lower range above the full scale.
    ''' </summary>
    Private Sub txtLowRange_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLowRange.Validating
        Try

            Dim dblLRange As Double
            Dim dblFsVal As Double
            ' GetValue turns an empty or partial entry into 0, so such text never raises an error
            ' here.
            dblLRange = GetValue(txtLowRange.Text)

            ' With no full scale yet there is nothing to compare against, so any lower range is
            ' kept.
            If txtFullScale.Text <> String.Empty Then

                dblFsVal = GetValue(txtFullScale.Text)

                ' Equality passes here; txtFullScale_Validating and Next reject a full scale equal
                ' to the lower range.
                If dblLRange > dblFsVal Then

                    MessageBox.Show("Incorrect value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Clearing raises only the lower-range TextChanged, so the level defaults are
                    ' not recomputed here.
                    txtLowRange.Clear()
                    txtLowRange.Focus()


                End If

            End If

        Catch ex As ApplicationException
            OnError()
        Catch Excep As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

#End Region

#Region "Get Value"
    ''' <summary>
    ''' Parses box text, treating an empty box, '-' or '.' as 0. For example "5" gives 5 and "-"
    ''' gives 0. Other text that cannot be parsed throws to the caller.
    ''' </summary>
    Private Function GetValue(ByVal strVal As String) As Double
        Try
            Dim dblValue As Double

            If strVal = String.Empty Or strVal = "-" Or strVal = "." Then

                dblValue = 0

            Else

                dblValue = Convert.ToDouble(strVal)

            End If

            Return dblValue
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region


#Region "On error"
    ''' <summary>
    ''' Common exit for all error paths: leaves this step and opens a fresh overview form modally.
    ''' The call returns only after that dialog closes.
    ''' </summary>
    Private Sub OnError()
        Me.Close()
        Me.Hide()
        ' A new overview instance is used rather than objFrmOverView, so this exit does not depend
        ' on that field having been set in Load.
        Dim oFrmOverView As New frmOverView
        oFrmOverView.ShowDialog()
    End Sub
#End Region

#Region "Validations of digits"

    ''' <summary>
    ''' Checks the decimal places of all three boxes in one pass. Each failing box gets its own
    ''' icon, and any failure makes the result False. Unlike the ValidateTwo functions it never sets
    ''' strDIGIT, and an exception makes it return the Boolean default False.
    ''' </summary>
    Private Function ValidateDigits(ByVal strFull As String) As Boolean

        Try
            Dim blResult As Boolean = True
            Dim dblFullScaleValue As Double

            ' An empty full scale leaves the value at 0, which selects the two-decimal rule for g
            ' and for the span rule.
            If strFull <> String.Empty Then
                dblFullScaleValue = Convert.ToDouble(strFull)
            End If

            Select Case strMeasurementUnit
                Case Common.clsConstants.g_strG


                    ' For g the full scale decides the rule for all three boxes: below 10, two
                    ' decimals are allowed, and from 10 up only one.
                    If dblFullScaleValue < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False
                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False
                        End If

                        If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False
                        End If

                        If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False
                        End If

                    End If

                ' This unit, and the ones in the next cases up to mA except the one using two
                ' decimals, apply the one-decimal check to all three boxes.
                Case Common.clsConstants.g_strMms

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                Case Common.clsConstants.g_strMss



                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                ' This unit always uses the two-decimal check, whatever the size of the full
                ' scale.
                Case Common.clsConstants.g_strIps

                    If Not objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False
                    End If

                Case Common.clsConstants.g_strImps

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                Case Common.clsConstants.g_strMa

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If

                ' Any other unit decides by the span above the lower range, as in
                ' ValidateTwo_FullScale.
                Case Else
                    Dim dblLowerValue As Double

                    ' A blank lower range leaves dblLowerValue at 0, so the span equals the full
                    ' scale.
                    If txtLowRange.Text <> String.Empty Then
                        dblLowerValue = GetValue(txtLowRange.Text)
                    End If

                    If (dblFullScaleValue - dblLowerValue) < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False
                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False
                        End If

                        If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False
                        End If

                        If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False
                        End If

                    End If

            End Select

            Return blResult
        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "Validations for full scale"

    ''' <summary>
    ''' Returns True when the full-scale text has the number of decimals allowed for the unit. On
    ''' failure it sets strDIGIT to the matching message key and flags the box. Any exception, such
    ''' as unparseable text, returns the Boolean default False.
    ''' </summary>
    Private Function ValidateTwo_FullScale(ByVal strFull As String) As Boolean

        Try
            Dim blResult As Boolean = True
            Dim dblFullScaleValue As Double

            ' An empty string leaves the value at 0, which selects the two-decimal rule for g and
            ' for the span rule.
            If strFull <> String.Empty Then
                dblFullScaleValue = Convert.ToDouble(strFull)
            End If

            Select Case strMeasurementUnit
                Case Common.clsConstants.g_strG


                    ' g: below 10 two decimals are allowed; from 10 up only one decimal, and the
                    ' value must not exceed g_dblMax. So 9.75 passes and 12.75 does not.
                    If dblFullScaleValue < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) Then

                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                    Else

                        If (dblFullScaleValue > Common.clsCommon.g_dblMax) Then
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        ElseIf Not objGlobal.ValidateDecimal(txtFullScale.Text) Then

                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False

                        End If


                    End If

                Case Common.clsConstants.g_strMms

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False
                    End If


                ' For m/s² the decimals are checked before the size limit, so a value failing both
                ' reports ONE_DIGIT.
                Case Common.clsConstants.g_strMss

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    ElseIf (dblFullScaleValue > Common.clsCommon.g_dblMax) Then

                        strDIGIT = "TWO_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False

                    End If

                ' This unit always allows two decimals and has no size limit here.
                Case Common.clsConstants.g_strIps

                    If Not objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) Then

                        strDIGIT = "TWO_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False

                    End If


                ' The last two cases apply the one-decimal rule with no size limit.
                Case Common.clsConstants.g_strImps

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If


                Case Common.clsConstants.g_strMa

                    If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If
                Case Else
                    Dim dblLowerValue As Double

                    ' A blank lower range leaves dblLowerValue at 0.
                    If txtLowRange.Text <> String.Empty Then
                        dblLowerValue = GetValue(txtLowRange.Text)
                    End If

                    ' Other units decide by the span above the lower range. Lower 2 and full scale
                    ' 11 give a span of 9, so two decimals are allowed.
                    If (dblFullScaleValue - dblLowerValue) < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) Then

                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtFullScale.Text) Then

                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False

                        End If

                    End If


            End Select

            Return blResult
        Catch ex As Exception

        End Try

    End Function

#End Region


#Region "Validations for Alarm"

    ''' <summary>
    ''' Decimal rule for the alarm text, chosen by the full-scale value passed in. Any exception
    ''' returns False.
    ''' </summary>
    Private Function ValidateTwo_Alarm(ByVal strFull As String) As Boolean

        Try
            Dim blResult As Boolean = True
            Dim dblFullScaleValue As Double
            Dim dblLowerValue As Double

            ' The full-scale text, not the alarm, sets dblFullScaleValue. An empty full scale
            ' gives 0 and so the finer rule.
            If strFull <> String.Empty Then
                dblFullScaleValue = Convert.ToDouble(strFull)
            End If

            Select Case strMeasurementUnit
                Case Common.clsConstants.g_strG


                    ' With g, a full scale of 8 accepts an alarm such as 4.25, while a full scale
                    ' of 12 requires one decimal, such as 4.2.
                    If dblFullScaleValue < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) Then

                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then

                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False

                        End If


                    End If

                ' These units always use the one-decimal check for the alarm, whatever the full
                ' scale.
                Case Common.clsConstants.g_strMms

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If


                Case Common.clsConstants.g_strMss

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If

                ' This unit always allows two decimals for the alarm.
                Case Common.clsConstants.g_strIps

                    If Not objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) Then

                        strDIGIT = "TWO_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False

                    End If

                Case Common.clsConstants.g_strImps

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If

                Case Common.clsConstants.g_strMa

                    If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If
                Case Else

                    ' A blank lower range leaves dblLowerValue at 0.
                    If txtLowRange.Text <> String.Empty Then
                        dblLowerValue = GetValue(txtLowRange.Text)
                    End If

                    ' Lower range 5 and full scale 20 give a span of 15, so the alarm may have
                    ' only one decimal.
                    If (dblFullScaleValue - dblLowerValue) < 10 Then


                        If Not objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) Then

                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtTripLevels.Text) Then

                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False

                        End If

                    End If

            End Select

            Return blResult
        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "Validations for shutdown"

    ''' <summary>
    ''' Decimal rule for the shutdown text, chosen by the full-scale value passed in. Any exception
    ''' returns False.
    ''' </summary>
    Private Function ValidateTwo_Shut(ByVal strFull As String) As Boolean

        Try
            Dim blResult As Boolean = True
            Dim dblFullScaleValue As Double
            Dim dblLowerValue As Double

            ' As for the alarm, the full-scale text decides the rule, and an empty full scale
            ' counts as 0.
            If strFull <> String.Empty Then
                dblFullScaleValue = Convert.ToDouble(strFull)
            End If

            Select Case strMeasurementUnit
                Case Common.clsConstants.g_strG


                    ' With g, a full scale below 10 lets the shutdown have two decimals, and from
                    ' 10 up only one.
                    If dblFullScaleValue < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then

                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then

                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False

                        End If


                    End If

                ' These units always use the one-decimal check for the shutdown.
                Case Common.clsConstants.g_strMms

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If

                Case Common.clsConstants.g_strMss

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If

                ' This unit always allows two decimals for the shutdown.
                Case Common.clsConstants.g_strIps

                    If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then

                        strDIGIT = "TWO_DIGIT"
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                        blResult = False

                    End If
                Case Common.clsConstants.g_strImps

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If


                Case Common.clsConstants.g_strMa

                    If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then

                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        blResult = False

                    End If
                Case Else
                    ' A blank lower range leaves dblLowerValue at 0.
                    If txtLowRange.Text <> String.Empty Then
                        dblLowerValue = GetValue(txtLowRange.Text)
                    End If

                    ' A span below 10 allows two decimals. Lower range 2 and full scale 11 give 9,
                    ' so a shutdown such as 8.25 passes.
                    If (dblFullScaleValue - dblLowerValue) < 10 Then

                        If Not objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) Then

                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                            blResult = False

                        End If

                    Else

                        If Not objGlobal.ValidateDecimal(txtShutDown.Text) Then

                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                            blResult = False

                        End If

                    End If

            End Select

            Return blResult
        Catch ex As Exception

        End Try

    End Function

#End Region

#End Region


End Class
