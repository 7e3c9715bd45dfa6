' Collects the sensor's sensitivity and unit, and for the velocity input types the load
' resistance, then stores them in shared clsCommon fields for the later steps. Load creates the
' helper objects and navigation forms, fills the unit list through LoadUnits, then shows, hides
' and moves controls according to clsCommon.g_strSensorIpType. Next validates the entries, writes
' the shared values, hides this form and opens frmRMS modally; Back opens frmUnit, and a confirmed
' Cancel opens frmOverView. Any user change to the unit or sensitivity zeroes the shared full
' scale, alarm, shutdown and lower levels so later steps set them again. Every handler relies on
' Load having created objGlobal first.
Imports Common
Public Class frmSensitivity

#Region "Global Variables"
	Dim objGlobal As clsGlobal
	Dim objCommon As clsCommon
	Dim objConstant As clsConstants
	''' <summary>
	''' Copy of the sensor input type taken by LoadUnits to choose which unit list to show.
	''' </summary>
	Dim strSensorType As String
	''' <summary>
	''' Unit currently chosen in cmbSensUnit, set by its SelectedIndexChanged handler and again by
	''' Next.
	''' </summary>
	Dim strUnit As String
	Dim strLatestConfig As String
	''' <summary>
	''' Sensitivity parsed in Next from the text box or from cmbSenseForVel, depending on the input
	''' type.
	''' </summary>
	Dim dblSens As Double
	Dim objFrmOverView As frmOverView
	Dim objFrmUnit As frmUnit
	Dim objFrmRMS As frmRMS
	''' <summary>
	''' Load resistance looked up in Next for the g_strMCVel type; it is copied to
	''' clsCommon.g_strLoadResi only after every check passes.
	''' </summary>
	Private strLoadTemp As String
	''' <summary>
	''' Lookup result used only to tick the matching load resistance radio button when the velocity
	''' sensitivity changes.
	''' </summary>
	Private strLoadRes As String
#End Region

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#Region "btnCancel_Click"
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Try
			' Button2 is the default, so pressing Enter does not confirm the cancel.
			Dim dlg As DialogResult = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			If dlg = DialogResult.OK Then
				Me.Hide()
				objFrmOverView.ShowDialog()
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "frmSensitivity_Load"
	Private Sub frmSensitivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim strSelUnit As String
		Try
			' New navigation forms are created on each Load, so Back, Next and Cancel always open
			' fresh instances.
			objFrmOverView = New frmOverView
			objFrmUnit = New frmUnit
			objGlobal = New clsGlobal
			objCommon = New clsCommon
			objConstant = New clsConstants
			objFrmRMS = New frmRMS

			' A missing or unreadable logo is ignored, so the picture box stays empty instead of
			' aborting Load.
			Try
				PictureBox1.Image = System.Drawing.Image.FromFile(clsCommon.g_strLogoPath)
			Catch ex As Exception
			End Try
			' LoadUnits sets SelectedIndex, which raises SelectedIndexChanged and clears
			' txtSensitivity, so the stored sensitivity must be written after this call and not
			' before.
			LoadUnits()
			objGlobal.PopulateUnitLists()
			cmbSenseForVel.DataSource = objGlobal.arrSensitivity
			txtSensitivity.Text = clsCommon.g_dblSensitivity.ToString
			txtSensitivity.Visible = True
			cmbSenseForVel.Visible = False

			Label5.Visible = True

			' Default compact layout. The two velocity branches below enlarge the group box to
			' height 144 to make room for the load resistance buttons.
			txtSensitivity.Location = New Point(184, 64)
			GroupBox1.Size = New System.Drawing.Size(512, 104)
			lblLoadResis.Visible = False
			rdbHundred.Visible = False
			rdbTen.Visible = False
			' The transducer type has no sensitivity unit, so its label shows the not-applicable
			' text instead.
			If clsCommon.g_strSensUnit <> String.Empty And clsCommon.g_strSensorIpType <> clsConstants.g_strTrans Then
				cmbSensUnit.SelectedText = clsCommon.g_strSensUnit
				lblSensUnit.Text = clsConstants.g_strSensUnit & "/" & clsCommon.g_strSensUnit
			ElseIf clsCommon.g_strSensorIpType = clsConstants.g_strTrans Then
				lblSensUnit.Text = clsConstants.g_strNotAppl
			End If
			' For the transducer type nothing can be entered; Next stores sensitivity 0 and the
			' not-applicable unit.
			If clsCommon.g_strSensorIpType = clsConstants.g_strTrans Then
				txtSensitivity.Enabled = False
				cmbSensUnit.Enabled = False
			End If
			' The internal accelerometer has a fixed unit g and sensitivity 20, so the entry
			' controls are hidden.
			If clsCommon.g_strSensorIpType = clsConstants.g_strInternalAcc Then
				cmbSensUnit.Enabled = False
				cmbSensUnit.Text = clsConstants.g_strG
				txtSensitivity.Text = "20"
				txtSensitivity.Visible = False
				Label3.Visible = False
				Label5.Visible = False
				lblSensUnit.Visible = False
			Else
				cmbSensUnit.Enabled = True
				txtSensitivity.Visible = True
				Label3.Visible = True
				Label5.Visible = True
				lblSensUnit.Visible = True


			End If
			' For g_strMCVel the sensitivity is chosen from a list, and the radio buttons only
			' display the resistance derived from that choice, so they are disabled.
			If clsCommon.g_strSensorIpType = clsConstants.g_strMCVel Then
				txtSensitivity.Visible = False
				Label5.Visible = False
				cmbSenseForVel.Visible = True
				cmbSenseForVel.Location = New Point(184, 64)
				GroupBox1.Size = New System.Drawing.Size(512, 144)
				lblLoadResis.Visible = True
				rdbHundred.Visible = True
				rdbTen.Visible = True
				rdbHundred.Enabled = False
				rdbTen.Enabled = False
				Me.Text = "Sensitivity and Load Resistance"
				GroupBox1.Text = "Sensitivity and Load Resistance"
				' A stored value of "10" ticks Ten; any other non-empty value ticks Hundred; an
				' empty value leaves both unticked.
				If clsCommon.g_strLoadResi <> String.Empty Then
					If clsCommon.g_strLoadResi = "10" Then
						rdbTen.Checked = True
					Else
						rdbHundred.Checked = True
					End If
				End If
				cmbSenseForVel.Text = clsCommon.g_dblSensitivity.ToString
			End If
			' For g_strMCVelocity the user types the sensitivity and picks the resistance. Ten is
			' the default when nothing is stored.
			If clsCommon.g_strSensorIpType = clsConstants.g_strMCVelocity Then
				GroupBox1.Size = New System.Drawing.Size(512, 144)
				lblLoadResis.Visible = True
				rdbHundred.Visible = True
				rdbTen.Visible = True
				rdbHundred.Enabled = True
				rdbTen.Enabled = True
				Me.Text = "Sensitivity and Load Resistance"
				GroupBox1.Text = "Sensitivity and Load Resistance"
				If clsCommon.g_strLoadResi <> String.Empty Then
					If clsCommon.g_strLoadResi = "10" Then
						rdbTen.Checked = True
					Else
						rdbHundred.Checked = True
					End If
				Else
					rdbTen.Checked = True
				End If
			End If
			If clsCommon.g_strSensorIpType = clsConstants.g_strInternalAcc Then

				Label1.Text = "Internal Accelerometer has sensitivity unit 'g'"
			ElseIf clsCommon.g_strSensorIpType = clsConstants.g_strMCVelocity Then

				Label1.Text = "Please select sensitivity unit, Sensitivity Value and Load Resistance of the selected transducer."
			Else
				Label1.Text = "Please select sensitivity unit and Sensitivity Value of the selected transducer."

			End If
			strSelUnit = cmbSensUnit.Text
			' This sets the final unit label text for every non-transducer type, replacing the
			' text set by LoadUnits and earlier in this method.
			If clsCommon.g_strSensorIpType <> clsConstants.g_strTrans Then lblSensUnit.Text = "mV/" & strSelUnit

		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

#End Region

#Region "nextBtn_Click"
	Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
		Try
			' Every check runs and sets its own error icon, so all faults show at once; any
			' failure leaves intErr at 1 and blocks moving on.
			Dim intErr As Integer = 0
			' Errors from a previous attempt are cleared first.
			ErrorProvider1.SetError(cmbSensUnit, "")
			ErrorProvider1.SetError(txtSensitivity, "")
			If cmbSensUnit.Text = String.Empty Then
				ErrorProvider1.SetError(cmbSensUnit, "Select sensitivity unit")
				intErr = 1
			Else
				strUnit = cmbSensUnit.Text
			End If
			' Typed sensitivity must be non-empty and pass ValidateDecimal. Except for the
			' transducer type, it must also pass ValidateSensitivity for the chosen unit and input
			' type.
			If clsCommon.g_strSensorIpType <> clsConstants.g_strMCVel Then
				If txtSensitivity.Text <> String.Empty Then
					If objGlobal.ValidateDecimal(txtSensitivity.Text) Then
						dblSens = Convert.ToDouble(txtSensitivity.Text)
						If (clsCommon.g_strSensorIpType <> clsConstants.g_strTrans) Then
							If objGlobal.ValidateSensitivity(strUnit, dblSens, clsCommon.g_strSensorIpType) = False Then
								ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("INCORRECT_VALUE"))
								intErr = 1
							End If
						End If
					Else
						ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("ONE_DIGIT"))
						intErr = 1
					End If
				Else
					ErrorProvider1.SetError(txtSensitivity, objGlobal.GetMessage("ENTER_SENSITIVITY"))
					intErr = 1
				End If
			Else
				If cmbSenseForVel.Text = String.Empty Then
					ErrorProvider1.SetError(cmbSenseForVel, "Select sensitivity value")
					intErr = 1
				Else
					dblSens = Convert.ToDouble(cmbSenseForVel.Text)
					' The resistance is looked up now but stored only in the save block below.
					strLoadTemp = objGlobal.FindLoadResistance(dblSens.ToString)

				End If

			End If
			If clsCommon.g_strSensorIpType = clsConstants.g_strMCVelocity Then

				' g_strMCVelocity needs one of the two radio buttons ticked, so the save block
				' below always finds one checked.
				If rdbHundred.Checked = False And rdbTen.Checked = False Then

					ErrorProvider1.SetError(rdbHundred, "Select load resistance")
					intErr = 1

				End If
			End If
			If intErr = 0 Then
				' The transducer and internal accelerometer types store fixed values regardless of
				' what the controls hold.
				If (clsCommon.g_strSensorIpType = clsConstants.g_strTrans) Then
					clsCommon.g_dblSensitivity = 0
					clsCommon.g_strSensUnit = clsConstants.g_strNotAppl
					clsCommon.g_blIntegration = False
				ElseIf (clsCommon.g_strSensorIpType = clsConstants.g_strInternalAcc) Then
					clsCommon.g_strSensUnit = clsConstants.g_strG
					clsCommon.g_dblSensitivity = 20
				Else
					clsCommon.g_dblSensitivity = Convert.ToDouble(dblSens)
					clsCommon.g_strSensUnit = strUnit
					' The integration flag comes from the measurement unit chosen in an earlier
					' step combined with this sensitivity unit.
					clsCommon.g_blIntegration = objGlobal.FindIntegration(clsCommon.g_strMeasurementUnit, strUnit)
					If clsCommon.g_strSensorIpType = clsConstants.g_strMCVel Then

						clsCommon.g_strLoadResi = strLoadTemp

					ElseIf clsCommon.g_strSensorIpType = clsConstants.g_strMCVelocity Then

						If rdbTen.Checked = True Then
							clsCommon.g_strLoadResi = "10"

						ElseIf rdbHundred.Checked = True Then
							clsCommon.g_strLoadResi = "100"

						End If
					End If
				End If
				' The form is hidden before ShowDialog, which blocks until frmRMS closes.
				Me.Hide()
				objFrmRMS.ShowDialog()
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "LoadUnits"
	''' <summary>
	''' Refills cmbSensUnit by input type: accelerometer units for the internal and g_strCCAcc
	''' types, velocity units for g_strCCVelSensor and g_strMCVelocity, only ips for g_strMCVel, and
	''' transducer units for any other type.
	''' </summary>
	Private Sub LoadUnits()
		Try
			cmbSensUnit.Items.Clear()
			' The lists are populated before the arrays are read, so they are filled even on the
			' first call.
			objGlobal.PopulateUnitLists()
			strSensorType = clsCommon.g_strSensorIpType
			Dim index As Integer = 0
			If strSensorType = clsConstants.g_strInternalAcc Or strSensorType = clsConstants.g_strCCAcc Then
				While index < objGlobal.arrAccUnits.Count
					cmbSensUnit.Items.Add(objGlobal.arrAccUnits.Item(index))
					index = index + 1
				End While
			ElseIf strSensorType = clsConstants.g_strCCVelSensor Or strSensorType = clsConstants.g_strMCVelocity Then
				index = 0
				While index < objGlobal.arrVelUnits.Count
					cmbSensUnit.Items.Add(objGlobal.arrVelUnits.Item(index))
					index = index + 1
				End While
			ElseIf strSensorType = clsConstants.g_strMCVel Then
				index = 0
				cmbSensUnit.Items.Add(clsConstants.g_strIps)

			Else
				index = 0
				While index < objGlobal.arrTransUnits.Count
					cmbSensUnit.Items.Add(objGlobal.arrTransUnits.Item(index))
					index = index + 1
				End While
			End If
			' SelectedIndex = 0 fires SelectedIndexChanged, which clears the sensitivity and
			' rebuilds the range label. The stored unit is then written again so the box shows it
			' rather than the first item.
			If clsCommon.g_strSensUnit <> String.Empty Then
				cmbSensUnit.Text = clsCommon.g_strSensUnit
				cmbSensUnit.SelectedIndex = 0
				cmbSensUnit.Text = clsCommon.g_strSensUnit
			Else
				' With nothing stored, the first unit is preselected. An empty list makes this
				' throw, and the exception reaches Load's handler.
				cmbSensUnit.SelectedIndex = 0
			End If
			lblSensUnit.Text = clsConstants.g_strSensUnit & "/" & cmbSensUnit.Text
		Catch ex As Exception
			' Rethrown so the caller's handler shows the message.
			Throw ex
		End Try
	End Sub
