' Runs the main overview form: startup, the menu commands, and rebuilding the sensor fields when
' the sensor type changes. Load creates the shared objGlobal and objConstant, shows the logo and
' stores the detected port in clsTestRes.g_strCOM. It then takes either the wizard path, which
' fills and shows the configuration panel, or the normal path, which shows grpNone. Overview and
' Show Info read the device configuration through GetConfiguration and ParseConfiguration, which
' share the response text in clsTestRes.g_strResult. Changing the sensor type refills the unit
' combos, sets strSensUnit and strMeasurementUnit, and only then lets AssignUnits build the unit
' labels from them.
#Region " Imports "
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.io.Ports
Imports System.Management
Imports System.Data.SqlClient
Imports Common
Imports [Global]
#End Region
Partial Public Class frmOverView
  Inherits System.Windows.Forms.Form

  Private WithEvents w As ManagementEventWatcher
#Region " Events(Form) "
#Region " Form Load "
  ''' <summary>
  ''' Load Event of Form
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub frmOverView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Any exception during load is shown with the project name as caption, which is read through
    ' objGlobal.GetMessage.
    Try
      'Create Global Var
      objGlobal = New clsGlobal
      objConstant = New clsConstants

      'Set Template folder path
      clsCommon.g_strConstantPathForLoadDefaultTemplate = clsConstants.g_strPath  ' g_strPath

      ' This inner Try means a missing or unreadable logo file only produces a message, and the
      ' rest of the load still runs.
      Try
        ' The logo path is the constant folder, then the platform separator, then the logo name.
        ' For example, folder X and name Y give X\Y on Windows.
        Dim strLogoImage As StringBuilder
        strLogoImage = New StringBuilder
        strLogoImage.Append(clsConstants.g_strPath)
        strLogoImage.Append(Path.DirectorySeparatorChar)
        strLogoImage.Append(clsConstants.g_strLogoName)
        clsCommon.g_strLogoPath = String.Empty
        clsCommon.g_strLogoPath = strLogoImage.ToString()
        Me.PictureBox1.Image = System.Drawing.Image.FromFile(clsCommon.g_strLogoPath)
      Catch ex As Exception
        MessageBox.Show("Logo can not be displayed")
      End Try
      Dim strComPort As String
     

      ' The string returned by Detect is kept as the port in g_strCOM. Show Info treats an empty
      ' value as meaning no port was found.
      strComPort = objGlobal.Detect()

      clsTestRes.g_strCOM = strComPort
      ' Clearing the flag makes the next configuration request fetch from the device instead of
      ' reusing earlier results.
      clsCommon.g_blConfigLoaded = False

      ' The form's Detect method runs on a separate thread. IsBackground = True means this thread
      ' does not keep the process alive after Application.Exit.
      timedProgress = New Thread(AddressOf Detect)
      timedProgress.IsBackground = True
      timedProgress.Start()

     
      ' g_blApplicationStarted marks that the application is running, and mnuExit_Click clears it
      ' again.
      If Not clsCommon.g_blApplicationStarted Then
        clsCommon.g_blApplicationStarted = True

      End If

      'Populates the Measurement Unit and sensor unit.
      objGlobal.PopulateUnitLists()


      ' The MC velocity sensor branch later sets SelectedIndex 0 on this combo, so arrSensitivity
      ' must not be empty; setting index 0 on an empty list throws ArgumentOutOfRangeException.
      cmbSenseForVel.DataSource = objGlobal.arrSensitivity

      ' Wizard path: the sensor list is reloaded for the wizard's sensor type, the fields are
      ' filled, and the number of relays is chosen from the model. The configuration panel is then
      ' shown ready for editing.
      If clsCommon.g_blFromWizard = True Then
        ' objFrmNotes is created only when the form is reached from the wizard.
        objFrmNotes = New frmNotes()
        objGlobal.Reload_SensorArray(clsCommon.g_strSensorIpType)
        Me.cmbSensorIpType.DataSource = objGlobal.arrSensorTypes
        Me.cmbSensorIpType.Refresh()
        clsCommon.g_blFromTemplate = False
        'Fill the comboboxes with values
        FillObjectData()

        'Function to adjust Relays
        'depending upon sensor type selected.
        If objGlobal.CheckRelay(clsCommon.g_strModelSelected) Then
          'load 4 relays
          AdjustRelay(True)
        Else
          'load two relaya
          AdjustRelay(False)
        End If
        EnabledMenus()
        blLoaded = False
        ' pnlConfig fills the form with grpConfiguration docked inside it and grpNone hidden. This
        ' is the same set of visible controls that the Overview menu shows on success.
        Me.pnlConfig.Visible = True
        Me.pnlConfig.Dock = DockStyle.Fill
        Me.pnlConfig.BringToFront()
        Me.grpNone.Visible = False

        Me.grpConfiguration.Visible = True
        Me.grpConfiguration.Dock = DockStyle.Fill
        Me.grpConfiguration.BringToFront()
        Me.grpConfiguration.Enabled = True

        ' The wizard flag is reset so that a later load takes the normal path.
        clsCommon.g_blFromWizard = False
        Me.btnBack.Visible = True
        Me.btnSave.Visible = True

        ' Save Template and Send are enabled because a complete configuration is on screen.
        Me.mnuSaveTemp.Enabled = True
        Me.mnuSend.Enabled = True

      Else
        ' The sensor list is reloaded only when a sensor was chosen earlier; an empty selection
        ' leaves the combo's data source unchanged.
        If (clsCommon.g_strSensorSelected <> String.Empty) Then

          objGlobal.Reload_SensorArray(clsCommon.g_strSensorSelected)
          Me.cmbSensorIpType.DataSource = objGlobal.arrSensorTypes
          Me.cmbSensorIpType.Refresh()
        End If

        ' On the first load, menus are enabled and g_blFirstLoad is set. Every later load also
        ' docks grpNone and brings it to the front.
        If (Not (clsCommon.g_blFirstLoad)) Then


          EnabledMenus()
          clsCommon.g_blFirstLoad = True
        Else


          EnabledMenus()
          Me.grpNone.Visible = True
          Me.grpNone.Dock = DockStyle.Fill
          Me.grpNone.BringToFront()
        End If


        clsCommon.g_blFromWizard = False
        Me.pnlDeviceInfo.Visible = False

        ' Any value other than "Custom" gives the standard layout: measurements group shown and
        ' low-range controls hidden.
        ChangePositions("a")
        Me.btnBack.Visible = False
        Me.btnSave.Visible = False

      End If

      objFrmSensorType = New frmSensorType()

      ' Adjusts the Tab Index
      TabIndices()

      ' The form is given a fixed size of 655 by 655.
      Me.Location = New Point(200, 50)

      Me.Size = New Size(655, 655)
      Me.StartPosition = FormStartPosition.CenterScreen
      Me.Visible = True
      Me.Refresh()
    Catch ex As Exception
      MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub
