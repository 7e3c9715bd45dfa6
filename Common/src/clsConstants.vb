''' <summary>
''' The fixed texts and numbers of the program: the template labels that SaveIntoFile writes and
''' LoadValuesFromFile compares, the names of sensors, units and diagnostic choices, and captions.
''' </summary>
Public Class clsConstants

#Region " Template labels "
    ''' <summary>
    ''' LoadValuesFromFile selects on these texts, so each must equal the label SaveIntoFile writes
    ''' before the colon; changing one stops saved templates from loading that setting.
    ''' </summary>
    Public Const g_strModel As String = "Model"
    Public Const g_strType As String = "Type"
    Public Const g_strMeasUnit As String = "Measurement Unit"
    Public Const g_strCustom As String = "Custom"
    Public Const g_strUnitSens As String = "Sensitivity Unit"
    Public Const g_strIntegration As String = "Integration"
    Public Const g_strSens As String = "Sensitivity"
    Public Const g_strLoadRes As String = "Load Resistance"
    Public Const g_strLowerR As String = "Lower Range"
    Public Const g_strFull As String = "Full Scale"
    Public Const g_strAlLevel As String = "Alarm Level"
    Public Const g_strShutLvl As String = "Shut Down Level"
    Public Const g_strTripDl As String = "Trip Time Delay"
    Public Const g_strPowerDl As String = "Power Up Delay"
    ''' <summary>
    ''' Also the text stored in clsCommon.g_strLatching; SaveIntoFile and SendValues treat only this
    ''' exact text as latching.
    ''' </summary>
    Public Const g_strLatch As String = "Latching"
    ''' <summary>
    ''' Likewise the g_strEnergy value that means energized.
    ''' </summary>
    Public Const g_strEnergized As String = "Energized"
    Public Const g_strPeakRms As String = "RMS / Peak"
    Public Const g_strNote1 As String = "Note1"
    Public Const g_strNote2 As String = "Note2"
    Public Const g_strNote3 As String = "Note3"
    Public Const g_strNote4 As String = "Note4"
#End Region

#Region " Sensors "
    ''' <summary>
    ''' These six are listed in the same order in clsDriverCommands and arrSensorsForCompare, so a
    ''' position gives sensor codes 1 to 6 in both directions; reordering changes the codes sent.
    ''' </summary>
    Public Const g_strInternalAcc As String = "Internal Accelerometer"
    Public Const g_strCCAcc As String = "External Accelerometer"
    Public Const g_strCCVelSensor As String = "Piezo Velocity Sensor"
    Public Const g_strMCVelocity As String = "Electrodynamic Velocity Sensor"
    Public Const g_strMCVel As String = "5485 Velocity Sensor"
    Public Const g_strTrans As String = "4-20 mA Transmitter"
#End Region

#Region " Units and settings "
    ''' <summary>
    ''' A unit's code is its position in the unit array of clsDriverCommands, so g gives 01 and mA
    ''' gives 06; a text not found there gives 00.
    ''' </summary>
    Public Const g_strG As String = "g"
    Public Const g_strMss As String = "m/s²"
    Public Const g_strIps As String = "in/s"
    Public Const g_strMms As String = "mm/s"
    Public Const g_strImps As String = "Imps"
    Public Const g_strMa As String = "mA"
    Public Const g_strNotAppl As String = "N/A"
    Public Const g_strSensUnit As String = "mV"
    ''' <summary>
    ''' SendValues sends 02 for this value and 01 for g_strPeak.
    ''' </summary>
    Public Const g_strRms As String = "RMS"
    Public Const g_strPeak As String = "True Peak"
    Public Const g_strNonLatch As String = "Non Latching"
    Public Const g_strNonEnergy As String = "Non Energized"
#End Region

#Region " Diagnostics "
    ''' <summary>
    ''' Diagnostic_Display, Diagnostic_Key and Diagnostic_Current compare the chosen text with
    ''' these; a key or current text not listed sends no code, and a display text other than All On
    ''' or All Off sends 03.
    ''' </summary>
    Public Const g_strAllOn As String = "All On"
    Public Const g_strAllOff As String = "All Off"
    Public Const g_strMenu As String = "Menu"
    Public Const g_strEnter As String = "Enter"
    Public Const g_strDown As String = "Down"
    Public Const g_strRight As String = "Right"
    Public Const g_strFour As String = "4 mA"
    Public Const g_strEight As String = "8 mA"
    Public Const g_strTwelve As String = "12 mA"
    Public Const g_strSixteen As String = "16 mA"
    Public Const g_strTwenty As String = "20 mA"
#End Region

#Region " Captions, files and limits "
    Public Const g_strCapFs As String = "Full Scale"
    Public Const g_strCaptionFull As String = "Upper Range"
    Public Const g_strCaptionLow As String = "Lower Range"
    Public Const g_strLogoName As String = "logo.png"
    ''' <summary>
    ''' Has no trailing separator, so a caller must add one before a file name such as
    ''' g_strLogoName.
    ''' </summary>
    Public Shared ReadOnly g_strPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
    Public Const g_dblSensitivity_For_FS_Calculation As Double = 5000
    Public Const g_dblFullScale_In_g_For_Comparison_2 As Double = 50
    Public Const g_dblFullScale_In_mss_For_Comparison_2 As Double = 500
#End Region

End Class