#End Region

#Region "backBtn_Click"
	Private Sub backBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backBtn.Click
		Try
			Me.Hide()
			objFrmUnit.ShowDialog()
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "txtSensitivity_TextChanged"
	Private Sub txtSensitivity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSensitivity.TextChanged
		Try
			' Each change is checked with ValidateWithReg. Failing text is cleared and focus
			' returns to the box.
			If objGlobal.ValidateWithReg(txtSensitivity.Text) = False Then
				MessageBox.Show(objGlobal.GetMessage("ONE_DIGIT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
				txtSensitivity.Clear()
				txtSensitivity.Focus()
			End If
			ErrorProvider1.SetError(txtSensitivity, "")
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "txtSensitivity_KeyPress"
	Private Sub txtSensitivity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSensitivity.KeyPress
		Try
			' Enter, Backspace, digits and '.' pass; other keys show a message and are discarded
			' by setting Handled.
			Dim bln As Boolean = Char.IsNumber(e.KeyChar)

			Dim intInput As Short = CShort(Asc(e.KeyChar))

			Dim cnt As Integer
			Dim i As Integer

			' For a '.', the dots in the whole text plus the new one are counted. For example,
			' "1.5" plus '.' gives 2, so the key is rejected. The caret position is not
			' considered.
			If intInput = 46 Then
				Dim strTemp As String
				strTemp = txtSensitivity.Text
				strTemp = strTemp & "."
				While i < strTemp.Length
					If strTemp.Chars(i) = "." Then
						cnt = cnt + 1
					End If
					i = i + 1
				End While
				If cnt > 1 Then
					MessageBox.Show("Invalid value", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK)
					e.Handled = True
				End If
			End If

			If (bln = False) And Not intInput = 13 And Not intInput = 8 And Not intInput = 46 Then
				MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
				e.Handled = True
			End If

			txtSensitivity.Focus()
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "cmbSensUnit_SelectedIndexChanged"
	Private Sub cmbSensUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSensUnit.SelectedIndexChanged
		Try
			strUnit = cmbSensUnit.Text
			' Changing the unit discards the typed sensitivity, since a value for one unit does
			' not carry over to another.
			txtSensitivity.Clear()
			lblSensUnit.Text = clsConstants.g_strSensUnit & "/" & strUnit
			' The internal accelerometer gets a fixed read-only value per unit: 20 for g and 11
			' for m/s². Other units leave the box editable.
			If clsCommon.g_strSensorIpType = clsConstants.g_strInternalAcc Then
				If strUnit = clsConstants.g_strG Then
					txtSensitivity.Text = "20"
					txtSensitivity.ReadOnly = True
				ElseIf strUnit = clsConstants.g_strMss Then
					txtSensitivity.Text = "11"
					txtSensitivity.ReadOnly = True
				End If
			Else
				txtSensitivity.ReadOnly = False
			End If
			' The label is reset before Range appends to it, so repeated unit changes do not stack
			' ranges.
			Label5.Text = "Range:"
			ErrorProvider1.SetError(cmbSensUnit, "")
			Range(strUnit)
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "Range"
	''' <summary>
	''' Appends the allowed sensitivity range for the unit. The g range is narrower for the internal
	''' accelerometer, and an unlisted unit leaves just "Range:".
	''' </summary>
	Private Sub Range(ByVal str As String)
		Try
			Select Case str
				Case clsConstants.g_strG
					If clsCommon.g_strSensorIpType = clsConstants.g_strInternalAcc Then
						Label5.Text = Label5.Text + "15-35mV/g"
					Else
						Label5.Text = Label5.Text + "10-110mV/g"
					End If
				Case clsConstants.g_strMss
					Label5.Text = Label5.Text + "1-11.2mV/m/s/s"
				Case clsConstants.g_strIps
					Label5.Text = Label5.Text + "100-500mV/in/s"
				Case clsConstants.g_strMms
					Label5.Text = Label5.Text + "3.9-19.7mV/Mm/s"
			End Select
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
#End Region

#Region "sensForVel_SelectedIndexChanged"
	Private Sub cmbSenseForVel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSenseForVel.SelectedIndexChanged
		Try
			ErrorProvider1.SetError(cmbSenseForVel, "")
			' The resistance for the chosen sensitivity ticks the matching radio button. An empty
			' selection unticks both, and a result other than "10" or "100" leaves them unchanged.
			strLoadRes = objGlobal.FindLoadResistance(cmbSenseForVel.Text)
			If cmbSenseForVel.Text = String.Empty Then
				rdbHundred.Checked = False
				rdbTen.Checked = False
			Else

				If strLoadRes = "10" Then
					rdbTen.Checked = True
				ElseIf strLoadRes = "100" Then
					rdbHundred.Checked = True
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "txtSensitivity_Validating"
	Private Sub txtSensitivity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSensitivity.Validating
		Try
			' Full scale, alarm, shutdown and lower levels depend on the sensitivity, so they are
			' zeroed for the later steps to set again. Validating runs whenever focus leaves the
			' box, so they are kept while the text still holds the stored sensitivity.
			If txtSensitivity.Text <> clsCommon.g_dblSensitivity.ToString Then
				clsCommon.g_dblFullScale = 0
				clsCommon.g_dblAlarmLvl = 0
				clsCommon.g_dblShutLvl = 0
				clsCommon.g_dblLower = 0
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "cmbSensUnit_SelectionChangeCommitted"
	''' <summary>
	''' SelectionChangeCommitted is raised only by user selection, not by code setting the index in
	''' Load or LoadUnits. Restoring stored values therefore keeps the dependent levels, while a
	''' real unit change zeroes them.
	''' </summary>
	Private Sub cmbSensUnit_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensUnit.SelectionChangeCommitted
		Try
			clsCommon.g_dblFullScale = 0
			clsCommon.g_dblAlarmLvl = 0
			clsCommon.g_dblShutLvl = 0
			clsCommon.g_dblLower = 0
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "cmbSenseForVel_SelectionCommitted"
	''' <summary>
	''' The same reset applies when the user picks a different velocity sensitivity from the list.
	''' </summary>
	Private Sub cmbSenseForVel_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSenseForVel.SelectionChangeCommitted
		Try
			clsCommon.g_dblFullScale = 0
			clsCommon.g_dblAlarmLvl = 0
			clsCommon.g_dblShutLvl = 0
			clsCommon.g_dblLower = 0
		Catch ex As Exception
			MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

End Class
