' Holds the state of a Windows Forms window: the constructor runs the base Form constructor and
' then InitializeComponent, and Dispose releases the designer's component container before handing
' off to the base class. The remaining members are shared state for the form's methods. These
' include the controls, declared as WithEvents fields so Handles clauses can bind to them, plus
' ArrayLists, SortedLists, flags, numeric fields, two threads, a WMI query field and two message
' format strings.
Imports Common.clsEnums
Imports Common.clsStructure
Imports Common.clsConstants
Imports Common.clsXMLComm
Imports Common.clsController
Imports Common.clsGlobal
Imports System.Data.OleDb
Imports System.Management

Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The base Form constructor runs first, so InitializeComponent works on a fully constructed
    ''' form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' On the finalizer path disposing is False and managed objects are left alone. When called
    ''' through Dispose(), the component container is released first.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is never reached when the container was
        ' never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether disposing is True or False, so the form's own window
        ' resources are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is a Friend WithEvents field, so code in the same assembly can reach it.
    ''' Assigning a new control to one of these fields moves any Handles-bound event handlers to the
    ''' new instance.
    ''' </summary>
    Friend WithEvents lblSensorIpType As System.Windows.Forms.Label
    Friend WithEvents cmbSensorIpType As System.Windows.Forms.ComboBox
    Friend WithEvents grpSensitivity As System.Windows.Forms.GroupBox
    Friend WithEvents grpConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents lblSensitivity As System.Windows.Forms.Label
    Friend WithEvents txtSensitivity As System.Windows.Forms.TextBox
    Friend WithEvents rdbTen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbHundred As System.Windows.Forms.RadioButton
    Friend WithEvents grpLoadResi As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTripTimeDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPowerUpDelay As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rdbLatching As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNonLatching As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNonEnergized As System.Windows.Forms.RadioButton
    Friend WithEvents grpLatch As System.Windows.Forms.GroupBox
    Friend WithEvents grpEnergized As System.Windows.Forms.GroupBox
    Friend WithEvents grpSensor As System.Windows.Forms.GroupBox
    Friend WithEvents grpFullScale As System.Windows.Forms.GroupBox
    Friend WithEvents grpDelays As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This is one of two MainMenu fields, the other being menuBarOperator. A form's Menu property
    ''' holds only one MainMenu at a time.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuWizard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents pnlDeviceInfo As System.Windows.Forms.Panel
    Friend WithEvents grpDevice As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblFirmware As System.Windows.Forms.Label
    Friend WithEvents lblModelNo As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grpNotes As System.Windows.Forms.GroupBox
    Friend WithEvents txtNote1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNote2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNote3 As System.Windows.Forms.TextBox
    Friend WithEvents txtNote4 As System.Windows.Forms.TextBox
    Friend WithEvents grpNone As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' SaveFileDialog and OpenFileDialog return DialogResult.OK from ShowDialog only when the user
    ''' confirms a file name.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpRelay As System.Windows.Forms.GroupBox
    Friend WithEvents lblSensitivityUnit As System.Windows.Forms.Label
    Friend WithEvents mnuDevice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowInfo As System.Windows.Forms.MenuItem
    Friend WithEvents pnlConfig As System.Windows.Forms.Panel
    Friend WithEvents pnlNone As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents mnuLoadtemp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveTemp As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An ErrorProvider shows its icon beside a control after SetError is given a non-empty
    ''' message, and hides it when given an empty one.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmbSensUnit As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSend As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' btnCan and btnCancel are separate buttons, so each has its own handlers.
    ''' </summary>
    Friend WithEvents btnCan As System.Windows.Forms.Button
    Friend WithEvents lblLowRange As System.Windows.Forms.Label
    Friend WithEvents lblLowUnit As System.Windows.Forms.Label
    Friend WithEvents txtLowRange As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents cmbSenseForVel As System.Windows.Forms.ComboBox
    Friend WithEvents txtCustomUnit As System.Windows.Forms.TextBox
    Friend WithEvents lblCustom As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSensorUnit As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This second MainMenu is separate from MainMenu1 and carries the items whose names end in
    ''' _Op.
    ''' </summary>
    Friend WithEvents menuBarOperator As System.Windows.Forms.MainMenu
    Friend WithEvents mnuConfig_Op As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDevice_Op As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Op As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConfigure As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAlarmLvl As System.Windows.Forms.Label
    Friend WithEvents txtShutDown As System.Windows.Forms.TextBox
    Friend WithEvents lblShut As System.Windows.Forms.Label
    Friend WithEvents txtTripLevels As System.Windows.Forms.TextBox
    Friend WithEvents lblShutdownUnit As System.Windows.Forms.Label
    Friend WithEvents lblAlarmUnit As System.Windows.Forms.Label
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtCut As System.Windows.Forms.TextBox
    Friend WithEvents lblCut As System.Windows.Forms.Label
    Friend WithEvents grpMeasurements As System.Windows.Forms.GroupBox
    Friend WithEvents rdbRMS As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPeak As System.Windows.Forms.RadioButton
    Friend WithEvents lblFRUnit As System.Windows.Forms.Label
    Friend WithEvents txtFullScale As System.Windows.Forms.TextBox
    Friend WithEvents lblFullScale As System.Windows.Forms.Label
    Friend WithEvents grpModel As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSensorTypeInp As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnModelOK As System.Windows.Forms.Button
    Friend WithEvents cmbModel As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlAboutHelp As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCloseHelp As System.Windows.Forms.Button
    Friend WithEvents mnuConfig As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTempCreate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCurrConfig As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDiagnostics As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStart As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOverview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowHelp As System.Windows.Forms.MenuItem
    Friend WithEvents rdbEnergized As System.Windows.Forms.RadioButton
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox

#End Region

#Region "ARRAYlISTS"

    ''' <summary>
    ''' A class-level Dim is Private by default, and these ArrayLists stay Nothing until assigned.
    ''' Calling a member on one before that throws NullReferenceException.
    ''' </summary>
    Dim arrSensorTypes As ArrayList
    Dim arrUnits As ArrayList
    ''' <summary>
    ''' The explicit False matches the default value every Boolean field already gets.
    ''' </summary>
    Private blFlag As Boolean = False
    ''' <summary>
    ''' blDeviceFound has no initializer, so it reads False until set.
    ''' </summary>
    Private blDeviceFound As Boolean
    ''' <summary>
    ''' cnt is an Int32, so incrementing it past Int32.MaxValue throws OverflowException when
    ''' overflow checking is on, which is the VB default.
    ''' </summary>
    Private cnt As Int32 = 0
    Private templateName As String


    ''' <summary>
    ''' These three ArrayLists sit beside arrUnits, and they too are Nothing until created.
    ''' </summary>
    Private arrAccUnits As ArrayList
    Private arrVelUnits As ArrayList
    Private arrTransUnits As ArrayList
    ''' <summary>
    ''' String fields without an initializer start as Nothing, not String.Empty. Comparing one with
    ''' = "" is still True in VB, but calling a method on it throws.
    ''' </summary>
    Private strUnit As String
    ''' <summary>
    ''' blOverViewSelected starts False.
    ''' </summary>
    Private blOverViewSelected As Boolean
    Private blLoadTemp As Boolean ' To check if loading template

#End Region

#Region "BOOLEAN FLAGS"

    ''' <summary>
    ''' This flag starts False, so until it is set the code treats no decimal point as present.
    ''' </summary>
    Private blDecimal As Boolean 'Flag for checking a decimal is already present
    Private strSensorType As String
    Private strUnitSelected As String
    Private strMeasurementUnit As String
    Private strSensUnit As String
    Private strLoad As String

