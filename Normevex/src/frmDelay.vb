' Collects the trip time delay, power up delay, latching mode and energized mode, and reads and
' writes them through shared g_ globals so the values survive as the user moves between forms. On
' load the helper forms are built once and the controls are filled from the globals. Next checks
' the entries, writes them back with SaveData, hides this form and opens frmNotes modally; Back
' opens frmFullScale, and a confirmed Cancel opens frmOverView. Key presses, Validating events and
' the Next click each check input, and an ErrorProvider marks faulty fields until they are edited.
' Errors caught in the event handlers end in OnError, which closes the form and opens a fresh
' overview.
Option Explicit On 
Imports Common
Imports Common.clsCommon
Imports Common.clsConstants
Imports Common.clsGlobal
Public Class frmDelay
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Helper objects created once in frmDelay_Load and reused by every later click; they are
    ''' Nothing until the form has loaded.
    ''' </summary>
    Dim objConstant As clsConstants
    Dim objFrmNotes As frmNotes
    Dim objFrmFullScale As frmFullScale
    Dim objFrmOverView As frmOverView
    Dim objGlobal As clsGlobal

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Form Events"

    Private Sub frmDelay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objConstant = New clsConstants
            objFrmFullScale = New frmFullScale
            objFrmOverView = New frmOverView
            objGlobal = New clsGlobal
            objFrmNotes = New frmNotes

            ' The logo is optional: a missing or unreadable file at g_strLogoPath is ignored so
            ' the form still opens.
            Try
                PictureBox1.Image = Image.FromFile(g_strLogoPath)

            Catch ex As Exception
                'donothing
            End Try

            LoadData()

        Catch objExp As ApplicationException
            ' An ApplicationException goes straight to OnError without a message; any other
            ' exception first shows the generic ERROR_OCCUR box.
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
#End Region

