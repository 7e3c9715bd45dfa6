''' <summary>
''' The state the forms and clsGlobal share: the configuration being edited, the device read from
''' the switch, and the flags that lead the windows from one step to the next.
''' </summary>
Public Class clsCommon

#Region " Configuration "
    ''' <summary>
    ''' SaveIntoFile writes this under the Model label, but LoadValuesFromFile stores that line's
    ''' value in g_strModelNo, so loading a template leaves this field as it was.
    ''' </summary>
    Public Shared g_strModelSelected As String = String.Empty
    Public Shared g_strModelNumberSelected As String = String.Empty
    Public Shared g_strSensorSelected As String = String.Empty
    Public Shared g_strSensorTypeSelected As String = String.Empty
    ''' <summary>
    ''' Holds one of the clsConstants sensor names. SendValues sends its 1-based position in the
    ''' comparison list, and the transmitter name changes which unit and measurement mode commands
    ''' go out.
    ''' </summary>
    Public Shared g_strSensorIpType As String = String.Empty
    Public Shared g_strUnit As String = String.Empty
    Public Shared g_strUnitSelected As String = String.Empty
    Public Shared g_strMeasurementUnit As String = String.Empty
    Public Shared g_strSensUnit As String = String.Empty
    Public Shared g_strsensorSens As String = String.Empty
    ''' <summary>
    ''' SendValues adds a code only for "10" or "100". A readback stores "10", "100" or "0" here and
    ''' the same number in g_intLoadResist.
    ''' </summary>
    Public Shared g_strLoadResi As String = String.Empty
    Public Shared g_intLoadResist As Integer
    Public Shared g_strRms As String = String.Empty
    ''' <summary>
    ''' Compared with clsConstants.g_strLatch; any other text, empty included, is saved and sent as
    ''' non-latching.
    ''' </summary>
    Public Shared g_strLatching As String = String.Empty
    Public Shared g_strEnergy As String = String.Empty
    Public Shared g_strNote1 As String = String.Empty
    Public Shared g_strNote2 As String = String.Empty
    Public Shared g_strNote3 As String = String.Empty
    Public Shared g_strNote4 As String = String.Empty
    Public Shared g_strTemplateName As String = String.Empty
    Public Shared g_blCustomSelected As Boolean
    ''' <summary>
    ''' True makes SendValues send the integration command; ClearData does not reset it.
    ''' </summary>
    Public Shared g_blIntegration As Boolean
    ''' <summary>
    ''' Set by CheckRelay from the model number; True skips the shut down level command.
    ''' </summary>
    Public Shared g_blSingleRelay As Boolean
    Public Shared g_blTransSelected As Boolean
    Public Shared g_dblSensitivity As Double
    Public Shared g_dblLower As Double
    Public Shared g_dblFullScale As Double
    Public Shared g_dblAlarmLvl As Double
    Public Shared g_dblShutLvl As Double
    Public Shared g_dblTripTime As Double
    Public Shared g_dblPower As Double
    Public Shared g_dblMin As Double
    ''' <summary>
    ''' When a limit applies, each ValidateFR function stores it in g_dblMin or g_dblMax even if the
    ''' value passes, so these hold the limit from the last check run.
    ''' </summary>
    Public Shared g_dblMax As Double
    Public Shared g_dblFullScale_Allowable_In_g As Double
    Public Shared g_dblFullScale_Allowable_In_mss As Double
    Public Shared g_dblFullScale_In_g_For_Compare As Double
    Public Shared g_dblFullScale_In_mss_For_Compare As Double
#End Region

#Region " Device "
    Public Shared g_strCOM As String = String.Empty
    Public Shared g_strModelNo As String = String.Empty
    Public Shared g_strSerialNo As String = String.Empty
    Public Shared g_strDeviceID As String = String.Empty
    Public Shared g_strFirmwareVer As String = String.Empty
    Public Shared g_strModelNumberID As String = String.Empty
    ''' <summary>
    ''' Kept from the previous readback when field 17 is empty; an odd value sets
    ''' g_blModelNumber_SR.
    ''' </summary>
    Public Shared g_iModelNumberID As Integer
    Public Shared g_blModelNumber_SR As Boolean
    Public Shared g_blModelNumberSelected_SR As Boolean
    Public Shared g_blConfigLoaded As Boolean
#End Region

#Region " Flow between the windows "
    Public Shared g_blApplicationStarted As Boolean
    Public Shared g_blApplicationExited_M As Boolean
    Public Shared g_blFirstLoad As Boolean
    Public Shared g_blConfigSwitch As Boolean
    Public Shared g_blInternal As Boolean
    Public Shared g_blFromConfigOv As Boolean
    Public Shared g_blFromConfigTemp As Boolean
    Public Shared g_blFromConfigWz As Boolean
    Public Shared g_blFromTemplate As Boolean
    Public Shared g_blFromWizard As Boolean
    Public Shared g_blLoadTemplateMenuClick As Boolean
    Public Shared g_blBackOnPage4 As Boolean
    Public Shared g_blBackOnFinal As Boolean
    Public Shared g_blBackOnFinal7 As Boolean
    Public Shared g_blBackOnFinal9 As Boolean
    Public Shared g_blNextOnFinal As Boolean
    Public Shared g_blNextOnFinal7 As Boolean
    Public Shared g_blNextOnFinal9 As Boolean
    ''' <summary>
    ''' Set False only after SendValues completes every step, and True on any failure.
    ''' </summary>
    Public Shared g_blSendFail As Boolean
    Public Shared g_blSendFail7 As Boolean
    Public Shared g_blSendFail9 As Boolean
    ''' <summary>
    ''' SendValues changes this before each step; the 7 and 9 variants are set by SendWait7 and
    ''' SendWait9.
    ''' </summary>
    Public Shared g_strProgressLabel As String = String.Empty
    Public Shared g_strProgressLabel7 As String = String.Empty
    Public Shared g_strProgressLabel9 As String = String.Empty
    Public Shared g_strTestName As String = String.Empty
    Public Shared g_strConstantPathForLoadDefaultTemplate As String = String.Empty
    Public Shared g_strLogoPath As String = String.Empty
    ''' <summary>
    ''' 101 comes from SendToSwitch, 194 from a SendValues step, 196 from SendNote, and 930 and 931
    ''' from SendCommand_ToCheckReady.
    ''' </summary>
    Public Shared g_iExceptionNumber As Integer
    ''' <summary>
    ''' Only SendCommand_ToCheckReady fills this, together with number 931.
    ''' </summary>
    Public Shared g_strExceptionMessage As String = String.Empty
#End Region

End Class
