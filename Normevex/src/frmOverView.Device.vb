' Drives the overview form's work with the connected switch: finding its USB serial port, checking
' that it replies as ready, reading and parsing its configuration, and preparing the configuration
' panel from a chosen model and sensor. mnuStart_Click runs the ready check with one retry, reads
' the configuration under objConfigLock and opens the Test dialog. w_EventArrived does the same
' read on the WMI watcher's thread when a device change finds the port again. GetDevices is the
' probe behind that event and stores the port name in both COM globals. btnModelOK_Old and
' LoadDefaultTemplate turn the selected model and sensor into a template file to load, and
' AdjustRelay shows or hides the shutdown fields according to objGlobal.CheckRelay.
Imports System.IO
Imports Normevex.Classes
Imports Common
Imports [Global]
Imports Normevex.Connection
Imports System
Imports System.Management
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Threading


Partial Public Class frmOverView

    Inherits System.Windows.Forms.Form
    #Region " Windows Form Designer generated code "

#End Region

#Region "Global Declarations"
    ''' <summary>
    ''' Held while a configuration is read and parsed, so the device watcher's thread and the
    ''' form's thread never share clsTestRes.g_strResult in the middle of a read.
    ''' </summary>
    Private Shared ReadOnly objConfigLock As New Object
#End Region

