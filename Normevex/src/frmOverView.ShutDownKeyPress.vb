' Filters keystrokes in the shutdown-level box when the sensor input type is g_strTrans and the
' unit is g_strImps, rejecting non-digit symbols with an error; under any other combination every
' key passes.
Imports Common
Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

    Private Sub txtShutDown_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtShutDown.KeyPress
        Try
            If cmbSensorIpType.Text = clsConstants.g_strTrans And cmbSensorUnit.Text = clsConstants.g_strImps Then
                ' And binds tighter than Or, so this blocks '!' to '/' and ':' to '~': letters and
                ' symbols, including '.', are rejected, while digits, space and control keys such
                ' as Backspace pass.
                If e.KeyChar >= "!" And e.KeyChar <= "/" Or e.KeyChar >= ":" And e.KeyChar <= "~" Then
                    e.Handled = True
                    MessageBox.Show(objGlobal.GetMessage("ONLY_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtShutDown.Clear()
                    txtShutDown.Focus()
                End If
                txtShutDown.Focus()
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