#End Region
#Region " Menu Clicks "
  ''' <summary>
  ''' Exit Click of Menu
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
    ' OKCancel with Button2 as the default means pressing Enter cancels the exit instead of
    ' confirming it.
    Try
      'Gets Message to confirm exit of application
      If (MessageBox.Show(objGlobal.GetMessage("SIGN_OUT"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)) = DialogResult.OK Then
        ' Closes main application
        clsCommon.g_blApplicationStarted = False
        ' Both flags are set before Application.Exit, which closes every open form of the
        ' application.
        clsCommon.g_blApplicationExited_M = True
        Application.Exit()
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  ''' <summary>
  ''' MenuClick of Overview
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub mnuOverview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOverview.Click
    ' Errors are handled by type. FileLoadException shows INVALId_TEMP. ApplicationException,
    ' including the model mismatch thrown below, shows DWNL_FAILED. Any other exception disables
    ' Send and shows its own message.
    Try
      'Clears Response obtained from smart switch
      clsTestRes.g_strResult_2 = String.Empty
      ' iresult is 0 when a configuration was read and shown and 1 when none was found; the layout
      ' step after the branches depends on it.
      Dim iresult As Integer
      clsCommon.g_blConfigLoaded = False
      iresult = 0
      'Enabling of Send Button
      Me.mnuSend.Enabled = True
      ' Errors, values and button positions from the previous screen are reset before either
      ' answer to the question is handled.
      ClearErrors()
      ClearAllValues()
      SetButtonPosition()
      Me.btnBack.Visible = False
      clsCommon.g_blFromWizard = False
      Me.pnlAboutHelp.Visible = False
      Me.pnlDeviceInfo.Visible = False
      'Asks whether the current configuration should be loaded
      If (MessageBox.Show(objGlobal.GetMessage("CURRENT_CONFIG"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No) Then

        ' Answer No: the configuration panel is hidden and the user picks a model in grpModel,
        ' placed at a fixed point.
        Me.pnlConfig.Visible = False
        Me.grpModel.Visible = True

        grpModel.Location = New Point(168, 80)
        grpModel.BringToFront()

        ' Exactly one source flag is set, marking that the model choice started from Overview and
        ' not from a template or the wizard.
        clsCommon.g_blFromConfigOv = True
        clsCommon.g_blFromConfigTemp = False
        clsCommon.g_blFromConfigWz = False
      Else

        '- Sets and resets the cursor according to the Control over which it falls.

        Me.Cursor = Cursors.WaitCursor

        ' GetConfiguration leaves the device response in clsTestRes.g_strResult. An empty response
        ' counts as no configuration and sets iresult to 1.
        If Not clsCommon.g_blConfigLoaded Then
          objGlobal.GetConfiguration()

          If clsTestRes.g_strResult <> String.Empty Then
            objGlobal.ParseConfiguration(clsTestRes.g_strResult)

            ' The parsed sensor type, model number and SR flag are copied into the ...Selected
            ' fields that the rest of the form works from.
            clsCommon.g_strSensorSelected = clsCommon.g_strSensorIpType
            clsCommon.g_strModelSelected = clsCommon.g_strModelNo
            clsCommon.g_blModelNumberSelected_SR = clsCommon.g_blModelNumber_SR
            ' The sensor list is reloaded for the device's sensor type before
            ' AdjustRelaysAndSensor and FillObjectData fill the combos.
            objGlobal.Reload_SensorArray(clsCommon.g_strSensorIpType)
            AdjustRelaysAndSensor()
            Me.cmbSensorIpType.Refresh()
            FillObjectData()
            ' Per the existing comments, CheckRelay True loads four relays and False loads two.
            If objGlobal.CheckRelay(clsCommon.g_strModelNo) Then
              'load 4 relays
              AdjustRelay(True)
            Else
              'load two relaya
              AdjustRelay(False)
            End If

            Me.grpConfiguration.Visible = True
            Me.Cursor = Cursors.Arrow
            iresult = 0
          Else
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(objGlobal.GetMessage("NO_CONFIGURATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

            clsCommon.g_blConfigLoaded = False
            iresult = 1
          End If

        Else

          ' This branch parses the same response but also checks model and sensor type. It then
          ' records the configuration as loaded and not from a template.
          If clsTestRes.g_strResult <> String.Empty Then
            objGlobal.ParseConfiguration(clsTestRes.g_strResult)
            clsCommon.g_strSensorSelected = clsCommon.g_strSensorIpType
            clsCommon.g_strModelSelected = clsCommon.g_strModelNo
            clsCommon.g_blModelNumberSelected_SR = clsCommon.g_blModelNumber_SR


            'Check modelNo and sensortype
            'this condition is checked here so that when no configuration is there it should not give this exception
            If clsCommon.g_strModelSelected <> clsCommon.g_strModelNo Or clsCommon.g_strSensorIpType <> clsCommon.g_strSensorSelected Then
              ' ERROR_MSG_LOAD is formatted with the model number as argument 0 and the sensor
              ' type as argument 1.
              Dim strMessage As String = String.Format(ERROR_MSG_LOAD, clsCommon.g_strModelNo, clsCommon.g_strSensorIpType)

              ' Send is disabled before throwing; the ApplicationException handler then shows
              ' DWNL_FAILED.
              mnuSend.Enabled = False
              Throw New ApplicationException(strMessage)
            End If
            '
            clsCommon.g_blConfigLoaded = True
            clsCommon.g_blFromTemplate = False

            AdjustRelaysAndSensor()
            Me.cmbSensorIpType.Refresh()
            FillObjectData()
            'Function to adjust Relays
            'depending upon sensor type selected.
            If objGlobal.CheckRelay(clsCommon.g_strModelNo) Then
              'load 4 relays
              AdjustRelay(True)
            Else
              'load two relaya
              AdjustRelay(False)
            End If

            Me.grpConfiguration.Visible = True
            Me.Cursor = Cursors.Arrow
            iresult = 0
          Else
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(objGlobal.GetMessage("NO_CONFIGURATION"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

            clsCommon.g_blConfigLoaded = False
            iresult = 1
          End If
        End If
        ' On success the configuration panel is shown docked, with Send, Save and Save Template
        ' available and focus on the sensor type combo. blOverViewSelected is set True here, and
        ' Show Info sets it back to False.
        If iresult = 0 Then
          clsCommon.g_blFromWizard = False

          blLoaded = False
          Me.pnlConfig.Visible = True
          Me.pnlConfig.Dock = DockStyle.Fill
          Me.pnlConfig.BringToFront()
          Me.grpNone.Visible = False

          Me.grpConfiguration.Visible = True
          Me.grpConfiguration.Dock = DockStyle.Fill
          Me.grpConfiguration.BringToFront()
          Me.grpConfiguration.Enabled = True
          Me.cmbSensorIpType.Focus()
          Me.btnSend.Visible = True
          Me.btnSave.Visible = True
          Me.btnSend.Enabled = True
          blOverViewSelected = True
          mnuSaveTemp.Enabled = True

          ' Tab order is recalculated after the visible controls change.
          TabIndices()
        Else
          blLoaded = False
        End If
      End If
      ' The Back button ends hidden on every path that does not throw.
      Me.btnBack.Visible = False

    Catch ioex As FileLoadException
      Me.Cursor = Cursors.Arrow
      MessageBox.Show(objGlobal.GetMessage("INVALId_TEMP"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch aex As ApplicationException

      Me.Cursor = Cursors.Arrow

      ' Application Error //434
      MessageBox.Show(objGlobal.GetMessage("DWNL_FAILED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    Catch ex As Exception
      ' Send is disabled for any other error, the same as on the model mismatch path.
      Me.mnuSend.Enabled = False
      Me.Cursor = Cursors.Arrow

      MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try


  End Sub

  ''' <summary>
  '''ShowInfo MenuClick
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub mnuShowInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowInfo.Click

    ' The configuration, help and model panels are hidden so the device information panel is the
    ' only one left to show.
    Try
      Me.pnlConfig.Visible = False
      Me.pnlAboutHelp.Visible = False
      Me.grpModel.Visible = False

      'Clears Response obtained from smart switch
      clsTestRes.g_strResult_2 = String.Empty
      Cursor = Cursors.WaitCursor


      ' iComStatus = 1 and boolIsComFound = True are both set only when Detect returns an empty
      ' string. That path skips the device check and shows the USB communication error.
      Dim iComStatus As Integer = 0
      Dim boolIsComFound As Boolean = False
      blOverViewSelected = False
      Me.pnlAboutHelp.Visible = False

      Dim boolRes As Boolean
      boolRes = False

      Me.Cursor = Cursors.WaitCursor


      Dim strComPort As String
      strComPort = objGlobal.Detect()

      clsTestRes.g_strCOM = strComPort

      ' Both comparisons test for an empty string. VB string equality also treats Nothing as equal
      ' to "", so a Nothing result takes this path too.
      If (strComPort = "" Or strComPort = String.Empty) Then
        boolIsComFound = True
        iComStatus = 1
      End If

      If (Not boolIsComFound) Then


        ' The device panel is shown before the readiness check, so it is already on screen
        ' whatever the check returns.
        Me.pnlDeviceInfo.Visible = True
        Me.pnlDeviceInfo.Dock = DockStyle.Fill
        Me.pnlDeviceInfo.BringToFront()
      End If


      If (Not boolIsComFound) Then

        ' The switch counts as ready only if SendCommand_ToCheckReady returns True and g_strResult
        ' equals "Switch is Ready.". Otherwise the code waits 5000 ms, detects the port again and
        ' tries once more, so there are at most two attempts.
        If objGlobal.SendCommand_ToCheckReady() Then

          If clsTestRes.g_strResult = "Switch is Ready." Then


            boolRes = True
          Else


            boolRes = False

            ' The sleep runs on the thread handling the menu click, so the form does not respond
            ' during the five-second wait.
            Thread.Sleep(5000)
            ' The port is detected again and stored in g_strCOM before the second attempt, in the
            ' same way as the first detection.
            strComPort = objGlobal.Detect()
            clsTestRes.g_strCOM = strComPort
            If (objGlobal.SendCommand_ToCheckReady()) Then

              If clsTestRes.g_strResult = "Switch is Ready." Then

                boolRes = True
              End If
            Else
              boolRes = False

            End If

          End If
        Else

          ' Same single retry as above, taken when the ready command itself returned False.
          boolRes = False

          Thread.Sleep(5000)
          strComPort = objGlobal.Detect()
          clsTestRes.g_strCOM = strComPort
          If (objGlobal.SendCommand_ToCheckReady()) Then

            If clsTestRes.g_strResult = "Switch is Ready." Then

              boolRes = True
            End If
          Else
            boolRes = False

          End If

        End If

      End If

      '14 Jul 2006  PRO4332628

      clsCommon.g_blConfigLoaded = False

      If (Not boolIsComFound) Then
        If (boolRes) Then

          If Not clsCommon.g_blConfigLoaded Then
            ' Locking objConfigLock makes GetConfiguration and ParseConfiguration run as one step
            ' with respect to any other code that locks the same object, since both use
            ' g_strResult.
            SyncLock objConfigLock
            objGlobal.GetConfiguration()

            If clsTestRes.g_strResult <> String.Empty Then
              objGlobal.ParseConfiguration(clsTestRes.g_strResult)
            End If
            End SyncLock

          End If

          'Displays data After Refrencing smartSwitch Response from Global

          'cutomised for PRO
          Label13.Text = clsCommon.g_strDeviceID
          lblSerialNumber.Text = clsCommon.g_strSerialNo
          ' The model label adds "PRO" in front of the parsed model number, so "123" is shown as
          ' "PRO123".
          lblModelNo.Text = "PRO" + clsCommon.g_strModelNo
          lblFirmware.Text = clsCommon.g_strFirmwareVer

        Else
          ' When the switch is not ready, exception number 930 adds a generic message. Number 931
          ' also shows g_strExceptionMessage. "Switch is not ready" is then always shown.
          If clsCommon.g_iExceptionNumber = 930 Then
            MessageBox.Show("Exception Occurred while sending Switch Ready Command to Switch...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
          End If
          If clsCommon.g_iExceptionNumber = 931 Then
            MessageBox.Show("Exception Occurred while sending Switch Ready Command to Switch...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MessageBox.Show(clsCommon.g_strExceptionMessage)
          End If
          MessageBox.Show("Switch is not ready...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
      Else
        ' iComStatus is 1 whenever boolIsComFound is True, so this message appears every time no
        ' port was detected.
        If (iComStatus = 1) Then

          MessageBox.Show("Switch USB Communication Error...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
      End If
      Me.Cursor = Cursors.Arrow

    Catch aex As ApplicationException

      Me.Cursor = Cursors.Arrow
      MessageBox.Show(objGlobal.GetMessage("DWNL_FAILED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    Catch ex As Exception

      Me.Cursor = Cursors.Arrow
      MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

#End Region
#Region " Combo Box"
  ''' <summary>
  ''' Rebuilds the sensitivity unit combo, the measurement unit combo and the dependent controls for
  ''' the chosen sensor type. Visibility is set once at the start and again at the end, because the
  ''' branches in between change it. strSensUnit and strMeasurementUnit are set before AssignUnits
  ''' reads them.
  ''' </summary>
  Private Sub cmbSensorIpType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSensorIpType.SelectedIndexChanged

#Region "Variables"
    'Declaration of Variables
    Dim iIndex As Integer
#End Region

    Try


      ' The selected text is kept in strSensorType, which every branch below compares against the
      ' clsConstants sensor names.
      strSensorType = Me.cmbSensorIpType.Text


      ' First visibility pass: the internal accelerometer hides the sensitivity input and fixes
      ' the unit to "g". The same pass is repeated after the branches.
      If strSensorType = clsConstants.g_strInternalAcc Then
        Me.txtSensitivity.Visible = False
        Me.cmbSensUnit.Enabled = False
        Me.cmbSensUnit.Text = "g"
        Me.lblSensitivityUnit.Visible = False
      Else

        Me.txtSensitivity.Visible = True
        Me.cmbSensUnit.Enabled = True
        Me.lblSensitivity.Visible = True
        Me.lblSensitivityUnit.Visible = True
      End If

      ResetOnSensitivity()
      ClearErrors()

      'Populates the Sensor unit combo and empties the values if present.        
      objGlobal.PopulateMeasureUnit(strSensorType)


      'Values are asssigned to the cmbMeasurementUnit.
      Me.cmbSensorUnit.DataSource = Me.objGlobal.arrMeasureUnits
      'Refreshes the datasource so that new value of datasource is affected.
      Me.cmbSensorUnit.Refresh()

      'Enables Velocity input.
      Me.txtSensitivity.Enabled = True
      Me.cmbSensUnit.Enabled = True
      Me.lblSensitivityUnit.Visible = True

      ' cmbSensUnit is emptied so the branch below can refill it with only the units that belong
      ' to this sensor type.
      If (Me.cmbSensUnit.Items.Count > 0) Then
        Me.cmbSensUnit.Items.Clear()
      End If
      Me.cmbSensUnit.Visible = True
      Me.txtSensitivity.Visible = True
      Me.cmbSenseForVel.Visible = False
      ' These positions match the ones ChangePositions sets for both layouts.
      Me.cmbSensUnit.Location = New Point(120, 24)
      Me.txtSensitivity.Location = New Point(200, 24)
      Me.rdbPeak.Enabled = True
      Me.rdbRMS.Enabled = True
      ' blMCSelected is reset here and set True only in the g_strMCVel branch.
      blMCSelected = False
      iIndex = 0
      'Adds the items to thr combo before populating it with values.

      If strSensorType = clsConstants.g_strInternalAcc Or strSensorType = clsConstants.g_strCCAcc Then
        For iIndex = 0 To objGlobal.arrAccUnits.Count - 1
          Me.cmbSensUnit.Items.Add(objGlobal.arrAccUnits.Item(iIndex))
        Next iIndex
        ' ClearLoad unchecks and disables both load radio buttons. Only the g_strMCVelocity case
        ' enables them again, with rdbTen checked.
        ClearLoad()
      ElseIf strSensorType = clsConstants.g_strCCVelSensor Or strSensorType = clsConstants.g_strMCVelocity Then
        iIndex = 0
        For iIndex = 0 To objGlobal.arrVelUnits.Count - 1
          Me.cmbSensUnit.Items.Add(objGlobal.arrVelUnits.Item(iIndex))
        Next
        ClearLoad()

        If strSensorType = clsConstants.g_strMCVelocity Then
          Me.rdbTen.Enabled = True
          Me.rdbHundred.Enabled = True
          Me.rdbTen.Checked = True
        End If
      ElseIf strSensorType = clsConstants.g_strMCVel Then

        'Populates velocity unit combo box.
        Me.cmbSensUnit.Items.Add(clsConstants.g_strIps)
        blMCSelected = True
        Me.cmbSensUnit.Visible = True
        Me.txtSensitivity.Visible = False
        Me.cmbSensUnit.SelectedIndex = 0

        Me.cmbSenseForVel.Visible = True
        Me.cmbSenseForVel.Location = New Point(200, 24)
        Me.cmbSenseForVel.SelectedIndex = 0

        ' strLoad comes from FindLoadResistance applied to the selected sensitivity text. The load
        ' radio buttons stay disabled in this case.
        strLoad = objGlobal.FindLoadResistance(cmbSenseForVel.Text)
        Me.rdbTen.Enabled = False
        Me.rdbHundred.Enabled = False
      Else
        iIndex = 0
        For iIndex = 0 To objGlobal.arrTransUnits.Count - 1
          Me.cmbSensUnit.Items.Add(objGlobal.arrTransUnits.Item(iIndex))
        Next

        ClearLoad()

        'Adjusted For Trans.
        Me.cmbSensUnit.Enabled = False
        Me.lblSensitivityUnit.Visible = False
        Me.txtSensitivity.Enabled = False
        Me.rdbPeak.Enabled = False
        Me.rdbRMS.Enabled = False
      End If
      'FB:2210 on change of sensor type measurement unit and sensor unit index should be 0 
      Me.cmbSensorUnit.SelectedIndex = 0

      'If velocity not selected  
      If strSensorType <> clsConstants.g_strMCVel Then
        Me.cmbSensUnit.SelectedIndex = 0
        strSensUnit = Convert.ToString(cmbSensUnit.SelectedItem)
      End If

      ' strMeasurementUnit must be set before AssignUnits, which builds the range, alarm and
      ' shutdown labels from it.
      strMeasurementUnit = Convert.ToString(cmbSensorUnit.SelectedItem)

      'Assigns the units for full scale range and alarm and shutdown.
      AssignUnits()

      'Clears the text in sensitivity value and alarm and shutdown values.
      Me.txtSensitivity.Clear()


      'Code added to reset all the error providers,
      'on selection of a sensor.
      ResetOnSensitivity()

      ' The default sensitivity "20" is written after txtSensitivity.Clear; the other order would
      ' wipe it out.
      If strSensorType = clsConstants.g_strInternalAcc Then
        Me.txtSensitivity.Text = "20"
      End If
      '

      'Adjust the Disabling of fields as per sensor and sensor units.

      If strSensorType = clsConstants.g_strInternalAcc Then
        Me.txtSensitivity.Visible = False
        Me.cmbSensUnit.Enabled = False
        Me.cmbSensUnit.Text = "g"
        Me.lblSensitivityUnit.Visible = False
      Else
        ' Second pass for g_strMCVel: the sensitivity combo is placed and selected again and
        ' strLoad is recalculated from its text.
        If (strSensorType = clsConstants.g_strMCVel) Then
          blMCSelected = True
          Me.cmbSensUnit.Visible = True
          Me.txtSensitivity.Visible = False
          Me.cmbSensUnit.SelectedIndex = 0

          Me.cmbSenseForVel.Visible = True
          Me.cmbSenseForVel.Location = New Point(200, 24)
          Me.cmbSenseForVel.SelectedIndex = 0

          strLoad = objGlobal.FindLoadResistance(Me.cmbSenseForVel.Text)
          Me.rdbTen.Enabled = False
          Me.rdbHundred.Enabled = False
        Else
          Me.txtSensitivity.Visible = True
          Me.cmbSensUnit.Visible = True
          Me.lblSensitivity.Visible = True
          Me.lblSensitivityUnit.Visible = True

        End If
      End If

    Catch ex As Exception

      ' Errors from the steps above, such as an empty unit list, are shown here and not passed on
      ' to the caller.
      MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try

  End Sub
  ''' <summary>
  ''' Code added to reset the controls dependent on sensitivty, 
  ''' on Sensor Selection
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub ClearLoad()
    'Code added to reset the controls dependent on sensitivty.
    Try
      ' After ClearLoad, neither load radio button is enabled or checked.
      rdbTen.Enabled = False
      rdbHundred.Enabled = False
      rdbTen.Checked = False
      rdbHundred.Checked = False
    Catch ex As Exception
      ' The exception is rethrown to the handler that called ClearLoad, which shows its message.
      Throw ex
    End Try
  End Sub
#End Region
#Region "Methods"
  ''' <summary>
  ''' To Assign units as per changes
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub AssignUnits()
    ' The sensitivity unit label is left empty for a transmitter sensor or a g_strNotAppl unit.
    ' Otherwise it is g_strSensUnit + "/" + strSensUnit. The range label is "min to max unit"; for
    ' example min 0, max 10 and unit mm/s give "0 to 10 mm/s".
    Try

      ' This check reads the combo text directly, not strSensorType; the two match when called
      ' from the selection handler.
      If (cmbSensorIpType.Text = clsConstants.g_strTrans) Then
        lblSensitivityUnit.Text = ""
      ElseIf (strSensUnit = clsConstants.g_strNotAppl) Then
        lblSensitivityUnit.Text = ""
      Else
        lblSensitivityUnit.Text = clsConstants.g_strSensUnit + "/" + strSensUnit
      End If

      lblFRUnit.Text = clsCommon.g_dblMin.ToString + " to " + clsCommon.g_dblMax.ToString + " " + strMeasurementUnit
      lblAlarmUnit.Text = strMeasurementUnit
      lblShutdownUnit.Text = strMeasurementUnit

    Catch ex As Exception
      ' The error is wrapped in a new Exception that keeps only the message, and the caller's
      ' Catch shows that message.
      Throw New Exception(ex.Message)
    End Try

  End Sub

#End Region
#Region " Change Positions"
  ''' <summary>
  ''' On change of Model resets the positions of controls.
  ''' </summary>
  ''' <param name="strVal"></param>
  ''' <remarks></remarks>
  Private Sub ChangePositions(ByVal strVal As String)
    ' Control positions are reset for both layouts. In both, GroupBox1 ends at y = 480: 320 + 160
    ' for "Custom" and 288 + 192 otherwise. Its 32-pixel shift matches the change in grpSensor
    ' height from 256 to 288.
    Try

      Me.cmbSensUnit.Location = New Point(120, 24)
      Me.txtSensitivity.Location = New Point(200, 24)


      ' The "Custom" layout hides the measurements group and makes the full-scale group taller so
      ' the low-range label, box and unit fit inside it.
      If strVal = "Custom" Then

        Me.grpMeasurements.Visible = False

        Me.grpSensor.Size = New Size(344, 288)
        Me.grpFullScale.Size = New Size(320, 112)
        Me.lblLowRange.Location = New Point(8, 72)
        Me.txtLowRange.Location = New Point(120, 80)
        Me.lblLowUnit.Location = New Point(240, 80)
        Me.btnApply.Location = New Point(248, 48)

        Me.lblLowRange.Visible = True
        Me.txtLowRange.Visible = True
        Me.lblLowUnit.Visible = True

        Me.GroupBox1.Location = New Point(8, 320)
        Me.GroupBox1.Size = New Size(344, 160)

        Me.GroupBox2.Location = New Point(8, 8)


      Else
        ' Standard layout: measurements group shown at (8, 16), GroupBox2 moved down to y = 64,
        ' and the low-range controls hidden.
        Me.grpMeasurements.Visible = True
        Me.grpSensor.Size = New Size(344, 256)
        Me.grpFullScale.Size = New Size(320, 80)

        Me.GroupBox1.Location = New Point(8, 288)

        Me.GroupBox1.Size = New Size(344, 192)
        Me.GroupBox2.Location = New Point(8, 64)

        Me.grpMeasurements.Location = New Point(8, 16)
        Me.btnApply.Location = New Point(248, 48)

        Me.lblLowRange.Visible = False
        Me.txtLowRange.Visible = False
        Me.lblLowUnit.Visible = False
      End If


    Catch ex As Exception
      ' Layout errors reach the caller as a new Exception that carries only the original message.
      Throw New Exception(ex.Message)
    End Try
  End Sub

#End Region
#End Region
End Class
