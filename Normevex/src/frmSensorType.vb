' Lets the user pick a sensor input type and, for the velocity type only, a load resistance of 10
' or 100, keeping the choices in shared globals from Common.clsCommon. Load reloads the sensor
' array, binds the combo box to objGlobal.arrSensorTypes and restores earlier choices through
' LoadData. Next validates, writes the globals through SaveData, hides this form and shows frmUnit
' modally. Cancel clears the globals after confirmation. A user-committed change of sensor type
' zeros the values entered in later steps so they cannot carry over to a different sensor.
Imports Common
Imports Common.clsCommon

Partial Public Class frmSensorType

    Private objGlobal As New Common.clsGlobal
    Private objCommon As New Common.clsCommon
    Private objConstant As New Common.clsConstants

    'declare variable to store the properties of the property window
    Private strSensorType As String 'sensor type property
    Private strUnit As String 'sensor type property
    Private strLatestConfig As String 'Latest configuration
    Private dblSens As Double 'sensitivity
    Private objFrmOverView As frmOverView
    ''' <summary>
    ''' Created in Load and shown modally by nextBtn_Click, so Next relies on Load having run first.
    ''' </summary>
    Private objFrmUnit As frmUnit
    Private objFrmFullScale As frmFullScale

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Event handlers "

    Private Sub frmSensorType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Try
                ' A missing or unreadable logo is ignored so it cannot stop the rest of Load.
                Me.PictureBox1.Image = Image.FromFile(Common.clsCommon.g_strLogoPath)
            Catch ex As Exception
            End Try
            objGlobal.PopulateUnitLists()
            g_blConfigSwitch = False

            ' Runs before binding so that arrSensorTypes is read only after the reload.
            objGlobal.Reload_SensorArray(g_strSensorSelected)

            ' Binding raises SelectedIndexChanged, which resets the radio buttons, so LoadData
            ' must run afterwards for the restored load resistance to remain.
            cmbSensorInp.DataSource = objGlobal.arrSensorTypes
            cmbSensorInp.Refresh()

            ' Kept disabled until cmbSensorInp_SelectedIndexChanged sees the velocity type.
            rdbHundred.Enabled = False
            rdbTen.Enabled = False
            backBtn.Enabled = False
            LoadData()
            objFrmFullScale = New frmFullScale
            objFrmUnit = New frmUnit
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim result As DialogResult
            result = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            ' The default button is Cancel, so pressing Enter keeps the form open and the globals
            ' untouched.
            If result = DialogResult.OK Then
                ClearData()
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmbSensorInp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSensorInp.SelectedIndexChanged
        Try
            strSensorType = cmbSensorInp.Text
            ErrorProvider1.SetError(cmbSensorInp, "")
            rdbTen.Enabled = False
            rdbHundred.Enabled = False
            rdbTen.Checked = False
            rdbHundred.Checked = False

            ' Only the velocity type needs a load resistance, and it defaults to 10, so a velocity
            ' choice always has one radio button checked.
            If strSensorType = clsConstants.g_strMCVelocity Then
                rdbTen.Enabled = True
                rdbHundred.Enabled = True
                rdbTen.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
        Try             ' calls unit form
            ErrorProvider1.SetError(cmbSensorInp, "")
            ErrorProvider1.SetError(rdbHundred, "")

            If ValidateVal() Then
                ' strSensorType is set from the combo text on each index change, so this matches
                ' the empty-text check in ValidateVal.
                If strSensorType <> String.Empty Then
                    SaveData()
                    Me.Hide()
                    ' ShowDialog blocks here until frmUnit closes, and this form stays hidden
                    ' meanwhile.
                    objFrmUnit.ShowDialog()


                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " User defined"

    ''' <summary>
    ''' Checks every rule without stopping at the first failure, so the combo box and rdbHundred can
    ''' both show an error icon at once.
    ''' </summary>
    Private Function ValidateVal() As Boolean
        Try
            Dim result As Boolean = True
            If cmbSensorInp.Text = String.Empty Then
                ErrorProvider1.SetError(Me.cmbSensorInp, "Select sensor type")
                result = False
            End If

            If cmbSensorInp.Text = clsConstants.g_strMCVelocity Then
                If Not rdbHundred.Checked And Not rdbTen.Checked Then
                    ErrorProvider1.SetError(Me.rdbHundred, "Select load resistence")
                    result = False
                End If
            End If
            Return result

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps the radio buttons to the global string. For example, a non-velocity type leaves both
    ''' buttons unchecked, so g_strLoadResi becomes g_strNotAppl.
    ''' </summary>
    Private Sub SaveData()
        Try
            g_strSensorIpType = strSensorType
            If rdbHundred.Checked = True Then
                g_strLoadResi = "100"
            Else
                If rdbTen.Checked = True Then
                    g_strLoadResi = "10"
                Else
                    g_strLoadResi = clsConstants.g_strNotAppl
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets the selection first, because that raises SelectedIndexChanged, which resets the radio
    ''' buttons; the checks below then override the default of 10. A value of "100" checks
    ''' rdbHundred, and any value other than "100" or "10" leaves rdbTen unchecked.
    ''' </summary>
    Private Sub LoadData()
        Try
            cmbSensorInp.SelectedItem = g_strSensorIpType
            If g_strLoadResi = "100" Then
                rdbHundred.Checked = True
            Else
                If g_strLoadResi = "10" Then
                    rdbTen.Checked = True
                Else
                    rdbTen.Checked = False
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Also zeros g_intLoadResist, which is never set anywhere in this form.
    ''' </summary>
    Private Sub ClearData()
        Try
            g_strSensorIpType = String.Empty
            g_intLoadResist = 0
            g_strLoadResi = String.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Either radio button changing clears the load-resistance error, which ValidateVal always
    ''' attaches to rdbHundred.
    ''' </summary>
    Private Sub rdbTen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTen.CheckedChanged
        Try
            ErrorProvider1.SetError(rdbHundred, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdbHundred_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbHundred.CheckedChanged
        ErrorProvider1.SetError(rdbHundred, "")
    End Sub

    ''' <summary>
    ''' Raised only by a user change, not by the programmatic SelectedItem set in LoadData, so
    ''' restored values survive the form loading.
    ''' </summary>
    Private Sub cmbSensorInp_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensorInp.SelectionChangeCommitted
        Try
            g_dblSensitivity = 0
            g_strLoadResi = String.Empty
            g_strMeasurementUnit = String.Empty
            g_dblFullScale = 0
            g_dblAlarmLvl = 0
            g_dblShutLvl = 0
            g_dblLower = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmbSensorType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            g_dblSensitivity = 0
            g_strLoadResi = String.Empty
            g_strMeasurementUnit = String.Empty
            g_dblFullScale = 0
            g_dblAlarmLvl = 0
            g_dblShutLvl = 0
            g_dblLower = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Reads cmbSensorInp and applies the same radio-button rules as
    ''' cmbSensorInp_SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbSensorType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            strSensorType = cmbSensorInp.Text
            ErrorProvider1.SetError(cmbSensorInp, "")
            rdbTen.Enabled = False
            rdbHundred.Enabled = False
            rdbTen.Checked = False
            rdbHundred.Checked = False

            If strSensorType = clsConstants.g_strMCVelocity Then
                rdbTen.Enabled = True
                rdbHundred.Enabled = True
                rdbTen.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

#End Region

End Class