#Region "Local Sub Routines"

    ''' <summary>
    ''' Fills the controls from the globals. A zero global is treated as never set and replaced by a
    ''' default inside the ranges the Next click accepts: 3 for trip (1 to 20) and 20 for power up
    ''' (10 to 30).
    ''' </summary>
    Private Sub LoadData()
        Try
            If g_dblTripTime = 0 Then
                'set default value-if user deosnt go through this form
                txtTripTimeDelay.Text = "3"
            Else
                txtTripTimeDelay.Text = g_dblTripTime.ToString
            End If

            If g_dblPower = 0 Then
                'set default value-if user deosnt go through this form
                txtPowerUpDelay.Text = "20"
            Else
                txtPowerUpDelay.Text = g_dblPower.ToString
            End If


            ' An unrecognised latching value falls back to Latching, while an unrecognised energy
            ' value below falls back to Non Energized.
            If g_strLatching = g_strLatch Then
                rdbLatching.Checked = True
            ElseIf g_strLatching = g_strNonLatch Then
                rdbNonLatching.Checked = True
            Else
                rdbLatching.Checked = True
            End If

            If g_strEnergy = g_strEnergized Then
                rdbEnergized.Checked = True
            ElseIf g_strEnergy = g_strNonEnergy Then
                rdbNonEnergized.Checked = True
            Else
                rdbNonEnergized.Checked = True
            End If

        Catch ex As Exception
            ' Rethrown to the calling handler, which shows the error and runs OnError.
            Throw ex
        End Try

    End Sub
    Private Sub SaveData()
        Try
            If txtTripTimeDelay.Text <> String.Empty Then
                g_dblTripTime = Convert.ToDouble(txtTripTimeDelay.Text)
            End If
            If txtPowerUpDelay.Text <> String.Empty Then
                g_dblPower = Convert.ToDouble(txtPowerUpDelay.Text)
            End If
            If rdbLatching.Checked Then
                g_strLatching = g_strLatch
            Else
                g_strLatching = g_strNonLatch
            End If
            If rdbEnergized.Checked Then
                g_strEnergy = g_strEnergized
            Else
                g_strEnergy = g_strNonEnergy
            End If

        Catch ex As Exception
            Throw ex 'module level catch block
        End Try
    End Sub

    ''' <summary>
    ''' Runs three checks in order: empty or literal "0" text, radio selection through ValidateVal,
    ''' then ranges of 1 to 20 for trip and 10 to 30 for power up. Range checks run only when both
    ''' boxes passed the first check, so an empty box never also gets a range error. Example: trip
    ''' 25 and power 15 both pass the first check; 25 &gt; 20 flags the trip box, 15 passes, and
    ''' nothing is saved.
    ''' </summary>
    Private Sub nextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBtn.Click
        Dim dblTripTime As Double
        Dim dblPowerTime As Double
        Try
            ' Set to 1 by any failed check; saving and moving on happen only while it stays 0.
            Dim intCalFail As Integer = 0
            'Clear the error message
            ErrorProvider1.SetError(txtTripTimeDelay, "")
            ErrorProvider1.SetError(txtPowerUpDelay, "")
            ErrorProvider1.SetError(rdbNonEnergized, "")
            ErrorProvider1.SetError(rdbNonLatching, "")
            'Validation for empty or zero
            If txtTripTimeDelay.Text = String.Empty Or txtTripTimeDelay.Text = "0" Then
                ErrorProvider1.SetError(txtTripTimeDelay, objGlobal.GetMessage("ENTER_TRIP"))
                intCalFail = 1
            Else
                ' Only the exact text "0" is caught above; "00" converts to 0 and is rejected by
                ' the range check instead.
                dblTripTime = Convert.ToDouble(txtTripTimeDelay.Text)
            End If

            If txtPowerUpDelay.Text = String.Empty Or txtPowerUpDelay.Text = "0" Then
                ErrorProvider1.SetError(txtPowerUpDelay, objGlobal.GetMessage("ENTER_POWER"))
                intCalFail = 1
            Else
                dblPowerTime = Convert.ToDouble(txtPowerUpDelay.Text)
            End If

            ' When ValidateVal returns False nothing further happens here, and its marks stay on
            ' the radio buttons.
            If ValidateVal() = True Then
                If Not intCalFail = 1 Then
                    'if there is no empty check whether Trip time delay value is within between 1 to 20 and 
                    'Power up delay value is within 10 to 30.
                    If dblTripTime < 1 Or dblTripTime > 20 Then
                        ErrorProvider1.SetError(txtTripTimeDelay, objGlobal.GetMessage("INVALID_TRIP_DELAY"))
                        intCalFail = 1
                    End If

                    If dblPowerTime < 10 Or dblPowerTime > 30 Then
                        ErrorProvider1.SetError(txtPowerUpDelay, objGlobal.GetMessage("INVALID_POWER"))
                        intCalFail = 1
                    End If
                End If

                If Not intCalFail = 1 Then
                    SaveData()
                    Me.Visible = False
                    ' ShowDialog blocks until frmNotes closes; this form is only hidden, not
                    ' closed.
                    objFrmNotes.ShowDialog()
                End If
            End If

        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when either radio pair has neither button checked, marking one of the two non-
    ''' buttons with a message; it does not look at the text boxes.
    ''' </summary>
    Private Function ValidateVal() As Boolean
        Try
            Dim blnStatus As Boolean = True
            If rdbEnergized.Checked = False And rdbNonEnergized.Checked = False Then
                ErrorProvider1.SetError(rdbNonLatching, objGlobal.GetMessage("SELECT_LATCH"))
                blnStatus = False
            End If
            If rdbLatching.Checked = False And rdbNonLatching.Checked = False Then
                ErrorProvider1.SetError(rdbNonEnergized, objGlobal.GetMessage("SELECT_ENERGY"))
                blnStatus = False
            End If
            ValidateVal = blnStatus
        Catch ex As Exception
            Throw ex 'module level catch block
        End Try
    End Function

    ''' <summary>
    ''' Hides this form and opens the previous screen modally without calling SaveData, so edits
    ''' made here are not written to the globals.
    ''' </summary>
    Private Sub backBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backBtn.Click
        Try
            Me.Visible = False
            objFrmFullScale.ShowDialog()

        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Dim objRes As DialogResult
            ' Button2 makes Cancel the default button, so pressing Enter does not abandon the
            ' operation; only OK hides this form and opens the overview.
            objRes = MessageBox.Show(objGlobal.GetMessage("CANCEL_OPERATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If objRes = DialogResult.OK Then
                Me.Visible = False
                objFrmOverView.ShowDialog()
            End If
        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub


    ''' <summary>
    ''' Each edit removes the error mark on its box so the mark is not shown against a new value;
    ''' the radio handlers below do the same for the button that holds each pair's mark.
    ''' </summary>
    Private Sub txtTripTimeDelay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTripTimeDelay.TextChanged
        ErrorProvider1.SetError(txtTripTimeDelay, "")

    End Sub

    Private Sub txtPowerUpDelay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPowerUpDelay.TextChanged
        ErrorProvider1.SetError(txtPowerUpDelay, "")

    End Sub

    Private Sub rdbNonLatching_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNonLatching.CheckedChanged
        ErrorProvider1.SetError(rdbNonLatching, "")

    End Sub

    ''' <summary>
    ''' Either button of the latching pair clears the mark held on rdbNonLatching.
    ''' </summary>
    Private Sub rdbLatching_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLatching.CheckedChanged
        ErrorProvider1.SetError(rdbNonLatching, "")

    End Sub

    Private Sub rdbNonEnergized_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNonEnergized.CheckedChanged
        ErrorProvider1.SetError(rdbNonEnergized, "")

    End Sub

    Private Sub rdbEnergized_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEnergized.CheckedChanged
        ErrorProvider1.SetError(rdbNonEnergized, "")

    End Sub

#End Region

#Region "Validating and KeyPress Events"
    'Purpose: To allow only positive integers for trip time delay vale from user intreface
    Private Sub txtTripTimeDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTripTimeDelay.KeyPress
        ' Rejects every key except characters Char.IsNumber accepts, Enter and Backspace, so a
        ' decimal point or minus sign cannot be typed. A rejected key shows ONLY_POS_NUMBERS and
        ' is dropped by setting e.Handled.
        Try
            Dim blnKeyCheck As Boolean
            '13 for Enter and 8 form Back Space
            Const BACK_SPACE As Short = 8
            Const ENTER_KEY As Short = 13

            'getting the key press through parameter.
            blnKeyCheck = Char.IsNumber(e.KeyChar)
            Dim intKeyAscii As Short = Asc(e.KeyChar)

            If blnKeyCheck = False And intKeyAscii <> ENTER_KEY And intKeyAscii <> BACK_SPACE Then
                'show the message
                MessageBox.Show(objGlobal.GetMessage("ONLY_POS_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                'set false to the key press
                e.Handled = True
            End If
            ' Returns focus to the box after each key, including after the message box has been
            ' dismissed.
            txtTripTimeDelay.Focus()
        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
    'Purpose: To allow only positive integers for power up delay value from user intreface
    Private Sub txtPowerUpDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPowerUpDelay.KeyPress
        ' Same filter as the trip box: digits, Enter (13) and Backspace (8) only.
        Try
            Dim blnKeyCheck As Boolean
            Const BACK_SPACE As Short = 8
            Const ENTER_KEY As Short = 13
            blnKeyCheck = Char.IsNumber(e.KeyChar)
            Dim intKeyAscii As Short = Asc(e.KeyChar)
            If blnKeyCheck = False And intKeyAscii <> ENTER_KEY And intKeyAscii <> BACK_SPACE Then
                MessageBox.Show(objGlobal.GetMessage("ONLY_POS_NUMBERS"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Handled = True
            End If
            txtPowerUpDelay.Focus()
        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
    'Purpose: To validate trip time delay value for user intreface
    Private Sub txtTripTimeDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTripTimeDelay.Validating
        ' Runs when focus leaves the box. e.Cancel is never set, so instead of blocking the move
        ' the box is cleared and focus requested again when the value is outside 1 to 20. Empty
        ' text is skipped here and left for the Next click to flag.
        Try
            Dim dblTripTime As Double
            'if gotfocus is not empty
            If txtTripTimeDelay.Text <> String.Empty Then
                ' Example: "35" becomes 35.0, which is above 20, so the message appears and the
                ' box is emptied.
                dblTripTime = Convert.ToDouble(txtTripTimeDelay.Text)
                'if trip time delay value is not within 1 to 20

                If dblTripTime < 1 Or dblTripTime > 20 Then
                    'show the message
                    MessageBox.Show("Trip time delay should be between 1 to 20", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    'Clear the text box
                    txtTripTimeDelay.Clear()
                    'set the focus
                    txtTripTimeDelay.Focus()
                End If
            End If
        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub
    'Purpose: To validate power up value for user intreface
    Private Sub txtPowerUpDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPowerUpDelay.Validating
        ' Accepts 20 to 30 on leaving the box: "15" is cleared with the POWER_RANGE message, while
        ' "25" is kept.
        Try
            Dim dblPowerTime As Double
            'if gotfocus is not empty
            If txtPowerUpDelay.Text <> String.Empty Then
                dblPowerTime = Convert.ToDouble(txtPowerUpDelay.Text)
                If dblPowerTime < 20 Or dblPowerTime > 30 Then
                    MessageBox.Show(objGlobal.GetMessage("POWER_RANGE"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPowerUpDelay.Clear()
                    txtPowerUpDelay.Focus()
                End If
            End If
        Catch objExp As ApplicationException
            OnError()
        Catch objExp As Exception
            MessageBox.Show(objGlobal.GetMessage("ERROR_OCCUR"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OnError()
        End Try
    End Sub

#End Region

#Region "Error Handler Methods"
    'Purpose: Error handler method close current form and call overview screen
    Private Sub OnError()
        ' Closes this form and modally shows a newly created overview rather than the one made in
        ' Load; ShowDialog returns only when that overview closes.
        Me.Close()
        Dim objFrmOverview As New frmOverView
        objFrmOverview.ShowDialog()
    End Sub

#End Region
End Class
