' Wizard step for four free-text notes that live in shared fields of Common.clsCommon. On load the
' shared values fill the text boxes. Next writes them back, sets the wizard flag and opens the
' overview form modally, while Back and Cancel leave without saving. Each handler sends any
' failure to OnError, showing a message first unless the exception is an ApplicationException.
Option Explicit On 

Public Class frmNotes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are created in Load, and the navigation handlers rely on that.
    ''' </summary>
    Dim objFrmOverView As frmOverView
    Dim objGlobal As Common.clsGlobal
    Dim objFrmDelay As frmDelay

    Private Sub frmNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objFrmOverView = New frmOverView
            objGlobal = New Common.clsGlobal
            objFrmDelay = New frmDelay
            ' A logo that fails to load is ignored, so the form still opens without it.
            Try
                PictureBox1.Image = System.Drawing.Image.FromFile(Common.clsCommon.g_strLogoPath)
            Catch ex As Exception
            End Try
            LoadData()
        Catch AppException As System.ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
    Private Sub SaveData()
        Try
            Common.clsCommon.g_strNote1 = txtNote1.Text
            Common.clsCommon.g_strNote2 = txtNote2.Text
            Common.clsCommon.g_strNote3 = txtNote3.Text
            Common.clsCommon.g_strNote4 = txtNote4.Text

        Catch AppException As System.ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

    Private Sub LoadData()
        Try
            txtNote1.Text = Common.clsCommon.g_strNote1
            txtNote2.Text = Common.clsCommon.g_strNote2
            txtNote3.Text = Common.clsCommon.g_strNote3
            txtNote4.Text = Common.clsCommon.g_strNote4
        Catch AppException As System.ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try

    End Sub
    ''' <summary>
    ''' Edits reach the shared fields only through this handler, so Back and Cancel discard them.
    ''' </summary>
    Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
        Try
            SaveData()
            ' The flag is set before the overview form is shown.
            Common.clsCommon.g_blFromWizard = True
            ' This form stays alive but hidden while the overview runs modally. ShowDialog needs a
            ' form that is not already visible.
            Me.Hide()
            objFrmOverView.Visible = False
            objFrmOverView.ShowDialog()
            ' Runs only after the overview dialog closes.
            Me.Refresh()
        Catch AppException As System.ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

    Private Sub backBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backBtn.Click
        Try
            Me.Hide()
            objFrmDelay.ShowDialog()

        Catch AppException As System.ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim vResult As DialogResult
            ' Button2 is the default, so pressing Enter picks Cancel and keeps the user on this
            ' form.
            vResult = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If (vResult = Windows.Forms.DialogResult.OK) Then
                Me.Hide()
                objFrmOverView.ShowDialog()
            End If
        Catch AppException As System.ApplicationException
            OnError()
        Catch ex As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

    ''' <summary>
    ''' Error recovery closes this form and opens a new overview instance, not the one created in
    ''' Load.
    ''' </summary>
    Private Sub OnError()
        Me.Close()
        Dim objFrmOverView As New frmOverView
        objFrmOverView.ShowDialog()
    End Sub
End Class
