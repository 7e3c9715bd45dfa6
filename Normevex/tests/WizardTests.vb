''' <summary>
''' Runs the configuration wizard three times in its own program and checks that the editor each run
''' ends in shows the values entered. Fill writes one step's fields on the form's thread and presses
''' Next; Step then waits for that form to hide, while Refused expects it to stay with an error on
''' one field. Wizard starts each run from the last visible overview window, picks model and sensor,
''' plays the steps and returns the new overview window whose configuration group is shown.
''' </summary>
<Collection("3 wizard")>
Public Class WizardTests
    Private ReadOnly gui As Gui

    Public Sub New(ByVal gui As Gui)
        Me.gui = gui
    End Sub

    ''' <summary>Fills one wizard step (name, value pairs; True or False sets a radio button) and presses Next.</summary>
    Private Function Fill(Of T As Form)(ParamArray ByVal fields() As Object) As T
        ' Waits up to 60 seconds for a visible form of type T.
        Dim frm As T = gui.Window(Of T)()
        ' Invoke runs the writes on the form's own thread and waits, so every field is set before
        ' Next is pressed.
        frm.Invoke(New MethodInvoker(Sub()
                                         ' Fields come in pairs: an even index names a control,
                                         ' the next holds its value; for ("rdbPeak", True) the
                                         ' Boolean sets Checked, for ("txtSensitivity", "11") the
                                         ' string sets Text, both late bound on Object.
                                         For i As Integer = 0 To fields.Length - 1 Step 2
                                             Dim part As Object = Gui.Part(frm, CStr(fields(i)))
                                             If TypeOf fields(i + 1) Is Boolean Then part.Checked = fields(i + 1) Else part.Text = fields(i + 1)
                                         Next
                                     End Sub))
        ' Click queues the press and returns at once, so the caller decides what outcome to wait
        ' for.
        gui.Click(frm, "nextBtn")
        Return frm
    End Function

    Private Sub [Step](Of T As Form)(ParamArray ByVal fields() As Object)
        ' Passing the ParamArray array on gives Fill the same pairs; with none, as for frmNotes,
        ' only Next is pressed.
        Dim frm As T = Fill(Of T)(fields)
        ' A step counts as passed once its form hides, so the next step's window is looked up only
        ' after this one has gone.
        Gui.WaitFor(Function() Not gui.Ui(Function() frm.Visible))
    End Sub

    ''' <summary>Fills a step as [Step] does and expects Next to keep it open with an error on strField.</summary>
    Private Sub Refused(Of T As Form)(ByVal strField As String, ParamArray ByVal fields() As Object)
        Dim frm As T = Fill(Of T)(fields)
        ' Reads the error provider's message for the named field each time it is called; an empty
        ' string means no error.
        Dim strError As Func(Of String) = Function() CType(Gui.Part(frm, "ErrorProvider1"), ErrorProvider).GetError(Gui.Part(frm, strField))
        ' Either outcome ends the wait, hiding or an error, so the two asserts below tell which
        ' one it was.
        Gui.WaitFor(Function() gui.Ui(Function() Not frm.Visible OrElse strError() <> ""))
        Assert.True(gui.Ui(Function() frm.Visible), "Next left the step")
        Assert.NotEqual("", gui.Ui(strError))
    End Sub

    ''' <summary>Starts the wizard from the window on top and returns the editor it ends in.</summary>
    Private Function Wizard(ByVal strModel As String, ByVal strSensor As String, ByVal steps As Action) As frmOverView
        ' Earlier runs leave their windows open, so the last visible overview window in the
        ' open-forms list is taken as the start.
        Dim frmStart As frmOverView = Gui.WaitFor(Function() Gui.Forms().OfType(Of frmOverView).LastOrDefault(Function(f) gui.Ui(Function() f.Visible)))
        gui.Click(frmStart, "mnuWizard")
        ' PickModel waits for the model panel of frmStart itself, not of the main window.
        gui.PickModel(strModel, strSensor, frmStart)
        steps()
        ' The editor is any visible overview window other than frmStart whose configuration group
        ' is shown.
        Return Gui.WaitFor(Function() Gui.Forms().OfType(Of frmOverView).FirstOrDefault(Function(f) f IsNot frmStart AndAlso gui.Ui(Function() f.Visible AndAlso CBool(Gui.Part(f, "grpConfiguration").Visible))))
    End Function

    <Fact>
    Public Sub WizardEndsInTheEditorWithTheValuesEntered()
        ' In g with a sensitivity in m/s², the largest full scale is 5000 / 11 / 9.81, so 46, on every
        ' press of Next.
        Dim frm As frmOverView = Wizard("440DR", "External Sensor", Sub()
                                                                      [Step](Of frmSensorType)("cmbSensorInp", clsConstants.g_strCCAcc)
                                                                      [Step](Of frmUnit)("cmbUnit", clsConstants.g_strG)
                                                                      [Step](Of frmSensitivity)("cmbSensUnit", clsConstants.g_strMss, "txtSensitivity", "11")
                                                                      [Step](Of frmRMS)("rdbPeak", True)
                                                                      ' Checked before the full-scale entries are
                                                                      ' submitted, while the step is first open.
                                                                      LoneMinusAlarmKeepsTheStep()
                                                                      ' 48 is above the largest full scale of 46, so Next
                                                                      ' must keep the step with an error on txtFullScale.
                                                                      Refused(Of frmFullScale)("txtFullScale", "txtFullScale", "48", "txtTripLevels", "20", "txtShutDown", "30")
                                                                      ' With no pairs, the 48 left in the box is submitted
                                                                      ' again and must be refused again.
                                                                      Refused(Of frmFullScale)("txtFullScale")
                                                                      [Step](Of frmFullScale)("txtFullScale", "46", "txtTripLevels", "20", "txtShutDown", "30")
                                                                      [Step](Of frmDelay)("txtTripTimeDelay", "5", "txtPowerUpDelay", "25", "rdbLatching", True, "rdbNonEnergized", True)
                                                                      [Step](Of frmNotes)("txtNote1", "Wizard note")
                                                                  End Sub)
        ' The editor names differ from the wizard's: cmbSensorInp becomes cmbSensorIpType and
        ' cmbUnit becomes cmbSensorUnit.
        Assert.Equal(clsConstants.g_strCCAcc, gui.Text(frm, "cmbSensorIpType"))
        Assert.Equal(clsConstants.g_strG, gui.Text(frm, "cmbSensorUnit"))
        Assert.Equal(clsConstants.g_strMss, gui.Text(frm, "cmbSensUnit"))
        Assert.Equal("11", gui.Text(frm, "txtSensitivity"))
        Assert.Equal("46", gui.Text(frm, "txtFullScale"))
        Assert.Equal("20", gui.Text(frm, "txtTripLevels"))
        Assert.Equal("30", gui.Text(frm, "txtShutDown"))
        Assert.Equal("5", gui.Text(frm, "txtTripTimeDelay"))
        Assert.Equal("25", gui.Text(frm, "txtPowerUpDelay"))
        Assert.True(gui.Ui(Function() Gui.Part(frm, "rdbPeak").Checked AndAlso Gui.Part(frm, "rdbLatching").Checked AndAlso Gui.Part(frm, "rdbNonEnergized").Checked))
        Assert.Equal("Wizard note", gui.Text(frm, "txtNote1"))

        ' The first editor stays open, so this run starts from it as the last visible overview
        ' window.
        frm = Wizard("6000DR", "External Sensor", Sub()
                                                      ' A velocity sensor needs its load resistance.
                                                      Refused(Of frmSensorType)("rdbHundred", "cmbSensorInp", clsConstants.g_strMCVelocity, "rdbTen", False)
                                                      ' Once rdbHundred is chosen, the same sensor type
                                                      ' passes the step.
                                                      [Step](Of frmSensorType)("cmbSensorInp", clsConstants.g_strMCVelocity, "rdbHundred", True)
                                                      [Step](Of frmUnit)("cmbUnit", clsConstants.g_strIps)
                                                      [Step](Of frmSensitivity)("cmbSensUnit", clsConstants.g_strIps, "txtSensitivity", "150")
                                                      [Step](Of frmRMS)("rdbRMS", True)
                                                      [Step](Of frmFullScale)("txtFullScale", "2", "txtTripLevels", "0.5", "txtShutDown", "1")
                                                      [Step](Of frmDelay)("txtTripTimeDelay", "3", "txtPowerUpDelay", "20", "rdbNonLatching", True, "rdbEnergized", True)
                                                      ' The notes step is passed with every note left as
                                                      ' it is.
                                                      [Step](Of frmNotes)()
                                                  End Sub)
        Assert.Equal(clsConstants.g_strMCVelocity, gui.Text(frm, "cmbSensorIpType"))
        Assert.Equal("150", gui.Text(frm, "txtSensitivity"))
        ' The load resistance chosen in the wizard must carry over to the editor.
        Assert.True(gui.Ui(Function() CBool(Gui.Part(frm, "rdbHundred").Checked)))
        Assert.Equal("2", gui.Text(frm, "txtFullScale"))

        ' With this input type the run goes from the unit step straight to full scale, without
        ' sensitivity or peak/RMS steps.
        frm = Wizard("440SR", "External Sensor", Sub()
                                                     [Step](Of frmSensorType)("cmbSensorInp", clsConstants.g_strTrans)
                                                     [Step](Of frmUnit)("cmbUnit", clsConstants.g_strCustom, "txtCustomUnit", "psi")
                                                     ' A lone minus sign in the low range box must be
                                                     ' refused on that box.
                                                     Refused(Of frmFullScale)("txtLowRange", "txtLowRange", "-", "txtFullScale", "20", "txtTripLevels", "12")
                                                     ' No shutdown value is given in this run.
                                                     [Step](Of frmFullScale)("txtLowRange", "4", "txtFullScale", "20", "txtTripLevels", "12")
                                                     [Step](Of frmDelay)("txtTripTimeDelay", "3", "txtPowerUpDelay", "20", "rdbNonLatching", True, "rdbEnergized", True)
                                                     [Step](Of frmNotes)("txtNote4", "loop")
                                                 End Sub)
        Assert.Equal(clsConstants.g_strTrans, gui.Text(frm, "cmbSensorIpType"))
        Assert.Equal(clsConstants.g_strCustom, gui.Text(frm, "cmbSensorUnit"))
        Assert.Equal("psi", gui.Text(frm, "txtCustomUnit"))
        Assert.Equal("4", gui.Text(frm, "txtLowRange"))
        Assert.Equal("20", gui.Text(frm, "txtFullScale"))
        Assert.Equal("12", gui.Text(frm, "txtTripLevels"))
        ' For this input the editor hides the shutdown box.
        Assert.False(gui.Ui(Function() CBool(Gui.Part(frm, "txtShutDown").Visible)))
        Assert.Equal("loop", gui.Text(frm, "txtNote4"))
    End Sub

    ''' <summary>
    ''' Leaving the shutdown box while the alarm box holds only a minus sign keeps the full-scale
    ''' step and its entries.
    ''' </summary>
    Private Sub LoneMinusAlarmKeepsTheStep()
        ' Waits for the visible full-scale step form.
        Dim frm As frmFullScale = gui.Window(Of frmFullScale)()
        ' Sets the entries and puts the focus in the shutdown box, waiting until it is done.
        frm.Invoke(New MethodInvoker(Sub()
                                         CType(Gui.Part(frm, "txtFullScale"), TextBox).Text = "50"
                                         CType(Gui.Part(frm, "txtTripLevels"), TextBox).Text = "-"
                                         CType(Gui.Part(frm, "txtShutDown"), TextBox).Focus()
                                     End Sub))
        ' Moving the focus out of the shutdown box is queued without waiting, since a message box,
        ' if one opened, would block the call.
        frm.BeginInvoke(New MethodInvoker(Sub() CType(Gui.Part(frm, "txtFullScale"), TextBox).Focus()))
        ' This Invoke is queued behind the focus move and returns only after it has run, so the
        ' checks below see its result.
        gui.Ui(Function() True)
        Assert.DoesNotContain(Gui.Forms(), Function(f) f.GetType().Name = "MessageBoxForm")
        ' Had leaving the shutdown box been stopped, the focus would still be there.
        Assert.True(gui.Ui(Function() CType(Gui.Part(frm, "txtFullScale"), TextBox).Focused), "The focus did not move")
        Assert.True(gui.Ui(Function() frm.Visible))
    End Sub
End Class
