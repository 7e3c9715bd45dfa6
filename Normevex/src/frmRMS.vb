' Lets the user choose Peak or RMS and keeps the choice in the shared clsCommon.g_strRms. Load
' restores the stored choice, Next saves it and opens the full-scale form, Back opens the
' sensitivity form, and Cancel returns to the overview after confirmation. Each move hides this
' form and shows the target modally. Changing the selection after load zeroes the shared alarm,
' shutdown and full-scale levels.
Imports Common
Public Class frmRMS

    Private objGlobal As clsGlobal
    Private objCommon As clsCommon
    Private objConstant As clsConstants
    ''' <summary>
    ''' Navigation targets, each created once in Load and reused by the button handlers.
    ''' </summary>
    Private objFrmOverView As frmOverView
    Private objFrmFullScale As frmFullScale
    Private objFrmSens As frmSensitivity
    ''' <summary>
    ''' Set True in LoadData and cleared by the first CheckedChanged, so checking a radio button
    ''' while restoring the stored value does not zero the levels.
    ''' </summary>
    Dim blValue As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmRMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objGlobal = New clsGlobal
            objCommon = New clsCommon
            objConstant = New clsConstants
            objFrmOverView = New frmOverView
            objFrmSens = New frmSensitivity
            objFrmFullScale = New frmFullScale
            Try
                ' A missing or unreadable logo file is ignored, so the form still opens.
                PictureBox1.Image = Image.FromFile(clsCommon.g_strLogoPath)
            Catch iex As Exception

            End Try
            LoadData()
            ' Under g_strTrans the choice cannot be changed here, so the restored or default
            ' selection stays.
            If clsCommon.g_strSensorIpType = clsConstants.g_strTrans Then
                rdbPeak.Enabled = False
                rdbRMS.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub LoadData()
        Try
            blValue = True
            ' Any stored value other than the two constants falls back to Peak.
            If clsCommon.g_strRms = clsConstants.g_strRms Then
                rdbRMS.Checked = True
            ElseIf clsCommon.g_strRms = clsConstants.g_strPeak Then
                rdbPeak.Checked = True
            Else
                rdbPeak.Checked = True
            End If

        Catch ex As Exception
            ' Rethrown so the caller's handler shows the message.
            Throw ex
        End Try
    End Sub
    Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
        Try
            ErrorProvider1.SetError(rdbPeak, "")
            ' With neither button checked, the error appears beside rdbPeak, and nothing is saved
            ' and no form opens.
            If rdbRMS.Checked = False And rdbPeak.Checked = False Then
                ErrorProvider1.SetError(rdbPeak, "Select Peak/RMS")
                Exit Sub
            End If
            ' Saved before hiding, so g_strRms is already updated when the full-scale form opens.
            SaveData()
            Me.Hide()
            objFrmFullScale.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SaveData()
        Try
            If rdbRMS.Checked = True Then
                ' Anything other than RMS checked is stored as Peak, matching the fallback in
                ' LoadData.
                clsCommon.g_strRms = clsConstants.g_strRms
            Else
                clsCommon.g_strRms = clsConstants.g_strPeak
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim intResult As DialogResult
            ' Button2 (Cancel) is the default, so pressing Enter keeps the user on this form.
            intResult = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If intResult = DialogResult.OK Then
                ' SaveData is not called on this path, but levels already zeroed by a changed
                ' selection stay zeroed.
                Me.Hide()
                objFrmOverView.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub backBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles backBtn.Click
        Try
            Me.Hide()
            ' Back also skips SaveData, so a changed selection is not stored.
            objFrmSens.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdbPeak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPeak.CheckedChanged
        Try
            ErrorProvider1.SetError(rdbPeak, "")
            ' Switching from RMS to Peak fires this handler and rdbRMS_CheckedChanged, one for the
            ' check and one for the uncheck. Both zero the same values, so the result is the same.
            If blValue = False Then
                clsCommon.g_dblAlarmLvl = 0
                clsCommon.g_dblShutLvl = 0
                clsCommon.g_dblFullScale = 0
            End If
            blValue = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdbRMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbRMS.CheckedChanged
        Try
            ErrorProvider1.SetError(rdbPeak, "")
            ' Both handlers share blValue, so the skip after load goes to whichever handler fires
            ' first.
            If blValue = False Then
                clsCommon.g_dblAlarmLvl = 0
                clsCommon.g_dblShutLvl = 0
                clsCommon.g_dblFullScale = 0
            End If
            blValue = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
