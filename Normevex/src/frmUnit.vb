' Lets the user pick a measurement unit for the current sensor input type, either from a list or
' as a typed custom unit, as one step in a chain of dialogs. Load creates the neighbouring step
' forms, fills the combo box for g_strSensorIpType and restores the earlier choice from shared
' globals. Next validates the choice, writes it back through SaveData and opens the full-scale
' form for the g_strTrans type or the sensitivity form otherwise. Back saves and returns to the
' sensor type form, and Cancel, once confirmed, shows the overview form. Committing a different
' unit zeroes the stored full scale, alarm and shutdown levels.
Imports Common.clsConstants
Imports Common.clsCommon

Public Class frmUnit
    Inherits System.Windows.Forms.Form

    Private objGlobal As Common.clsGlobal
    Private objCommon As Common.clsCommon
    Private objConstant As Common.clsConstants
    Private strSensorType, strUnit, strLatestConfig As String
    Private dblSens As Double
    ''' <summary>
    ''' The step forms below are created only in the Load handler, so the button handlers depend on
    ''' Load having run first.
    ''' </summary>
    Private objFrmOverView As frmOverView
    Private objFrmSensorType As frmSensorType
    Private objFrmSens As frmSensitivity
    Private objFrmFullScale As frmFullScale
    ''' <summary>
    ''' Set by cmbUnit_SelectedIndexChanged; SaveData turns bl into g_blCustomSelected.
    ''' </summary>
    Dim bl As Boolean
    Dim blunit As Boolean
    Dim blApplied As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim result As DialogResult
            ' Button2 is the default, so pressing Enter answers Cancel and keeps the user on this
            ' form; ShowDialog then blocks this handler until the overview dialog closes.
            result = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = DialogResult.OK Then
                Me.Hide()
                objFrmOverView.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UnitSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objFrmOverView = New frmOverView
            objFrmSensorType = New frmSensorType
            objGlobal = New Common.clsGlobal
            objCommon = New Common.clsCommon
            objConstant = New Common.clsConstants
            objFrmSens = New frmSensitivity
            objFrmFullScale = New frmFullScale

            Try
                ' A missing or unreadable logo file is ignored so the rest of the form still
                ' loads.
                PictureBox1.Image = Image.FromFile(g_strLogoPath)
            Catch ex As Exception

            End Try

            ' The unit lists must be populated before LoadUnits reads arrMeasureUnits.
            objGlobal.PopulateUnitLists()
            strSensorType = g_strSensorIpType
            ' LoadUnits binds the list before LoadData selects the saved unit, because LoadData
            ' can only select an item that is already in the list.
            LoadUnits()
            LoadData()
            ' The custom unit label and text box are shown only for the g_strTrans input type.
            If g_strSensorIpType = g_strTrans Then
                lblCustom.Visible = True
                txtCustomUnit.Visible = True
            Else
                lblCustom.Visible = False
                txtCustomUnit.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadUnits()
        Try
            cmbUnit.Items.Clear()
            objGlobal.PopulateMeasureUnit(g_strSensorIpType)
            cmbUnit.DataSource = objGlobal.arrMeasureUnits
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub cmbUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnit.SelectedIndexChanged
        Try
            ' Every change of unit clears the old error and any typed custom text, so stale custom
            ' text never carries over to another unit.
            ErrorProvider1.SetError(cmbUnit, "")
            strUnit = cmbUnit.Text
            txtCustomUnit.Clear()
            ' Choosing the custom entry opens the text box for typing and sets bl, so SaveData
            ' records the choice as custom.
            If strUnit = g_strCustom Then
                txtCustomUnit.Enabled = True
                txtCustomUnit.ReadOnly = False
                blunit = True
                bl = True
                blApplied = False
            Else
                ' Other units make the box read-only but leave Enabled as it was.
                txtCustomUnit.ReadOnly = True
                blunit = False
                bl = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub backBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backBtn.Click
        Try
            SaveData()
            Me.Hide()
            objFrmSensorType.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveData()
        Try
            Dim iIndex As Integer = 0
            ' With the custom entry chosen, the typed text is stored as the unit, e.g. combo
            ' "Custom" and text "psi" give g_strMeasurementUnit = "psi".
            If cmbUnit.Text = g_strCustom Then
                g_strMeasurementUnit = txtCustomUnit.Text
            Else
                g_strMeasurementUnit = cmbUnit.Text
            End If
            If g_strSensorIpType = g_strTrans Then
                g_blTransSelected = True
            Else
                g_blTransSelected = False
            End If
            ' g_blCustomSelected follows bl from the last index change, not the combo text at save
            ' time.
            If bl = True Then
                g_blCustomSelected = True
            Else
                g_blCustomSelected = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LoadData()
        Try
            If g_blCustomSelected = True Then
                ' The combo text is set before the custom text because changing the selection runs
                ' cmbUnit_SelectedIndexChanged, which clears txtCustomUnit.
                cmbUnit.Text = g_strCustom
                txtCustomUnit.Text = g_strMeasurementUnit
                txtCustomUnit.Enabled = False
            Else
                cmbUnit.SelectedItem = g_strMeasurementUnit
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
        Try
            Dim iIndex As Integer = 0
            ErrorProvider1.SetError(txtCustomUnit, "")
            ErrorProvider1.SetError(cmbUnit, "")
            ' iIndex works as a failure flag here; 1 stops the step from moving on.
            If cmbUnit.Text = "Custom" Then
                If txtCustomUnit.Text <> String.Empty Then
                    ' A unit may not start with a slash: "/s" is cleared and flagged, while "m/s"
                    ' is accepted.
                    If txtCustomUnit.Text(0) = "/" Then
                        txtCustomUnit.Clear()
                        ErrorProvider1.SetError(txtCustomUnit, "Invalid custom unit")
                        txtCustomUnit.Focus()
                        iIndex = 1
                    Else
                        strUnit = txtCustomUnit.Text
                        g_blCustomSelected = True
                        g_strMeasurementUnit = txtCustomUnit.Text
                        txtCustomUnit.Enabled = False
                    End If
                Else
                    ErrorProvider1.SetError(txtCustomUnit, objGlobal.GetMessage("ENTER_CUSTOM"))
                    iIndex = 1
                End If
            End If
            If iIndex = 0 Then
                If ValidateVal() Then
                    SaveData()
                    Me.Hide()
                    ' strSensorType was captured in Load, so the next form follows the input type
                    ' that was current when this form loaded.
                    If strSensorType = g_strTrans Then
                        objFrmFullScale.ShowDialog()
                    Else
                        objFrmSens.ShowDialog()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when no unit text is present, or when the custom entry is chosen with empty
    ''' text, and marks every failing control rather than stopping at the first.
    ''' </summary>
    Private Function ValidateVal() As Boolean
        Try
            Dim bval As Boolean = True

            If cmbUnit.Text = String.Empty Then
                ErrorProvider1.SetError(cmbUnit, "Select measurement unit")
                bval = False
            End If
            If txtCustomUnit.Text = String.Empty And cmbUnit.Text = "Custom" Then
                ErrorProvider1.SetError(txtCustomUnit, objGlobal.GetMessage("ENTER_CUSTOM"))
                bval = False
            End If
            Return bval

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The custom text box error is cleared on typing, on click and on mouse hover, so a flagged
    ''' error disappears as soon as the user returns to the box.
    ''' </summary>
    Private Sub txtCustomUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomUnit.TextChanged
        ErrorProvider1.SetError(txtCustomUnit, "")
    End Sub
    ''' <summary>
    ''' Digits are rejected with their own message. Only letters A–Z and a–z, '/', Enter and
    ''' Backspace are accepted. For example, '5' (code 53) gives the numbers message, and a space
    ''' (code 32) gives "Invalid character".
    ''' </summary>
    Private Sub txtCustomUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomUnit.KeyPress
        Try
            Dim rxNumber As Boolean = Char.IsNumber(e.KeyChar)
            Dim iASCIICode As Int16 = Asc(e.KeyChar)

            If rxNumber And Not (iASCIICode = 13) And Not (iASCIICode = 8) And Not (iASCIICode = 46) Then
                MessageBox.Show(objGlobal.GetMessage("NUMBERS_NOT_ALLOWED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCustomUnit.Focus()
                e.Handled = True
            ElseIf ((iASCIICode >= 97 And iASCIICode <= 122) Or (iASCIICode >= 65 And iASCIICode <= 90) Or (iASCIICode = 47) Or (iASCIICode = 13) Or (iASCIICode = 8)) Then
                Dim i As Integer = 0
            Else
                MessageBox.Show("Invalid character", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCustomUnit.Focus()
                e.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCustomUnit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCustomUnit.MouseDown
        ErrorProvider1.SetError(txtCustomUnit, "")

    End Sub

    Private Sub txtCustomUnit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomUnit.MouseEnter
        ErrorProvider1.SetError(txtCustomUnit, "")
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user selection, not on the programmatic one in
    ''' LoadData, so restoring a saved unit keeps the levels. A unit the user actually picks zeroes
    ''' levels that were entered in the old unit.
    ''' </summary>
    Private Sub cmbUnit_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnit.SelectionChangeCommitted
        Try
            g_dblFullScale = 0
            g_dblAlarmLvl = 0
            g_dblShutLvl = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