#End Region

#Region "SORTED lists"
    ''' <summary>
    ''' SortedList keeps its entries ordered by key. Add throws ArgumentException on a duplicate
    ''' key, while assigning through the indexer replaces the existing value.
    ''' </summary>
    Dim srtlUnits As SortedList

    ''' <summary>
    ''' srtlMeasurement is also Nothing until a SortedList is created for it.
    ''' </summary>
    Dim srtlMeasurement As SortedList
#End Region


#Region "Global Objects"

    ''' <summary>
    ''' These object fields start as Nothing and must be assigned before any member is called on
    ''' them.
    ''' </summary>
    Private objGlobal As Common.clsGlobal
    Private objConstant As Common.clsConstants
    ''' <summary>
    ''' objFrmNotes is declared but not created here, so a frmNotes instance has to be constructed
    ''' before use.
    ''' </summary>
    Dim objFrmNotes As frmNotes


#End Region

#Region "TIMED PROGRESS"

    ''' <summary>
    ''' A Thread object cannot be started a second time after it has run, so running the work again
    ''' needs a new Thread assigned to the field.
    ''' </summary>
    Dim timedProgress As Threading.Thread
    ''' <summary>
    ''' configProgress is a separate Thread field from timedProgress, so the two can be tracked
    ''' independently.
    ''' </summary>
    Dim configProgress As Threading.Thread
#End Region

#Region "WMI object"

    ''' <summary>
    ''' WqlEventQuery comes from System.Management and describes a WMI event subscription. It has no
    ''' effect until a watcher is given the query and started.
    ''' </summary>
    Private q As WqlEventQuery

#End Region

    ''' <summary>
    ''' These Double fields default to 0.0 until assigned. Parsing text into a Double with
    ''' Double.Parse throws FormatException on non-numeric input.
    ''' </summary>
    Dim dblSens As Double
    Dim dblFS As Double
    Dim dblTrip As Double
    Dim dblShut As Double
    Dim dblPower As Double
    Dim dblTripDelay As Double
    ''' <summary>
    ''' dblLower is set to 0 explicitly, which is the same value the other Double fields get by
    ''' default.
    ''' </summary>
    Dim dblLower As Double = 0
    ''' <summary>
    ''' dblMin and dblMax start at 0.0, so any range check made before they are assigned sees an
    ''' empty range from 0 to 0.
    ''' </summary>
    Dim dblMin As Double
    Dim dblMax As Double

    ''' <summary>
    ''' blCleared has no initializer and reads False until set.
    ''' </summary>
    Dim blCleared As Boolean
    ''' <summary>
    ''' blCustom and blMCSelected start False explicitly.
    ''' </summary>
    Dim blCustom As Boolean = False
    ''' <summary>
    ''' blLoaded starts False.
    ''' </summary>
    Private blLoaded As Boolean
    Dim blMCSelected As Boolean = False
    ''' <summary>
    ''' blFromApply starts False, so code reading it sees False unless something has set it first.
    ''' </summary>
    Dim blFromApply As Boolean = False

#Region "Error msgs"
    'Model number and SensorTyoe in vibration switch and selected are different.so selected ModelNumber &Type should be same to send configuration to the switch
    'Model number and SensorTyoe in vibration switch and selected are different. so selected ModelNumber &Type should be same to get the Latest Configuration from the switch
    Const ERROR_MSG_LOAD As String = "Model number and Sensor Type in vibration switch are {0} and {1}. Please select the same to get latest configuration from switch."
    'Model number and SensorTyoe in vibration switch and selected are different.so selected ModelNumber &Type should be same to get the Latest Configuration
    Const TEMPLATE_MSG_LOAD As String = "Model number and Sensor Type in vibration switch are {0} and {1}. Please select valid template."
#End Region

    ''' <summary>
    ''' objFrmSensorType is Nothing until a frmSensorType is created and assigned.
    ''' </summary>
    Private objFrmSensorType As frmSensorType
    ''' <summary>
    ''' strDIGIT starts as String.Empty rather than Nothing, so string methods can be called on it
    ''' before any assignment without a null check.
    ''' </summary>
    Private strDIGIT As String = String.Empty

End Class