#Region " Events "

    ''' <summary>
    ''' Runs the whole start sequence on the form's thread: probe for the port, confirm the switch
    ''' replies "Switch is Ready.", read and parse its configuration, then open the Test dialog
    ''' modally. Each expected failure ends in a message box. The outer Catch restores the cursor
    ''' and shows the exception text, so nothing leaves this handler as an exception.
    ''' </summary>
    Private Sub mnuStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStart.Click

        Try

            'Shows status message and configuration message
            pnlConfig.Visible = False
            ' The detail panels and the model group are hidden first, so none of them shows while
            ' the check runs.
            pnlDeviceInfo.Visible = False
            pnlAboutHelp.Visible = False
            grpModel.Visible = False
            clsTestRes.g_strResult_2 = String.Empty

            Me.Cursor = Cursors.WaitCursor
            ' i stays 0 unless no port is found; it becomes 1 only in that case and selects the
            ' USB communication error message at the end.
            Dim i As Integer = 0
            'Declaring Local variables
            Dim blSerialNoDevice, blSwitchReadyState As Boolean

            'initializing
            blSerialNoDevice = False
            blSwitchReadyState = False

            'Displaying Hour glass
            Me.Cursor = Cursors.WaitCursor
            '****************************************
            'detects serial number
            '****************************************
            Dim strSerialNo As String = objGlobal.Detect

            ' The result of objGlobal.Detect is kept in clsTestRes.g_strCOM and is refreshed again
            ' before each retry below.
            clsTestRes.g_strCOM = strSerialNo

            ' An empty port name means no switch was found, so the readiness check and the
            ' configuration read are both skipped.
            If strSerialNo = "" Or strSerialNo = String.Empty Then
                blSerialNoDevice = True
                'show error message NO Serial Number detected
                i = 1
            End If

            'Serial Number of device detected
            If Not blSerialNoDevice Then
                '****************************************
                'Sends command to check Switch readiness for configuration
                '****************************************
                If objGlobal.SendCommand_ToCheckReady Then

                    ' Readiness is an exact match on the reply text in clsTestRes.g_strResult; any
                    ' other text, even with an extra trailing space, counts as not ready.
                    If clsTestRes.g_strResult = "Switch is Ready." Then
                        blSwitchReadyState = True
                    Else

                        'retry sending switchready command 
                        blSwitchReadyState = False
                        ' The form waits 50,000 ms (50 s), still painting but taking no input. This
                        ' wait applies when the ready command ran but replied with other text. Only
                        ' one retry follows.
                        WaitResponding(50000)
                        ' The port is detected again before the retry, so a port name that changed
                        ' during the wait is picked up.
                        strSerialNo = objGlobal.Detect
                        clsTestRes.g_strCOM = strSerialNo
                        If objGlobal.SendCommand_ToCheckReady Then
                            If clsTestRes.g_strResult = "Switch is Ready." Then
                                blSwitchReadyState = True
                            End If
                        Else
                            blSwitchReadyState = False
                        End If
                    End If
                Else
                    'retry sending switchready command 
                    blSwitchReadyState = False
                    ' When the ready command itself reports failure, the retry waits 5,000 ms with
                    ' Thread.Sleep. This blocks the form's thread, so the window neither paints
                    ' nor handles input for those 5 s. Only one retry follows here as well.
                    Threading.Thread.Sleep(5000)
                    strSerialNo = objGlobal.Detect
                    clsTestRes.g_strCOM = strSerialNo
                    If objGlobal.SendCommand_ToCheckReady Then
                        If clsTestRes.g_strResult = "Switch is Ready." Then
                            blSwitchReadyState = True
                        End If
                    Else
                        blSwitchReadyState = False
                    End If

                End If
            End If

            'if switch is ready
            'A switch is Ready in order to proceed with next step
            If Not blSerialNoDevice Then
                'view configuration 
                If blSwitchReadyState Then
                    ' The dialog is created before the configuration is read so that its
                    ' blSingleRelay can be set from the parsed model number.
                    Dim frm As New Normevex.Test

                    ' Only the read and the parse sit inside the lock. The dialog is shown after
                    ' End SyncLock, so a device change while the dialog is open can still take the
                    ' lock in w_EventArrived.
                    SyncLock objConfigLock
                    'complete form
                    objGlobal.GetConfiguration()
                    'fill screen

                    If clsTestRes.g_strResult <> String.Empty Then
                        ' An empty result skips parsing, and frm.blSingleRelay keeps the value it
                        ' has after construction.
                        objGlobal.ParseConfiguration(clsTestRes.g_strResult)
                        ' Model numbers map to the relay layout by exact string. "440SR",
                        ' "6000SR", "450SR" and "450SR MODULE ONLY" set single relay, and the four
                        ' DR names clear it. Any other model, for example "440", matches neither
                        ' branch and leaves blSingleRelay unchanged.
                        If clsCommon.g_strModelNo = "440SR" Or clsCommon.g_strModelNo = "6000SR" _
                        Or clsCommon.g_strModelNo = "450SR" Or clsCommon.g_strModelNo = "450SR MODULE ONLY" Then
                            frm.blSingleRelay = True
                        ElseIf clsCommon.g_strModelNo = "440DR" Or clsCommon.g_strModelNo = "6000DR" _
                        Or clsCommon.g_strModelNo = "450DR" Or clsCommon.g_strModelNo = "450DR MODULE ONLY" Then
                            frm.blSingleRelay = False
                        End If


                    End If
                    End SyncLock

                    'got to configuration

                    pnlNone.Visible = True
                    pnlNone.Dock = DockStyle.Fill
                    pnlNone.BringToFront()
                    ' ShowDialog returns only when the Test form closes, with pnlNone filling this
                    ' form behind it; only then are the cursor reset and this form activated
                    ' again.
                    frm.ShowDialog()
                    Me.Cursor = Cursors.Arrow
                    Me.Activate()

                Else

                    ' When g_iExceptionNumber holds 930, a message about the ready command's
                    ' exception is shown first and the general not-ready message still follows, so
                    ' the user sees two boxes.
                    If g_iExceptionNumber = 930 Then
                        'Exception
                        MessageBox.Show("Exception Occured while sending Switch Ready Command to Switch...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    'show error message 
                    MessageBox.Show("Switch is not ready...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Else

                'show error message 
                If i = 1 Then
                    ' Reached only when the port probe returned an empty name.
                    MessageBox.Show("Switch USB Communication Error...", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If


            Me.Cursor = Cursors.Arrow

        Catch ex As Exception

            'Set the cursor back to arrow and display the message
            Me.Cursor = Cursors.Arrow
            ' Any exception from detection, the ready check, parsing or the dialog ends here, and
            ' the handler does not rethrow.
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Starts a WMI watcher on Win32_DeviceChangeEvent, which fires for device changes in general,
    ''' not just for the switch. For that reason w_EventArrived rescans the devices itself on each
    ''' event.
    ''' </summary>
    Private Sub Detect()
        'Detects changes in Device Management

        q = New WqlEventQuery("Select * from Win32_DeviceChangeEvent")
        w = New ManagementEventWatcher(q)
        w.Start()

    End Sub

    ''' <summary>
    ''' Waits on the form's thread while the window goes on painting. The form takes no input
    ''' meanwhile, so no other command starts during the wait.
    ''' </summary>
    Private Sub WaitResponding(ByVal intMilliseconds As Integer)
        ' The end time is fixed once, so the total wait stays near intMilliseconds however long
        ' each DoEvents pass takes. With 50000, the loop runs roughly 500 times at 100 ms each.
        Dim dtEnd As Date = Date.Now.AddMilliseconds(intMilliseconds)
        Me.Enabled = False
        While Date.Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on the watcher's thread, not the form's thread, for every device change. cnt and blFlag
    ''' make it react to edges only: the configuration is read once when the port is first seen (cnt
    ''' goes 0 to 1), and the globals are cleared once when it disappears (blFlag goes False to
    ''' True). Further changes while the port stays present, or stays absent, do nothing.
    ''' </summary>
    Private Sub w_EventArrived(ByVal sender As Object, ByVal e As EventArrivedEventArgs) Handles w.EventArrived
        'An event is raised when device change is detected
        If GetDevices() Then
            If cnt = 0 Then
                cnt = cnt + 1
                ' Clearing blFlag arms the reset branch, so the next change that finds no port
                ' clears the globals once.
                blFlag = False
                ' This read shares clsTestRes.g_strResult with the form's thread, so it holds
                ' objConfigLock as the form's reads do.
                SyncLock objConfigLock
                objGlobal.GetConfiguration()
                If clsTestRes.g_strResult <> String.Empty Then
                    objGlobal.ParseConfiguration(clsTestRes.g_strResult)
                    ' g_blConfigLoaded records whether the read returned any text. An empty reply
                    ' skips ParseConfiguration, so earlier parsed values stay as they were, but
                    ' the configuration is marked as not loaded.
                    g_blConfigLoaded = True
                Else
                    g_blConfigLoaded = False
                End If
                End SyncLock

            End If

        Else
            ' Resetting cnt lets the next change that finds the port read the configuration again.
            cnt = 0
            If Not blFlag Then
                blFlag = True
                ' The identity fields are emptied so that the stored values no longer describe a
                ' switch that is gone.
                g_blConfigLoaded = False
                g_strDeviceID = String.Empty
                g_strSerialNo = String.Empty
                g_strModelNo = String.Empty
                g_strFirmwareVer = String.Empty
                'Reset global variables to empty
            End If
        End If

    End Sub
    ''' <summary>
    ''' Enumerates every Win32_PnPEntity and looks for a name of the form "USB - Serial Port
    ''' (COMn)". For "USB - Serial Port (COM3)", InStr finds "(" at 19 and Substring(0, 17) gives
    ''' "USB - Serial Port". The text after the bracket is "COM3)", and cutting before ")" at 5
    ''' leaves "COM3", which is written to both COM globals. When nothing matches, the function
    ''' returns False and the COM globals keep their old values.
    ''' </summary>
    Private Function GetDevices() As Boolean
        'Looks for the USB serial device among the connected devices
        Dim gets As ManagementObjectCollection
        Dim s As ManagementObjectSearcher
        Dim All As ManagementObject
        Try
            Dim d As Integer = 0

            Dim sName As String
            sName = "Select * from Win32_PnPEntity "
            s = New ManagementObjectSearcher(sName)
            gets = s.Get()

            ' blDeviceFound is reset before the scan so that a True from an earlier scan does not
            ' outlive a removal.
            blDeviceFound = False

            For Each All In gets
                Dim str As String
                ' Convert.ToString turns a missing Name into an empty string; InStr then returns 0
                ' and the entry is skipped.
                str = System.Convert.ToString(All("Name"))
                d = InStr(1, str, "(")
                If d <> 0 Then
                    Dim strName As String
                    ' d is 1-based, so d - 2 drops both the bracket and the space before it.
                    strName = str.Substring(0, d - 2)
                    If strName = "USB - Serial Port" Then
                        blDeviceFound = True
                        ' Substring(d) with the 1-based d starts just after "(".
                        str = str.Substring(d)
                        d = InStr(1, str, ")")
                        Common.clsCommon.g_strCOM = str.Substring(0, d - 1)
                        clsTestRes.g_strCOM = str.Substring(0, d - 1)
                        ' Exit For stops at the first match, so with several USB serial ports only
                        ' the first one enumerated is used.
                        Exit For
                    End If
                End If
            Next
            gets.Dispose()
            s.Dispose()

            GetDevices = blDeviceFound
            Exit Function

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Sub frmOverView_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'Load helpmanual

        Try
            ' Pressing F1 opens PC_Software.chm by a relative name; if ShowHelp throws, a message
            ' box is shown instead.
            Help.ShowHelp(Me, "PC_Software.chm")
        Catch
            MessageBox.Show("Help could not found", objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' True hides the shutdown label, text box and unit label, and False shows them. Both callers
    ''' in this file pass the result of objGlobal.CheckRelay, which btnModelOK_Old calls with the
    ''' chosen model and AdjustRelaysAndSensor with g_strModelNo.
    ''' </summary>
    Private Sub AdjustRelay(ByVal blSingle As Boolean)

        Try
            If blSingle Then
                lblShut.Visible = False
                txtShutDown.Visible = False
                lblShutdownUnit.Visible = False
            Else
                lblShut.Visible = True
                txtShutDown.Visible = True
                lblShutdownUnit.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pnlConfig_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlConfig.Paint

    End Sub

    ''' <summary>
    ''' Validates the model and sensor combo boxes, stores the choice in the globals, sets up the
    ''' relays and the sensor list, then continues in one of three ways chosen by g_blFromConfigOv,
    ''' g_blFromConfigWz or g_blFromConfigTemp, tested in that order. All three flags are cleared at
    ''' the end when no exception occurs, so each mode applies to a single pass.
    ''' </summary>
    Private Sub btnModelOK_Old(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim iErr, iLoadErr As Integer

        Try

            ' iErr collects validation failures. The sensor check runs even when the model is
            ' missing, so both errors can be flagged at once.
            iErr = 0

            'validates controls and shows in the display 
            If cmbModel.Text = String.Empty Then
                ErrorProvider1.SetError(cmbModel, "Select Model Number")
                iErr = 1
            Else
                iErr = 0
            End If


            If cmbSensorTypeInp.Text = String.Empty Then
                ErrorProvider1.SetError(cmbSensorTypeInp, "Select Sensor Type")
                iErr = 1
            End If


            If Not CBool(iErr) Then

                'sets model 
                g_strModelSelected = cmbModel.Text

                'sets sensor name
                If cmbSensorTypeInp.Text = "Internal Sensor" Then
                    g_strSensorSelected = clsConstants.g_strInternalAcc
                Else
                    g_strSensorSelected = clsConstants.g_strCCAcc
                End If

                ' g_blInternal follows g_strSensorSelected, so it is True exactly when the
                ' internal constant was chosen above.
                If g_strSensorSelected <> clsConstants.g_strInternalAcc Then
                    g_blInternal = False
                Else
                    g_blInternal = True
                End If

                If objGlobal.CheckRelay(g_strModelSelected) Then
                    AdjustRelay(True)
                Else
                    AdjustRelay(False)
                End If

                'adjust relays and sensors
                objGlobal.Reload_SensorArray(g_strSensorSelected)
                ' The sensor array is reloaded for the chosen sensor before the combo box is
                ' rebound to objGlobal.arrSensorTypes, so the box shows the refilled list.
                cmbSensorIpType.DataSource = objGlobal.arrSensorTypes
                cmbSensorIpType.Refresh()

                ' Overview mode asks whether to load defaults. Yes loads the default template file
                ' for the model and sensor. No calls LoadFromTemp, and a False result sets
                ' iLoadErr so the configuration panel is not opened.
                If g_blFromConfigOv Then

                    If MessageBox.Show(objGlobal.GetMessage("LOAD"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        Dim strTemplateName As String = LoadDefaultTemplate()
                        ' The path is relative. With "440SR" and the internal sensor it becomes
                        ' Default_Templates\440SR_Int.txt, and if LoadDefaultTemplate returned an
                        ' empty string it is just the folder name.
                        strTemplateName = "Default_Templates\" & strTemplateName
                        ' g_blFromTemplate records which route filled the values: False for a
                        ' default template, True for LoadFromTemp.
                        g_blFromTemplate = False
                        LoadDefaultValues(strTemplateName)

                    Else
                        g_blFromTemplate = True
                        If LoadFromTemp() = False Then
                            iLoadErr = 1
                        End If

                    End If

                    ''adjusting relays and sensors
                    If iLoadErr = 0 Then
                        g_blFromWizard = False
                        blLoaded = False
                        pnlConfig.Visible = True
                        pnlConfig.Dock = DockStyle.Fill
                        pnlConfig.BringToFront()

                        grpNone.Visible = False
                        grpConfiguration.Visible = True
                        grpConfiguration.Dock = DockStyle.Fill
                        grpConfiguration.BringToFront()
                        grpConfiguration.Enabled = True
                        cmbSensorIpType.Focus()
                        btnSend.Visible = True
                        btnSave.Visible = True
                        btnSend.Enabled = True
                        blOverViewSelected = True
                        mnuSaveTemp.Enabled = True
                        TabIndices()
                    Else
                        blLoaded = False
                    End If
                ElseIf g_blFromConfigWz Then
                    ' Wizard mode clears the data, hides this form and shows objFrmSensorType
                    ' modally; this form reappears only after that dialog closes.
                    objGlobal.ClearData()
                    blOverViewSelected = False
                    pnlNone.Visible = True
                    pnlNone.Dock = DockStyle.Fill
                    pnlNone.BringToFront()
                    Me.Hide()
                    objFrmSensorType.ShowDialog()
                    Me.Show()
                ElseIf g_blFromConfigTemp Then
                    ' In template mode, Yes loads the default template as overview mode does, but
                    ' with no LoadFromTemp route. No opens the panel cleared, with the first entry
                    ' selected in each combo box and the Send menu turned off.
                    If MessageBox.Show(objGlobal.GetMessage("LOAD"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        Dim strTemplateName As String = LoadDefaultTemplate()
                        strTemplateName = "Default_Templates\" & strTemplateName
                        g_blFromTemplate = False
                        LoadDefaultValues(strTemplateName)
                        g_blFromWizard = False
                        blLoaded = False
                        pnlConfig.Visible = True
                        pnlConfig.Dock = DockStyle.Fill
                        pnlConfig.BringToFront()

                        grpNone.Visible = False
                        grpConfiguration.Visible = True
                        grpConfiguration.Dock = DockStyle.Fill
                        grpConfiguration.BringToFront()
                        grpConfiguration.Enabled = True
                        cmbSensorIpType.Focus()
                        btnSend.Visible = True
                        btnSave.Visible = True
                        btnSend.Enabled = True
                        blOverViewSelected = True
                        mnuSaveTemp.Enabled = True
                        TabIndices()
                    Else

                        pnlConfig.Visible = True
                        pnlConfig.Dock = DockStyle.Fill
                        pnlConfig.BringToFront()
                        ClearAllValues()
                        ClearErrors()
                        g_blFromWizard = False
                        grpNone.Visible = False
                        grpConfiguration.Visible = True
                        grpConfiguration.Dock = DockStyle.Fill
                        grpConfiguration.BringToFront()
                        grpConfiguration.Enabled = True
                        blOverViewSelected = False
                        btnBack.Visible = False
                        btnSave.Visible = True
                        cmbSensorIpType.SelectedIndex = 0
                        mnuSend.Enabled = False
                        cmbSensorIpType.SelectedIndex = 0
                        cmbSensorUnit.SelectedIndex = 0
                        cmbSensUnit.SelectedIndex = 0
                        If g_strSensorSelected = clsConstants.g_strInternalAcc Then
                            ' Only the internal sensor gets a starting sensitivity of 20; other
                            ' sensors keep whatever ClearAllValues left in the box.
                            txtSensitivity.Text = "20"
                        End If

                        ' blOverViewSelected was set False just above, and False compares equal to
                        ' 0, so this test is met and Save Template is enabled.
                        If blOverViewSelected = 0 Then
                            mnuSaveTemp.Enabled = True
                        End If

                    End If
                End If
            End If

            ' grpModel is hidden even when validation failed.
            grpModel.Visible = False

            EnabledMenus()
            ' Clearing the mode flags stops the next call from reusing this call's mode. They stay
            ' set if an exception leaves the Try first.
            g_blFromConfigTemp = False
            g_blFromConfigWz = False
            g_blFromConfigOv = False

        Catch ae As ApplicationException
            ' ApplicationException messages are shown to the user. Any other exception is rethrown
            ' as a plain Exception that carries only the message text.
            MessageBox.Show(ae.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Performs the same relay and sensor setup as btnModelOK_Old, but is keyed on g_strModelNo,
    ''' which w_EventArrived empties when the port disappears, instead of the model chosen in the
    ''' combo box. The list is filled through FillSensorType rather than reloaded for a chosen
    ''' sensor.
    ''' </summary>
    Private Sub AdjustRelaysAndSensor()
        'This adjusts the Relay and fills the sensor arraylist

        Try

            'adjusts the relay
            If objGlobal.CheckRelay(g_strModelNo) Then
                AdjustRelay(True)
            Else
                AdjustRelay(False)
            End If

            'fills the sensor arraylist
            objGlobal.FillSensorType()
            cmbSensorIpType.DataSource = objGlobal.arrSensorTypes

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up a file name in two levels, first by g_strModelSelected and then by
    ''' g_strSensorSelected; the "MODULE ONLY" models use the _MODULEONLY_ infix. An unknown model,
    ''' or a sensor outside the six listed constants, returns an empty string rather than throwing.
    ''' For example, "6000DR" with clsConstants.g_strTrans gives "6000DR_420.txt".
    ''' </summary>
    Private Function LoadDefaultTemplate() As String

        'Returns the default template file name for the selected model and sensor
        Dim strTemplate As String
        Try

            strTemplate = ""
            Select Case g_strModelSelected
                Case "440SR"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "440SR_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "440SR_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "440SR_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "440SR_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "440SR_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "440SR_5485.txt"
                    End Select

                Case "440DR"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "440DR_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "440DR_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "440DR_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "440DR_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "440DR_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "440DR_5485.txt"
                    End Select

                Case "6000SR"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "6000SR_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "6000SR_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "6000SR_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "6000SR_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "6000SR_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "6000SR_5485.txt"
                    End Select
                Case "6000DR"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "6000DR_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "6000DR_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "6000DR_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "6000DR_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "6000DR_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "6000DR_5485.txt"
                    End Select
                Case "450SR"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "450SR_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "450SR_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "450SR_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "450SR_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "450SR_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "450SR_5485.txt"
                    End Select
                Case "450DR"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "450DR_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "450DR_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "450DR_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "450DR_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "450DR_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "450DR_5485.txt"
                    End Select
                Case "450SR MODULE ONLY"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "450SR_MODULEONLY_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "450SR_MODULEONLY_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "450SR_MODULEONLY_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "450SR_MODULEONLY_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "450SR_MODULEONLY_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "450SR_MODULEONLY_5485.txt"
                    End Select
                Case "450DR MODULE ONLY"
                    Select Case g_strSensorSelected
                        Case clsConstants.g_strInternalAcc
                            strTemplate = "450DR_MODULEONLY_Int.txt"
                        Case clsConstants.g_strCCAcc
                            strTemplate = "450DR_MODULEONLY_Ext.txt"
                        Case clsConstants.g_strCCVelSensor
                            strTemplate = "450DR_MODULEONLY_Piezo.txt"
                        Case clsConstants.g_strTrans
                            strTemplate = "450DR_MODULEONLY_420.txt"
                        Case clsConstants.g_strMCVelocity
                            strTemplate = "450DR_MODULEONLY_Elect.txt"
                        Case clsConstants.g_strMCVel
                            strTemplate = "450DR_MODULEONLY_5485.txt"
                    End Select

            End Select

            Return strTemplate


        Catch ex As Exception
            ' A failure is rethrown with only its message, and btnModelOK_Old, which catches it as
            ' a plain Exception, rethrows it again the same way.
            Throw New Exception(ex.Message)
        End Try

    End Function

#End Region

End Class
