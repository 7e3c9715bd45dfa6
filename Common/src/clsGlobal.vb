' Provides the configuration tool's shared logic for one switch. It checks entered values against
' ranges, saves the shared settings to a text template and reloads them, writes those settings to
' the device or reads them back over serial, runs diagnostic commands and finds the serial port.
' Every device exchange goes through SendToSwitch, which opens a fresh connection, sends one
' pipe-delimited frame, reads and logs the reply, and retries. Working values live in shared
' clsCommon fields: LoadValuesFromFile and ParseConfiguration fill them, SaveIntoFile and
' SendValues read them, and the Validate methods publish their limits through g_dblMin and
' g_dblMax.
Imports System.Management
Imports System.IO
Imports System.Text
Imports System.Collections.ArrayList
Imports System.Text.RegularExpressions
Imports Driver

Public Class clsGlobal
    Dim objConstant As New clsConstants
    Dim objCommon As New clsCommon

    ''' <summary>
    ''' Replaced by a new serial driver at the start of every SendToSwitch call, so no connection
    ''' object outlives a single exchange.
    ''' </summary>
    Dim objDriver As Driver.clsSendCommRS232
    ''' <summary>
    ''' Created anew on each Parameter call and used to map device codes back to the names kept in
    ''' clsCommon.
    ''' </summary>
    Dim objCommand As clsDriverCommands

#Region " VARIABLE DECLARATIONS "

    ''' <summary>
    ''' Sensor types offered for selection. It is Nothing until FillSensorInputType, FillSensorType
    ''' or Reload_SensorArray builds it, and the last two shrink it to the internal type alone or to
    ''' the other five.
    ''' </summary>
    Public arrSensorTypes As ArrayList
    ''' <summary>
    ''' Fixed reference order of the six sensor types, filled by the constructor. SendValues turns a
    ''' type's position here into its wire code, so reordering these entries changes what is sent to
    ''' the device.
    ''' </summary>
    Public arrSensorsForCompare As ArrayList
    ''' <summary>
    ''' Unit lists built by PopulateUnitLists; each stays Nothing until that method runs.
    ''' </summary>
    Public arrAccUnits As ArrayList
    Public arrVelUnits As ArrayList
    Public arrTransUnits As ArrayList
    Public arrMeasureUnits As ArrayList
    ''' <summary>
    ''' Starts with a blank entry, then the values that FindLoadResistance maps to a load
    ''' resistance.
    ''' </summary>
    Public arrSensitivity As ArrayList
    ''' <summary>
    ''' Looked up by GetMessage. Keys such as ERROR_OCCUR and SEND_FAIL supply the text of the
    ''' exceptions raised throughout this class.
    ''' </summary>
    Public objResource As New System.Resources.ResourceManager("Common.NormevexRes", Reflection.Assembly.GetExecutingAssembly())

    ''' <summary>
    ''' The reader is a field so that the Catch in LoadValuesFromFile can close it after a failed
    ''' parse.
    ''' </summary>
    Dim oWriter As StreamWriter
    Dim oReader As StreamReader
    ''' <summary>
    ''' ValidateWithReg rejects any text in which one or more digits or plus signs are directly
    ''' followed by a minus, such as "5-" or "12-3". A leading minus such as "-5" does not match.
    ''' </summary>
    Dim objReg As New Regex("[+\d]+[-]")
    Private objRegOneDigit As New Regex("[+\d]+[.][+\d]+[+\d]")
    Dim objReg2 As New Regex("[+\d]+[.]+[-]")
    ''' <summary>
    ''' A character class that holds only the slash and the caret, so it matches any text containing
    ''' either one.
    ''' </summary>
    Private objSlash As New Regex("[/^//]")
    ''' <summary>
    ''' Shared frame buffer for SendNote and the diagnostic methods; each resets it before building
    ''' its own frame. SendToSwitch's parameter of the same name shadows it.
    ''' </summary>
    Dim strCommand As String

#End Region
    ''' <summary>
    ''' Builds the comparison list that SendValues depends on and fixes the log path once. Every
    ''' message from this instance therefore goes to the file named for the day of construction,
    ''' even if the instance lives past midnight.
    ''' </summary>
    Sub New()
        FillSensorInputTypeForComparison()

        Dim strFileName As String = String.Empty
        Dim log As Date = DateTime.Now

        ' The file sits under the user's application-data folder. The date part gives one log file
        ' per calendar day.
        Dim strLogFile As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Normevex\PRO Configuration\Normevex_Config" + Format(log, "MM-dd-yyy") + ".log"

        ' FILENAME is public, so a caller can send later log lines elsewhere by assigning it.
        FILENAME = strLogFile
    End Sub


    ''' <summary>
    ''' Opened and closed inside each WriteLogFile call, so no handle on the log file stays open
    ''' between messages.
    ''' </summary>
    Public objStreamWriter As StreamWriter
    Public FILENAME As String

    ''' <summary>
    ''' Appends one line per call. File.AppendText creates the file when it is missing, but its
    ''' folder must already exist or the call throws. SendToSwitch calls this for every frame sent
    ''' and every reply read.
    ''' </summary>
    Public Sub WriteLogFile(ByVal strMsg As String)
        'Create a new text file.

        objStreamWriter = File.AppendText(FILENAME)

        objStreamWriter.WriteLine(strMsg)

        objStreamWriter.Close()
    End Sub

    ''' <summary>
    ''' Holds all six types in the same order as arrSensorsForCompare. Each call replaces the list
    ''' rather than appending to it.
    ''' </summary>
    Public Sub FillSensorInputType()
        arrSensorTypes = New ArrayList
        arrSensorTypes.Add(clsConstants.g_strInternalAcc)
        arrSensorTypes.Add(clsConstants.g_strCCAcc)
        arrSensorTypes.Add(clsConstants.g_strCCVelSensor)
        arrSensorTypes.Add(clsConstants.g_strMCVelocity)
        arrSensorTypes.Add(clsConstants.g_strMCVel)
        arrSensorTypes.Add(clsConstants.g_strTrans)
    End Sub

    ''' <summary>
    ''' Rebuilds every unit list from scratch. The transmitter list holds g_strG, g_strMss, g_strIps
    ''' and g_strMms, plus g_strImps, g_strMa and g_strCustom.
    ''' </summary>
    Public Sub PopulateUnitLists()
        arrAccUnits = New ArrayList
        arrAccUnits.Add(clsConstants.g_strG)
        arrAccUnits.Add(clsConstants.g_strMss)

        arrVelUnits = New ArrayList
        arrVelUnits.Add(clsConstants.g_strIps)
        arrVelUnits.Add(clsConstants.g_strMms)

        arrTransUnits = New ArrayList
        arrTransUnits.Add(clsConstants.g_strG)
        arrTransUnits.Add(clsConstants.g_strMss)
        arrTransUnits.Add(clsConstants.g_strIps)
        arrTransUnits.Add(clsConstants.g_strMms)
        arrTransUnits.Add(clsConstants.g_strImps)
        arrTransUnits.Add(clsConstants.g_strMa)
        arrTransUnits.Add(clsConstants.g_strCustom)

        arrSensitivity = New ArrayList
        arrSensitivity.Add(String.Empty)
        arrSensitivity.Add("105")
        arrSensitivity.Add("145")
        arrSensitivity.Add("150")
        arrSensitivity.Add("200")

    End Sub

    ''' <summary>
    ''' Bounds are inclusive. They depend on the unit, and for g_strG also on the sensor: 10 to 110
    ''' for g_strInternalAcc and g_strCCAcc, 15 to 35 for other non-transmitter sensors, and
    ''' anything for the transmitter. Other units ignore the sensor, and a unit that matches no
    ''' check returns True. Example: g_strIps with 90 fails the 100 to 500 range and returns False;
    ''' with 100 it returns True.
    ''' </summary>
    Public Function ValidateSensitivity(ByVal strUnit As String, ByVal dblSens As Double, ByVal strSensor As String) As Boolean
        Try
            If strUnit = clsConstants.g_strG Then
                If strSensor = clsConstants.g_strTrans Then
                    'Device Modification starts
                    Return True
                ElseIf strSensor = clsConstants.g_strInternalAcc Then

                    If dblSens < 10 Or dblSens > 110 Then
                        Return False
                    End If
                ElseIf strSensor = clsConstants.g_strCCAcc Then
                    If dblSens < 10 Or dblSens > 110 Then
                        Return False
                    End If
                Else
                    If dblSens < 15 Or dblSens > 35 Then
                        Return False
                    End If
                End If
            End If

            ' A transmitter with g_strNotAppl returns here. Any other sensor with that unit also
            ' reaches the final Return True, because no later check matches that unit.
            If strUnit = clsConstants.g_strNotAppl Then
                If strSensor = clsConstants.g_strTrans Then
                    Return True
                End If
            End If


            ' The g_strMss range is 1 to 11.2 for every sensor: 11.2 passes and 11.21 fails.
            If strUnit = clsConstants.g_strMss Then
                If dblSens < 1 Or dblSens > 11.2 Then
                    Return False
                End If
            End If

            If strUnit = clsConstants.g_strIps Then
                If dblSens < 100 Or dblSens > 500 Then
                    Return False
                End If
            End If

            ' The g_strMms range is 3.9 to 19.7; 3.8 returns False.
            If strUnit = clsConstants.g_strMms Then
                If dblSens < 3.9 Or dblSens > 19.7 Then
                    Return False
                End If
            End If

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException("Error in validating sensitivity")
        End Try
    End Function

    ''' <summary>
    ''' Sets a lower limit on full scale for g_strIps (0.8) and g_strMms (20). Other units, and
    ''' sensors outside the Case list, pass. The limit is written to clsCommon.g_dblMin whenever the
    ''' unit matches, pass or fail, so a caller can show it. Example: ips with 0.5 returns False
    ''' with g_dblMin at 0.8; 0.8 itself passes.
    ''' </summary>
    Public Function ValidateFRforMinimum(ByVal strSensor As String, ByVal strUnit As String, ByVal dblFullScale As Double, ByRef dblMinVal As Double) As Boolean
        Try
            Dim dblMin As Double

            Select Case strSensor
                Case clsConstants.g_strInternalAcc, clsConstants.g_strMCVelocity, clsConstants.g_strMCVel, clsConstants.g_strCCVelSensor, clsConstants.g_strTrans, clsConstants.g_strCCAcc, clsConstants.g_strCCVelSensor

                    If strUnit = clsConstants.g_strIps Then
                        clsCommon.g_dblMin = 0.8

                        If dblFullScale < 0.8 Then
                            dblMin = 0.8
                            clsCommon.g_dblMin = 0.8
                            Return False
                        End If
                    End If

                    If strUnit = clsConstants.g_strMms Then
                        clsCommon.g_dblMin = 20

                        If dblFullScale < 20 Then
                            dblMin = 20
                            clsCommon.g_dblMin = 20
                            Return False
                        End If
                    End If
            End Select

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException("Error in validating full scale")
        End Try
    End Function

    ''' <summary>
    ''' The first argument is compared with sensor-type constants. For the four listed types the
    ''' minimum is 5, published through g_dblMin and, on failure, through dblMinVal. Example: 4.9
    ''' returns False with dblMinVal = 5, and 5 passes. Unlisted types pass and leave g_dblMin
    ''' unchanged.
    ''' </summary>
    Public Function ValidateFRMin_G(ByVal strSensUnit As String, ByVal dblFullScale As Double, ByRef dblMinVal As Double) As Boolean
        Try
            Select Case strSensUnit
                'device modification starts
                Case clsConstants.g_strInternalAcc, clsConstants.g_strCCVelSensor, clsConstants.g_strCCAcc, clsConstants.g_strTrans
                    clsCommon.g_dblMin = 5
                    If dblFullScale < 5 Then
                        dblMinVal = 5
                        clsCommon.g_dblMin = dblMinVal
                        Return False
                    End If
            End Select


            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try

    End Function

    ''' <summary>
    ''' The minimum is 50 for the four listed sensor types. For example, 49.9 returns False with
    ''' dblMinVal = 50.
    ''' </summary>
    Public Function ValidateFRMin_Mss(ByVal strSensUnit As String, ByVal dblFullScale As Double, ByRef dblMinVal As Double) As Boolean
        Try
            Select Case strSensUnit
                Case clsConstants.g_strCCAcc, clsConstants.g_strCCVelSensor, clsConstants.g_strTrans, clsConstants.g_strInternalAcc
                    clsCommon.g_dblMin = 50
                    If dblFullScale < 50 Then
                        dblMinVal = 50
                        clsCommon.g_dblMin = 50
                        Return False
                    End If
            End Select
            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Only the transmitter type has a floor, 16. ValidateFRMax_Imps caps the same type at 16, so a
    ''' transmitter full scale that must pass both checks is exactly 16.
    ''' </summary>
    Public Function ValidateFRMin_Imp(ByVal strSensUnit As String, ByVal dblFullScale As Double, ByRef dblMinVal As Double) As Boolean
        Try
            If strSensUnit = clsConstants.g_strTrans Then
                clsCommon.g_dblMin = 16
                If dblFullScale < 16 Then
                    dblMinVal = 16
                    clsCommon.g_dblMin = 16
                    Return False
                End If
            End If

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Caps full scale in ips: 3 for the internal type and 5 for the other listed types. g_dblMax
    ''' is set whenever the sensor matches, and dblMaxVal only on failure. Example: the internal
    ''' sensor with 3.5 returns False with dblMaxVal = 3. Unlisted types pass.
    ''' </summary>
    Public Function ValidateFRMax_ips(ByVal strSensor As String, ByVal dblFullScale As Double, ByRef dblMaxVal As Double) As Boolean
        Try
            Select Case strSensor
                Case clsConstants.g_strInternalAcc
                    clsCommon.g_dblMax = 3
                    If dblFullScale > 3 Then
                        dblMaxVal = 3
                        clsCommon.g_dblMax = 3
                        Return False
                    End If

                Case clsConstants.g_strMCVelocity, clsConstants.g_strMCVel, clsConstants.g_strCCVelSensor, clsConstants.g_strCCAcc, clsConstants.g_strTrans
                    clsCommon.g_dblMax = 5
                    If dblFullScale > 5 Then
                        dblMaxVal = 5
                        clsCommon.g_dblMax = 5
                        Return False
                    End If

            End Select

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try


    End Function

    ''' <summary>
    ''' Caps in mm/s: 76 for the internal type and 127 for the other listed types. For example, 127
    ''' passes and 127.1 fails.
    ''' </summary>
    Public Function ValidateFRMax_Mms(ByVal strSensor As String, ByVal dblFullScale As Double, ByRef dblMaxVal As Double) As Boolean
        Try
            Select Case strSensor
                Case clsConstants.g_strInternalAcc
                    clsCommon.g_dblMax = 76
                    If dblFullScale > 76 Then
                        dblMaxVal = 76
                        clsCommon.g_dblMax = 76
                        Return False
                    End If
                Case clsConstants.g_strMCVelocity, clsConstants.g_strMCVel, clsConstants.g_strCCVelSensor, clsConstants.g_strCCAcc, clsConstants.g_strTrans, clsConstants.g_strCCAcc, clsConstants.g_strCCVelSensor

                    clsCommon.g_dblMax = 127
                    If dblFullScale > 127 Then
                        dblMaxVal = 127
                        clsCommon.g_dblMax = 127
                        Return False
                    End If
            End Select

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try

    End Function

    ''' <summary>
    ''' A g ceiling applies only to the internal type (10) and the transmitter (50). Every other
    ''' type returns True here and leaves g_dblMax unchanged.
    ''' </summary>
    Public Function ValidateFRMax_G(ByVal strSensor As String, ByVal dblFullScale As Double, ByRef dblMaxVal As Double) As Boolean
        Try
            Select Case strSensor
                Case clsConstants.g_strInternalAcc
                    clsCommon.g_dblMax = 10
                    If dblFullScale > 10 Then
                        dblMaxVal = 10
                        clsCommon.g_dblMax = 10
                        Return False
                    End If
                Case clsConstants.g_strTrans
                    clsCommon.g_dblMax = 50
                    If dblFullScale > 50 Then
                        dblMaxVal = 50
                        clsCommon.g_dblMax = 50
                        Return False
                    End If

            End Select

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try

    End Function

    ''' <summary>
    ''' Caps in g_strMss units: 100 for the internal type and 500 for the transmitter. Other types
    ''' pass unchecked.
    ''' </summary>
    Public Function ValidateFRMax_Mss(ByVal strSensor As String, ByVal dblFullScale As Double, ByRef dblMaxVal As Double) As Boolean
        Try
            Select Case strSensor
                Case clsConstants.g_strInternalAcc
                    clsCommon.g_dblMax = 100
                    If dblFullScale > 100 Then
                        dblMaxVal = 100
                        clsCommon.g_dblMax = 100
                        Return False
                    End If
                Case clsConstants.g_strTrans
                    clsCommon.g_dblMax = 500
                    If dblFullScale > 500 Then
                        dblMaxVal = 500
                        clsCommon.g_dblMax = 500
                        Return False
                    End If

            End Select

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try

    End Function

    ''' <summary>
    ''' This cap of 16 applies to the transmitter only. Any other type returns True without touching
    ''' g_dblMax, so that field keeps any earlier limit.
    ''' </summary>
    Public Function ValidateFRMax_Imps(ByVal strSensor As String, ByVal dblFullScale As Double, ByRef dblMaxVal As Double) As Boolean
        Try
            If strSensor = clsConstants.g_strTrans Then
                clsCommon.g_dblMax = 16
                If dblFullScale > 16 Then
                    dblMaxVal = 16
                    clsCommon.g_dblMax = 16
                    Return False
                End If
            End If

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Looks the key up in the resource set. GetString yields Nothing for an unknown key, and VB's
    ''' = treats Nothing as equal to an empty string, so a missing or blank entry becomes a "Message
    ''' not found" text that names the key. Any lookup failure becomes an ApplicationException with
    ''' no message.
    ''' </summary>
    Public Function GetMessage(ByVal strMsg As String) As String
        Try
            Dim strTextToPick As String
            strTextToPick = objResource.GetString(strMsg)
            If strTextToPick = String.Empty Or strTextToPick = "" Then
                strTextToPick = "Message not found for the code " & strMsg
            End If

            Return strTextToPick

        Catch exp As Exception
            Throw New System.ApplicationException()
        End Try
    End Function


    ''' <summary>
    ''' Writes the shared clsCommon settings as "Label: value" lines, one per setting. The first
    ''' label must match clsConstants.g_strModel, because LoadValuesFromFile rejects a file whose
    ''' first key differs. The file is appended to, not replaced, so saving to an existing file adds
    ''' a second block after the first.
    ''' </summary>
    Public Function SaveIntoFile(ByVal strFile As String) As Boolean
        Try
            Dim strLine As String = String.Empty

            oWriter = File.AppendText(strFile)

            ' The model is read from g_strModelSelected here, but LoadValuesFromFile stores it
            ' into g_strModelNo.
            strLine = clsCommon.g_strModelSelected
            oWriter.WriteLine("Model: " & strLine)

            strLine = clsCommon.g_strSensorIpType
            oWriter.WriteLine("Type: " & strLine)

            strLine = clsCommon.g_strMeasurementUnit
            oWriter.WriteLine("Measurement Unit: " & strLine)

            ' Booleans are written with ToString, giving True or False, which matches the loader's
            ' comparisons with "True" and its CBool.
            strLine = clsCommon.g_blCustomSelected.ToString
            oWriter.WriteLine("Custom: " & strLine)

            strLine = clsCommon.g_strSensUnit
            oWriter.WriteLine("Sensitivity Unit: " & strLine)

            strLine = clsCommon.g_blIntegration.ToString
            oWriter.WriteLine("Integration: " & strLine)

            strLine = clsCommon.g_dblSensitivity.ToString
            oWriter.WriteLine("Sensitivity: " & strLine)

            strLine = clsCommon.g_strLoadResi
            oWriter.WriteLine("Load Resistance: " & strLine)

            strLine = clsCommon.g_dblLower.ToString
            oWriter.WriteLine("Lower Range: " & strLine)

            strLine = clsCommon.g_dblFullScale.ToString
            oWriter.WriteLine("Full Scale: " & strLine)

            strLine = clsCommon.g_dblAlarmLvl.ToString
            oWriter.WriteLine("Alarm Level: " & strLine)

            strLine = clsCommon.g_dblShutLvl.ToString
            oWriter.WriteLine("Shut Down Level: " & strLine)

            strLine = clsCommon.g_dblTripTime.ToString
            oWriter.WriteLine("Trip Time Delay: " & strLine)

            strLine = clsCommon.g_dblPower.ToString
            oWriter.WriteLine("Power Up Delay: " & strLine)

            ' Latching and Energized are stored as True/False, derived by comparing the string
            ' settings with their constants. Any value other than the constant, including an empty
            ' one, is written as False.
            strLine = "Latching: "
            If clsCommon.g_strLatching = clsConstants.g_strLatch Then
                strLine = strLine & "True"
            Else
                strLine = strLine & "False"
            End If
            oWriter.WriteLine(strLine)

            strLine = "Energized: "
            If clsCommon.g_strEnergy = clsConstants.g_strEnergized Then
                strLine = strLine & "True"
            Else
                strLine = strLine & "False"
            End If
            oWriter.WriteLine(strLine)

            strLine = clsCommon.g_strRms
            oWriter.WriteLine("RMS / Peak: " & strLine)

            strLine = clsCommon.g_strNote1
            oWriter.WriteLine("Note1: " & strLine)

            strLine = clsCommon.g_strNote2
            oWriter.WriteLine("Note2: " & strLine)

            strLine = clsCommon.g_strNote3
            oWriter.WriteLine("Note3: " & strLine)

            strLine = clsCommon.g_strNote4
            oWriter.WriteLine("Note4: " & strLine)


            oWriter.Close()
            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Reads a template line by line. The text before the first colon is the key, the text from two
    ''' characters after the colon onward is the value, and the key picks which clsCommon field
    ''' receives it. Unknown keys are ignored, and a repeated key keeps its last value. Any error
    ''' closes the reader and surfaces as FileLoadException "Invalid Template": a missing file, a
    ''' line without a colon, or a number that won't parse.
    ''' </summary>
    Public Function LoadValuesFromFile(ByVal strFile As String) As Boolean

        Try

            Dim strMemory, strLine, strFromFile, strToFill As String
            Dim iLine As Integer = 0
            Dim iCnt As Integer = 0
            Dim iLoop As Integer = 0

            strMemory = String.Empty
            strLine = String.Empty
            strFromFile = String.Empty
            strToFill = String.Empty

            oReader = File.OpenText(strFile)
            While oReader.Peek() <> -1

                strLine = oReader.ReadLine()
                strFromFile = String.Empty
                iCnt = 0

                ' Scans to the first colon. On a line lacking one, or an empty line, the index
                ' runs past the end, and the resulting exception becomes "Invalid Template".
                While strLine(iCnt) <> ":"
                    strFromFile = strFromFile & strLine(iCnt)
                    iCnt = iCnt + 1
                End While


                ' Only the first line is checked, so a file is recognised as a template by its
                ' leading model key alone.
                If iLoop = 0 Then
                    If strFromFile <> clsConstants.g_strModel Then
                        Throw New System.IO.FileLoadException("Invalid Template")
                    End If
                End If

                ' Skips the colon and the single space that SaveIntoFile writes after it. Example:
                ' "Full Scale: 12.5" gives the key "Full Scale" and the value "12.5", while
                ' "Note1: " gives an empty value. Later colons stay in the value.
                iCnt = iCnt + 2
                While iCnt < strLine.Length
                    strToFill = strToFill & strLine(iCnt)
                    iCnt = iCnt + 1
                End While

                Select Case strFromFile
                    Case clsConstants.g_strModel
                        clsCommon.g_strModelNo = strToFill

                    Case clsConstants.g_strType
                        clsCommon.g_strSensorIpType = strToFill

                    Case clsConstants.g_strUnitSens
                        clsCommon.g_strSensUnit = strToFill

                    Case clsConstants.g_strMeasUnit
                        clsCommon.g_strMeasurementUnit = strToFill

                    Case clsConstants.g_strCustom
                        ' Any value other than "True" clears the flag.
                        If strToFill = "True" Then
                            clsCommon.g_blCustomSelected = True
                        Else
                            clsCommon.g_blCustomSelected = False
                        End If

                    Case clsConstants.g_strSens
                        clsCommon.g_dblSensitivity = Convert.ToDouble(strToFill)

                    Case clsConstants.g_strLoadRes
                        clsCommon.g_strLoadResi = strToFill

                    Case clsConstants.g_strFull
                        clsCommon.g_dblFullScale = Convert.ToDouble(strToFill)

                    Case clsConstants.g_strAlLevel
                        clsCommon.g_dblAlarmLvl = Convert.ToDouble(strToFill)

                    Case clsConstants.g_strShutLvl
                        clsCommon.g_dblShutLvl = Convert.ToDouble(strToFill)

                    Case clsConstants.g_strTripDl
                        clsCommon.g_dblTripTime = Convert.ToDouble(strToFill)

                    Case clsConstants.g_strPowerDl
                        clsCommon.g_dblPower = Convert.ToDouble(strToFill)

                    ' Stores the literal strings "Latching" and "Non Latching". SaveIntoFile and
                    ' SendValues compare g_strLatching with clsConstants.g_strLatch, so the
                    ' latching setting survives a save-and-load round trip only while the first
                    ' literal equals that constant.
                    Case clsConstants.g_strLatch
                        If strToFill = "True" Then
                            clsCommon.g_strLatching = "Latching"
                        Else
                            clsCommon.g_strLatching = "Non Latching"
                        End If

                    Case clsConstants.g_strEnergized
                        If strToFill = "True" Then
                            clsCommon.g_strEnergy = clsConstants.g_strEnergized
                        Else
                            clsCommon.g_strEnergy = clsConstants.g_strNonEnergy
                        End If

                    Case clsConstants.g_strPeakRms
                        clsCommon.g_strRms = strToFill

                    Case clsConstants.g_strNote1
                        clsCommon.g_strNote1 = strToFill

                    Case clsConstants.g_strNote2
                        clsCommon.g_strNote2 = strToFill

                    Case clsConstants.g_strNote3
                        clsCommon.g_strNote3 = strToFill

                    Case clsConstants.g_strNote4
                        clsCommon.g_strNote4 = strToFill

                    Case clsConstants.g_strIntegration
                        ' CBool accepts True/False and numeric text, so "1" loads as True; any
                        ' other text throws and rejects the file.
                        clsCommon.g_blIntegration = CBool(strToFill)

                    Case clsConstants.g_strLowerR
                        clsCommon.g_dblLower = Convert.ToDouble(strToFill)

                End Select

                strFromFile = String.Empty
                strToFill = String.Empty
                iLoop = iLoop + 1

                iCnt = iCnt + 1

            End While

            oReader.Close()

        Catch exp As Exception
            If oReader IsNot Nothing Then oReader.Close()
            Throw New System.IO.FileLoadException("Invalid Template")
        End Try


    End Function

    ''' <summary>
    ''' Pushes the whole configuration in clsCommon to the device as a fixed sequence of frames,
    ''' then commits it with the update frame and finally sends the four notes. Which frames go out
    ''' depends on the sensor type, the custom unit, the load-resistance types, the relay flag and
    ''' the integration flag. A rejected frame sets g_iExceptionNumber to 194, or 196 for notes; a
    ''' connection failure sets 101. Every failure sets g_blSendFail and reaches the caller as an
    ''' ApplicationException, normally with the ERROR_OCCUR text.
    ''' </summary>
    Public Function SendValues() As Boolean
        Dim strCommand As String


        Try

            Dim intPosition As Integer = 0
            Dim strToConvert As String = String.Empty
            Dim strToSend As String = String.Empty

            ' Builds the measurement-unit and sensitivity-unit frames; the remaining frames are
            ' concatenated here from fixed prefixes and values.
            Dim objDriverCommands As clsDriverCommands

            objDriverCommands = New clsDriverCommands

#Region " Send Sensor type "
            ' Each step first writes its progress text to clsCommon.g_strProgressLabel. The
            ' energized, integration and update frames leave the previous label in place.
            clsCommon.g_strProgressLabel = "Sending sensor type..."

            strCommand = "$01|001|01|"

            strToConvert = String.Empty
            ' The wire code is the 1-based position in arrSensorsForCompare with one leading zero.
            ' Example: g_strTrans is sixth, giving "06" and the frame "$01|001|01|06". A type not
            ' in the list makes IndexOf return -1, which gives "00".
            intPosition = arrSensorsForCompare.IndexOf(clsCommon.g_strSensorIpType)
            intPosition = intPosition + 1
            strToConvert = "0" & intPosition.ToString

            strCommand = strCommand & strToConvert

            If SendToSwitch(strCommand, 0, "Sensor Input Type") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Sensor Input Type")
            End If

            ' A 100 ms pause follows each of the configuration frames before the update frame.
            Threading.Thread.Sleep(100)

#End Region

            strCommand = String.Empty

            ' Non-transmitter sensors send the measurement unit, the sensitivity unit and the
            ' sensitivity value. The transmitter skips sensitivity and sends either the custom
            ' unit plus its text or a plain measurement unit.
            If clsCommon.g_strSensorIpType <> clsConstants.g_strTrans Then

#Region " Measurement Unit, Sensitivity Unit, Sensitivity "
                clsCommon.g_strProgressLabel = "Sending Measurement Unit..."
                strCommand = String.Empty

                strCommand = objDriverCommands.CreateStringForMUnit(clsCommon.g_strMeasurementUnit)

                If SendToSwitch(strCommand, 0, "Measurement Unit") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Measurement Unit")
                End If

                Threading.Thread.Sleep(100)

                clsCommon.g_strProgressLabel = "Sending Sensitivity Unit..."
                strCommand = String.Empty

                strCommand = objDriverCommands.FindSensUnit(clsCommon.g_strSensUnit)

                If SendToSwitch(strCommand, 0, "Sensitivity Unit") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Sensitivity Unit")
                End If

                Threading.Thread.Sleep(100)

                clsCommon.g_strProgressLabel = "Sending Sensitivity Value..."
                strCommand = String.Empty

                ' The sensitivity goes out as Double.ToString, so 100 is sent as "100" and 12.5 as
                ' "12.5" under a culture that uses a dot.
                strCommand = "$01|001|03|" & clsCommon.g_dblSensitivity.ToString

                If SendToSwitch(strCommand, 0, "Sensitivity Value") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Sensitivity Value")
                End If

                Threading.Thread.Sleep(100)

#End Region

            Else
#Region " Measurement Unit, Sensitivity Unit, Sensitivity "

                ' For a custom unit the device first receives the custom selector from
                ' CreateStringForMUnit. The unit text then follows in its own "$01|001|08|" frame,
                ' because in custom mode g_strMeasurementUnit holds that text, as Parameter stores
                ' it.
                If clsCommon.g_blCustomSelected = True Then

                    clsCommon.g_strProgressLabel = "Sending Custom Unit..."

                    strCommand = objDriverCommands.CreateStringForMUnit(clsConstants.g_strCustom)

                    If SendToSwitch(strCommand, 0, "Custom Unit") = False Then
                        clsCommon.g_iExceptionNumber = 194
                        Throw New Exception("Ex 194 : Exception occurred in SendValues:Custom Unit")
                    End If

                    Threading.Thread.Sleep(100)

                    strCommand = String.Empty

                    strCommand = "$01|001|08|" & clsCommon.g_strMeasurementUnit

                    If SendToSwitch(strCommand, 0, "Custom Measurement Unit") = False Then
                        clsCommon.g_iExceptionNumber = 194
                        Throw New Exception("Ex 194 : Exception occurred in SendValues:Custom Measurement Unit")
                    End If

                    Threading.Thread.Sleep(100)

                Else
                    clsCommon.g_strProgressLabel = "Sending Measurement Unit..."
                    strCommand = String.Empty

                    strCommand = objDriverCommands.CreateStringForMUnit(clsCommon.g_strMeasurementUnit)

                    If SendToSwitch(strCommand, 0, "Measurement Unit") = False Then
                        clsCommon.g_iExceptionNumber = 194
                        Throw New Exception("Ex 194 : Exception occurred in SendValues:Measurement Unit")
                    End If

                    Threading.Thread.Sleep(100)

                End If
#End Region

            End If

            ' Load resistance is sent only for g_strMCVel and g_strMCVelocity. "10" maps to 01 and
            ' "100" to 02; any other value leaves the frame without a value.
            If clsCommon.g_strSensorIpType = clsConstants.g_strMCVel Or clsCommon.g_strSensorIpType = clsConstants.g_strMCVelocity Then
#Region " Load Resistance "
                clsCommon.g_strProgressLabel = "Sending Load Resistance..."
                strCommand = String.Empty
                strCommand = "$01|001|04|"

                If clsCommon.g_strLoadResi = "10" Then
                    strCommand = strCommand & "01"
                ElseIf clsCommon.g_strLoadResi = "100" Then
                    strCommand = strCommand & "02"
                End If

                strCommand = strCommand

                If SendToSwitch(strCommand, 0, "Load Resistance") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Load Resistance")
                End If

                Threading.Thread.Sleep(100)

#End Region
            End If


#Region " Lower Range,Full Scale Range, Alarm Level, Shutdown Level, Trip Time Delay, Power Up Delay, Relay Type, Energized/Non Energized "
            ' These frames go out for every sensor type, each value being Double.ToString of its
            ' clsCommon field. For example, a lower range of 0 gives "$01|001|06|0".
            clsCommon.g_strProgressLabel = "Sending Lower Range..."
            strCommand = String.Empty

            strCommand = "$01|001|06|" & clsCommon.g_dblLower.ToString
            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Lower Range") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Lower Range")
            End If

            Threading.Thread.Sleep(100)

            clsCommon.g_strProgressLabel = "Sending Full Scale Range..."
            strCommand = String.Empty

            strCommand = "$01|001|07|" & clsCommon.g_dblFullScale.ToString
            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Full Scale Range") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Fullscale Range")
            End If

            Threading.Thread.Sleep(100)

            clsCommon.g_strProgressLabel = "Sending Alarm Level..."
            strCommand = String.Empty

            strCommand = "$01|003|01|" & clsCommon.g_dblAlarmLvl.ToString
            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Alarm Level") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Alarm Level")
            End If

            Threading.Thread.Sleep(100)

            ' The shutdown level is sent only when g_blSingleRelay is False, as CheckRelay sets it
            ' for the DR model strings. The pause after it runs either way.
            If clsCommon.g_blSingleRelay = False Then
                clsCommon.g_strProgressLabel = "Sending Shut Down Level..."
                strCommand = String.Empty

                strCommand = "$01|003|02|" & clsCommon.g_dblShutLvl.ToString
                strCommand = strCommand

                If SendToSwitch(strCommand, 0, "Shut Down Level") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Shutdown Level")
                End If
            End If
            Threading.Thread.Sleep(100)

            clsCommon.g_strProgressLabel = "Sending Trip Time Delay..."
            strCommand = String.Empty

            'Changed trip timedelay and powerup delays commands as per 4-20 docum
            strCommand = "$01|003|03|" & clsCommon.g_dblTripTime.ToString
            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Trip Time Delay") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Trip Time Delay")
            End If

            Threading.Thread.Sleep(100)

            clsCommon.g_strProgressLabel = "Sending Power Up Delay..."
            strCommand = String.Empty

            ' The power-up delay frame has only a two-part prefix before its value, unlike the
            ' three-part prefixes around it.
            strCommand = "$01|004|" & clsCommon.g_dblPower.ToString
            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Power Up Delay") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Power Up Delay")
            End If

            Threading.Thread.Sleep(100)

            clsCommon.g_strProgressLabel = "Sending Relay type..."
            strCommand = String.Empty

            strCommand = "$01|003|05|"

            ' The relay and energized frames send 01 when the setting equals its constant and 02
            ' for anything else, including the empty setting left by ClearData.
            If clsCommon.g_strLatching = clsConstants.g_strLatch Then
                strCommand = strCommand & "01"
            Else
                strCommand = strCommand & "02"
            End If
            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Relay Type") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Relay")
            End If

            Threading.Thread.Sleep(100)

            strCommand = String.Empty

            strCommand = "$01|003|06|"

            If clsCommon.g_strEnergy = clsConstants.g_strEnergized Then
                strCommand = strCommand & "01"
            Else
                strCommand = strCommand & "02"
            End If

            strCommand = strCommand

            If SendToSwitch(strCommand, 0, "Energized") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Energized/NonEnergized")
            End If

            Threading.Thread.Sleep(100)

#End Region

            ' Measurement mode is skipped for the transmitter. A g_strRms equal to the RMS
            ' constant sends 02 and one equal to the peak constant sends 01; any other value
            ' leaves the frame without a code.
            If clsCommon.g_strSensorIpType <> clsConstants.g_strTrans Then
                clsCommon.g_strProgressLabel = "Sending Measurement Mode..."
                strCommand = String.Empty
                strCommand = "$01|002|"

                If clsCommon.g_strRms = clsConstants.g_strRms Then
                    strCommand = strCommand & "02"
                ElseIf clsCommon.g_strRms = clsConstants.g_strPeak Then
                    strCommand = strCommand & "01"
                End If

                strCommand = strCommand

                If SendToSwitch(strCommand, 0, "Measurement Mode") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Measurement Mode")
                End If

                Threading.Thread.Sleep(100)

            End If

            ' Integration has no off frame: the flag only adds this fixed command when it is True.
            If clsCommon.g_blIntegration = True Then
                strCommand = String.Empty
                strCommand = "$01|001|05|08"
                strCommand = strCommand
                If SendToSwitch(strCommand, 0, "Integration") = False Then
                    clsCommon.g_iExceptionNumber = 194
                    Throw New Exception("Ex 194 : Exception occurred in SendValues:Integration")
                End If

                Threading.Thread.Sleep(100)

            End If

            strCommand = String.Empty

            strCommand = "$01|006|00|00"

            ' The update frame waits 2000 ms inside SendToSwitch before its reply is read, and a
            ' further 6 s pause follows before the notes.
            If SendToSwitch(strCommand, 2000, "Update Configuration") = False Then
                clsCommon.g_iExceptionNumber = 194
                Throw New Exception("Ex 194 : Exception occurred in SendValues:Update Configuration")
            End If

            Threading.Thread.Sleep(6000)
#Region " Send Notes "
            ' Each note has its own start prefix, *08| to *11|, and end code, 01 to 04. The note
            ' with end code 04 gets the longest waits in SendNote.
            clsCommon.g_strProgressLabel = "Sending Notes..."
            SendNote(clsCommon.g_strNote1, "*08|", "01")
            SendNote(clsCommon.g_strNote2, "*09|", "02")
            SendNote(clsCommon.g_strNote3, "*10|", "03")
            SendNote(clsCommon.g_strNote4, "*11|", "04")
#End Region

            ' g_blSendFail is cleared only after every frame, notes included, was accepted.
            clsCommon.g_blSendFail = False
            Return True

        Catch exp As ApplicationException
            clsCommon.g_blSendFail = True
            Throw exp

        Catch exp As Exception
            clsCommon.g_blSendFail = True
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try

    End Function

    ''' <summary>
    ''' Sends one note in eight numbered parts between a start prefix and a "$12|001|" end frame.
    ''' Parts 001 to 007 carry seven characters each and part 008 carries one more, so at most 50
    ''' characters go out and the rest of a longer note is dropped. Example: a 10-character note
    ''' sends part 001 with characters 1 to 7, part 002 with characters 8 to 10, and parts 003 to
    ''' 008 empty.
    ''' </summary>
    Public Sub SendNote(ByVal strNote As String, ByVal strStart As String, ByVal strEnd As String)
        Try

            Dim iCnt, iLoop As Integer
            iCnt = 0
            iLoop = 0
            Dim iLen As Integer = 0
            Dim iStep As Integer = 0

            strCommand = String.Empty

            Dim strLine As String = String.Empty

            ' An empty note still sends a start frame with no text, followed directly by the end
            ' frame. On this path the fourth note's end frame waits 20000 ms; on the non-empty
            ' path it waits 5000 ms.
            If strNote = String.Empty Then

                strCommand = String.Empty
                strCommand = strStart & "001|" & strNote

                If SendToSwitch(strCommand, 0, "Start Note") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Start")
                End If

                strCommand = String.Empty
                strCommand = "$12|001|" & strEnd

                If strEnd.Equals("04") Then
                    If SendToSwitch(strCommand, 20000, "End Note") = False Then
                        clsCommon.g_iExceptionNumber = 196
                        Throw New Exception("Ex 196 : Exception occurred in SendNote:End")
                    End If
                Else
                    If SendToSwitch(strCommand, 0, "End Note") = False Then
                        clsCommon.g_iExceptionNumber = 196
                        Throw New Exception("Ex 196 : Exception occurred in SendNote:End")
                    End If
                End If
                Exit Sub
            End If

            iLen = strNote.Length
            iStep = 7

            ' Copies up to iStep characters, stopping early at the end of the note.
            While iCnt < iStep
                If iCnt >= iLen Then
                    Exit While
                End If
                strLine = strLine & strNote(iCnt)
                iCnt = iCnt + 1
            End While


            strCommand = String.Empty
            strCommand = strStart & "001|" & strLine

            If SendToSwitch(strCommand, 0, "First part") = False Then
                clsCommon.g_iExceptionNumber = 196
                Throw New Exception("Ex 196 : Exception occurred in SendNote:First Part")
            End If

            iStep = iStep + 7
            strLine = String.Empty

            ' iCnt never passes the previous iStep, so this test, and each like it below, is
            ' always true. Every part is therefore sent, empty once the note has run out.
            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "002|" & strLine

                If SendToSwitch(strCommand, 0, "Second Part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Second Part")
                End If
            End If

            iStep = iStep + 7
            strLine = String.Empty
            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "003|" & strLine

                If SendToSwitch(strCommand, 0, "Third part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Third Part")
                End If
            End If

            iStep = iStep + 7
            strLine = String.Empty
            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "004|" & strLine

                If SendToSwitch(strCommand, 0, "Fourth part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Fourth Part")
                End If
            End If

            iStep = iStep + 7
            strLine = String.Empty
            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "005|" & strLine

                If SendToSwitch(strCommand, 0, "Fifth part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Fifth Part")
                End If
            End If

            iStep = iStep + 7
            strLine = String.Empty
            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "006|" & strLine

                If SendToSwitch(strCommand, 0, "Sixth part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Sixth Part")
                End If
            End If

            iStep = iStep + 7
            strLine = String.Empty
            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "007|" & strLine

                If SendToSwitch(strCommand, 0, "Seventh part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Seventh Part")
                End If
            End If

            ' The eighth part widens the window by a single character, taking only the 50th
            ' character, at index 49.
            iStep = iStep + 1
            strLine = String.Empty

            If iCnt < iStep Then
                While iCnt < iStep
                    If iCnt >= iLen Then
                        Exit While
                    End If
                    strLine = strLine & strNote(iCnt)
                    iCnt = iCnt + 1
                End While

                strCommand = String.Empty
                strCommand = strStart & "008|" & strLine

                If SendToSwitch(strCommand, 0, "Eighth part") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:Eighth Part")
                End If
            End If
            strCommand = String.Empty
            strCommand = "$12|001|" & strEnd

            ' Only the fourth note's end frame waits 5000 ms before its reply is read; the others
            ' are read at once.
            If strEnd.Equals("04") Then
                If SendToSwitch(strCommand, 5000, "End Note") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:End")
                End If
            Else
                If SendToSwitch(strCommand, 0, "End Note") = False Then
                    clsCommon.g_iExceptionNumber = 196
                    Throw New Exception("Ex 196 : Exception occurred in SendNote:End")
                End If
            End If

        Catch exp As Exception
            ' Rewraps the error as a plain Exception with the same message, so SendValues handles
            ' it through its general Catch.
            Throw New System.Exception(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the user-entered settings in clsCommon: strings become empty, the listed numbers zero
    ''' and the custom flag False. Fields not listed here keep their values, such as g_dblLower,
    ''' g_blIntegration, the model and serial values and the relay flag. ParseConfiguration and
    ''' Parameter call it after a failed parse, so the fields listed here don't keep values from a
    ''' half-read configuration.
    ''' </summary>
    Public Sub ClearData()
        Try


            clsCommon.g_strSensorIpType = String.Empty
            clsCommon.g_strUnit = String.Empty
            clsCommon.g_strTemplateName = String.Empty
            clsCommon.g_blCustomSelected = False
            clsCommon.g_strNote1 = String.Empty
            clsCommon.g_strNote2 = String.Empty
            clsCommon.g_strNote3 = String.Empty
            clsCommon.g_strNote4 = String.Empty
            clsCommon.g_strLoadResi = String.Empty
            clsCommon.g_strRms = String.Empty
            clsCommon.g_strsensorSens = String.Empty
            clsCommon.g_strSensUnit = String.Empty
            clsCommon.g_strMeasurementUnit = String.Empty
            clsCommon.g_strUnitSelected = String.Empty
            clsCommon.g_strEnergy = String.Empty
            clsCommon.g_strLatching = String.Empty

            clsCommon.g_dblTripTime = 0.0
            clsCommon.g_dblShutLvl = 0.0
            clsCommon.g_dblSensitivity = 0.0
            clsCommon.g_dblFullScale = 0.0

            clsCommon.g_dblPower = 0
            clsCommon.g_dblAlarmLvl = 0.0

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list for the given sensor type; an unrecognised type, including an empty one,
    ''' leaves it empty rather than Nothing. g_strMCVelocity, g_strMCVel and g_strCCVelSensor get
    ''' only g_strIps and g_strMms, and the transmitter gets all seven units, custom included.
    ''' </summary>
    Public Sub PopulateMeasureUnit(ByVal strSensType As String)
        Try

            arrMeasureUnits = New ArrayList

            Select Case strSensType
                Case clsConstants.g_strInternalAcc
                    arrMeasureUnits.Add(clsConstants.g_strIps)
                    arrMeasureUnits.Add(clsConstants.g_strMms)
                    arrMeasureUnits.Add(clsConstants.g_strG)
                    arrMeasureUnits.Add(clsConstants.g_strMss)


                Case clsConstants.g_strCCAcc
                    arrMeasureUnits.Add(clsConstants.g_strIps)
                    arrMeasureUnits.Add(clsConstants.g_strMms)
                    arrMeasureUnits.Add(clsConstants.g_strG)
                    arrMeasureUnits.Add(clsConstants.g_strMss)


                Case clsConstants.g_strMCVelocity, clsConstants.g_strMCVel, clsConstants.g_strCCVelSensor
                    arrMeasureUnits.Add(clsConstants.g_strIps)
                    arrMeasureUnits.Add(clsConstants.g_strMms)

                Case clsConstants.g_strTrans
                    arrMeasureUnits.Add(clsConstants.g_strIps)
                    arrMeasureUnits.Add(clsConstants.g_strMms)
                    arrMeasureUnits.Add(clsConstants.g_strG)
                    arrMeasureUnits.Add(clsConstants.g_strMss)
                    arrMeasureUnits.Add(clsConstants.g_strImps)
                    arrMeasureUnits.Add(clsConstants.g_strMa)
                    arrMeasureUnits.Add(clsConstants.g_strCustom)

            End Select

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Sub

    ''' <summary>
    ''' Allows at most one character after the first decimal point, and text without a point passes.
    ''' Example: "2.5" and "4." pass, while "2.35" fails. Everything after the first point counts,
    ''' so "1.2.3" has three characters after it and fails. Input of Nothing throws and becomes
    ''' ERROR_OCCUR.
    ''' </summary>
    Public Function ValidateDecimal(ByVal strVal As String) As Boolean
        Try
            ' if after the decimal point check have more than 1 digits.
            Dim strMemory As String = String.Empty
            Dim strAfterDot As String = String.Empty
            Dim iLoop As Integer = 0
            Dim iPointLoc As Integer = -1

            While iLoop < strVal.Length
                If strVal(iLoop) = "." Then
                    iPointLoc = iLoop
                    ' Setting iLoop to the length ends the scan at the first point; the increment
                    ' below then leaves the loop.
                    iLoop = strVal.Length
                End If
                iLoop = iLoop + 1
            End While

            iLoop = iPointLoc + 1

            If iPointLoc = -1 Then
                Return True
            Else

                While iLoop < strVal.Length
                    strAfterDot = strAfterDot & strVal(iLoop)
                    iLoop = iLoop + 1
                End While
            End If

            If strAfterDot.Length > 1 Then
                Return False
            End If

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the measurement unit is g_strIps or g_strMms and the sensitivity unit
    ''' is g_strG or g_strMss. Example: ips with g returns True, and mm/s with mm/s returns False.
    ''' SendValues sends the integration frame whenever clsCommon.g_blIntegration is True.
    ''' </summary>
    Public Function FindIntegration(ByVal strMeasurementUnit As String, ByVal strSens As String) As Boolean
        Try
            Dim blVel As Boolean
            Dim blAcc As Boolean

            Select Case strMeasurementUnit
                Case clsConstants.g_strIps, clsConstants.g_strMms
                    blVel = True
            End Select

            Select Case strSens
                Case clsConstants.g_strG, clsConstants.g_strMss
                    blAcc = True
            End Select

            If blVel And blAcc Then
                Return True
            Else
                Return False
            End If

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Maps a sensitivity entry from arrSensitivity to a load-resistance string. "105", "150" and
    ''' "200" give "100"; "145", the blank first entry and any other text give "10". These are the
    ''' two values SendValues encodes as 01 and 02.
    ''' </summary>
    Public Function FindLoadResistance(ByVal strVal As String) As String
        Try
            Select Case strVal
                Case "105", "150", "200"
                    Return "100"
                Case Else
                    Return "10"
            End Select

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function
#Region " DIAGNOSTIC SENDING COMMUNICATION FUNCTIONS "
    ''' <summary>
    ''' Builds the frame "$02|001|a|b", where a is 01 for blAlarm and 02 otherwise, and b is 01 for
    ''' on and 02 for off; the reply is read after 4000 ms. Like the diagnostic methods after it,
    ''' ApplicationExceptions pass through unchanged and anything else, including SendToSwitch's Ex
    ''' 101, becomes ERROR_OCCUR.
    ''' </summary>
    Public Function Diagnostic_SendRelay(ByVal blAlarm As Boolean, ByVal blOn As Boolean) As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|001|"
            If blAlarm = True Then
                strCommand = strCommand & "01|"
            Else
                strCommand = strCommand & "02|"
            End If


            If blOn = True Then
                strCommand = strCommand & "01"
            Else
                strCommand = strCommand & "02"
            End If

            If Not SendToSwitch(strCommand, 4000, "Diagnostic SendRelay") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Sends "$02|002|01" when blBypass is True and "$02|002|02" otherwise, reading the reply after
    ''' 1000 ms.
    ''' </summary>
    Public Function Diagnostic_Digital(ByVal blBypass As Boolean) As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|002|"

            If blBypass = True Then
                strCommand = strCommand & "01"
            Else
                strCommand = strCommand & "02"
            End If

            If Not SendToSwitch(strCommand, 1000, "Diagnostic Digital") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Display(ByVal strVal As String) As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|003|"

            ' clsConstants.g_strAllOn sends 01 and g_strAllOff sends 02; any other value sends 03.
            If strVal = clsConstants.g_strAllOn Then
                strCommand = strCommand & "01"
            ElseIf strVal = clsConstants.g_strAllOff Then
                strCommand = strCommand & "02"
            Else
                strCommand = strCommand & "03"
            End If

            If Not SendToSwitch(strCommand, 1000, "Diagnostic Display") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Key(ByVal strVal As String) As Boolean
        Try
            Dim strToSend As String = String.Empty
            strCommand = String.Empty

            strCommand = "$02|004|"

            ' The four keys map to codes 01 to 04. An unrecognised key leaves the code empty, so
            ' the frame ends at "$02|004|".
            Select Case strVal
                Case clsConstants.g_strMenu
                    strToSend = "01"
                Case clsConstants.g_strEnter
                    strToSend = "02"
                Case clsConstants.g_strDown
                    strToSend = "03"
                Case clsConstants.g_strRight
                    strToSend = "04"
            End Select

            strCommand = strCommand & strToSend

            If Not SendToSwitch(strCommand, 1000, "Diagnostic Key") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Current(ByVal strVal As String) As Boolean
        Try
            Dim strToSend As String = String.Empty
            strCommand = String.Empty

            strCommand = "$02|005|"

            ' The five constants map to codes 01 to 05, and any other value leaves the code empty.
            ' The reply is read after 4000 ms.
            Select Case strVal
                Case clsConstants.g_strFour
                    strToSend = "01"
                Case clsConstants.g_strEight
                    strToSend = "02"
                Case clsConstants.g_strTwelve
                    strToSend = "03"
                Case clsConstants.g_strSixteen
                    strToSend = "04"
                Case clsConstants.g_strTwenty
                    strToSend = "05"
            End Select

            strCommand = strCommand & strToSend

            If Not SendToSwitch(strCommand, 4000, "Diagnostic Current") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Selftest() As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|006|01"

            ' SendToSwitch waits 20000 ms after this frame before reading the reply.
            If Not SendToSwitch(strCommand, 20000, "Diagnostic SelfTest") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Selftest_status() As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|006|02"

            ' Waits 15400 ms before reading. The method reports only that ParseResult accepted a
            ' reply; it does not inspect the reply's content.
            If SendToSwitch(strCommand, 15400, "Diagnostic Diagnostic Selftest Status") = False Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try

    End Function

    Public Function Diagnostic_SensorOk() As Boolean
        Try
            strCommand = String.Empty

            ' This frame has no value field; its reply is read after 1000 ms.
            strCommand = "$02|007"

            If Not SendToSwitch(strCommand, 1000, "Diagnostic SensorOK") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Power(ByVal strVal As String) As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|008|"
            Dim strToSend As String

            ' "24" selects code 01; any other value, empty included, selects 02.
            If strVal = "24" Then
                strToSend = "01"
            Else
                strToSend = "02"
            End If

            strCommand = strCommand & strToSend

            If Not SendToSwitch(strCommand, 0, "Diagnostic Power") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    Public Function Diagnostic_Temperature() As Boolean
        Try

            strCommand = String.Empty

            strCommand = "$02|009|00"

            If Not SendToSwitch(strCommand, 0, "Diagnostic Temperature") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Boolean overload: 01 or 02 for bypass, then 01 or 02 for on, giving for example
    ''' "$02|010|01|01".
    ''' </summary>
    Public Function Diagnostic_Led(ByVal blBypass As Boolean, ByVal blOn As Boolean) As Boolean
        Try

            strCommand = String.Empty

            strCommand = "$02|010|"

            Dim strOne, strTwo As String
            strOne = String.Empty
            strTwo = String.Empty

            If blBypass Then
                strOne = "01"
            Else
                strOne = "02"
            End If

            If blOn Then
                strTwo = "01"
            Else
                strTwo = "02"
            End If

            strCommand = strCommand & strOne & "|" & strTwo


            If Not SendToSwitch(strCommand, 0, "Diagnostic Led") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' String overload: five exact type names map to 01 to 05, and only the exact text "on"
    ''' switches the LED on. An unmatched type leaves the first field empty, which gives for example
    ''' "$02|010||02".
    ''' </summary>
    Public Function Diagnostic_Led(ByVal strType As String, ByVal strVal As String) As Boolean
        Try

            strCommand = String.Empty

            strCommand = "$02|010|"

            Dim strOne, strTwo As String
            strOne = String.Empty
            strTwo = String.Empty

            If strType = "Bypass" Then
                strOne = "01"
            ElseIf strType = "Alarm" Then
                strOne = "02"
            ElseIf strType = "Shut" Then
                strOne = "03"
            End If

            Select Case strType
                Case "Bypass"
                    strOne = "01"
                Case "Alarm"
                    strOne = "02"
                Case "Shut"
                    strOne = "03"
                Case "Sensor ok"
                    strOne = "04"
                Case "Sensor not ok"
                    strOne = "05"
            End Select

            If strVal = "on" Then
                strTwo = "01"
            Else
                strTwo = "02"
            End If

            strCommand = strCommand & strOne & "|" & strTwo

            If Not SendToSwitch(strCommand, 0, "Diagnostic Led") Then
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If

            Return True

        Catch exp As ApplicationException
            Throw exp

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' A rejected frame throws a plain Exception carrying the SEND_FAIL text, which the general
    ''' Catch recognises and rethrows unchanged. Callers see SEND_FAIL as a plain Exception and
    ''' every other failure as ERROR_OCCUR.
    ''' </summary>
    Public Function Enter_Diagnostic() As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|011|01"

            If Not SendToSwitch(strCommand, 2000, "Enter Diagnostic") Then
                Throw New System.Exception(GetMessage("SEND_FAIL"))
            End If

        Catch exp As ApplicationException
            Throw exp
        Catch exp As Exception
            If exp.Message = GetMessage("SEND_FAIL") Then
                Throw exp
            Else
                Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
            End If
        End Try
    End Function

    ''' <summary>
    ''' The SEND_FAIL Exception raised here is not an ApplicationException and no text check
    ''' follows, so a rejected exit reaches the caller as ERROR_OCCUR.
    ''' </summary>
    Public Function Exit_Diagnostic() As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$02|011|02"

            If Not SendToSwitch(strCommand, 4000, "Exit_Diagnostic") Then
                Throw New System.Exception(GetMessage("SEND_FAIL"))
            End If

        Catch exp As ApplicationException
            Throw exp
        Catch exp As Exception

            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))

        End Try
    End Function
#End Region

    ''' <summary>
    ''' Queries WMI for all Plug and Play devices. For each display name containing "(", the text
    ''' before " (" is compared with the two accepted device names, and a match yields the text
    ''' between "(" and ")". The last matching device wins, and no match returns an empty string.
    ''' Any WMI or parsing error becomes "Could not connect to switch".
    ''' </summary>
    Public Function Detect() As String
        Try
            Dim strPort As String
            Dim iPos As Integer
            iPos = 0

            Dim strPart As String
            strPort = String.Empty


            Dim m_object As ManagementObject
            Dim m_objectCollection As ManagementObjectCollection
            Dim m_objectSearcher As ManagementObjectSearcher

            Dim strName As String

            m_objectSearcher = New ManagementObjectSearcher("Select * from Win32_PnPEntity ")
            m_objectCollection = m_objectSearcher.Get()

            For Each m_object In m_objectCollection
                strName = Convert.ToString(m_object("Name"))
                ' Names without "(" are skipped. A "(" in the first position makes the length
                ' below negative, and the resulting exception ends the whole search.
                iPos = InStr(1, strName, "(")
                If iPos <> 0 Then
                    ' Length iPos - 2 drops the "(" and the space before it. For example, with "X
                    ' (COM3)", InStr returns 3, the name is "X" and the port is "COM3".
                    strPart = strName.Substring(0, iPos - 2)

                    If strPart = "NORMEVEX PRO440/PRO6000 Vibration Switch" Or strPart = "TUSB3410 UART EVM" Then
                        ' iPos is the 1-based position of "(", which is also the 0-based index
                        ' just after it. Substring therefore keeps "COM3)", and the next two lines
                        ' cut at ")".
                        strPart = strName.Substring(iPos)
                        iPos = InStr(1, strPart, ")")
                        strPort = strPart.Substring(0, iPos - 1)
                    End If
                End If
            Next

            Return strPort

        Catch exp As Exception
            Throw New System.ApplicationException("Could not connect to switch")
        End Try
    End Function
    ''' <summary>
    ''' Requests the stored configuration, reading the reply after 5000 ms. g_blBigResponse is True
    ''' only during this exchange and is lowered on every exit path, both Catch blocks included. The
    ''' reply is not parsed here; ParseConfiguration takes the reply text as its argument.
    ''' </summary>
    Public Function GetConfiguration() As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$01|007|01"
            [Global].clsTestRes.g_blBigResponse_First = False
            [Global].clsTestRes.g_blBigResponse = True
            If Not SendToSwitch(strCommand, 5000, "Get Configuration") Then
                [Global].clsTestRes.g_blBigResponse = False
                Throw New System.ApplicationException(GetMessage("SEND_FAIL"))
            End If
            [Global].clsTestRes.g_blBigResponse = False
        Catch exp As ApplicationException
            [Global].clsTestRes.g_blBigResponse = False
            Throw exp

        Catch exp As Exception
            [Global].clsTestRes.g_blBigResponse = False
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

#Region " Parse Configuration "

    ''' <summary>
    ''' Splits the text on Chr(4) and passes each field with its 0-based position to Parameter,
    ''' which stores it in clsCommon. iCnt is passed by reference so Parameter can consume an extra
    ''' field, and after each field iCnt skips the separator. Returns False when Parameter rejects a
    ''' field, leaving earlier fields stored; any exception clears the data and throws. Example:
    ''' "A&lt;4&gt;B" gives field 0 = "A" and field 1 = "B". Empty text returns True and stores
    ''' nothing.
    ''' </summary>
    Public Function ParseConfiguration(ByVal strConfig As String) As Boolean
        Try
            Dim iCnt, iLen, iParam As Integer
            iCnt = 0
            iLen = 0
            iParam = 0
            Dim strToMem, strDigit As String
            strToMem = String.Empty
            strDigit = String.Empty

            iLen = strConfig.Length

            While iCnt < iLen
                strDigit = String.Empty
                While iCnt < iLen
                    ' A field ends at Chr(4) or at the end of the text, so the last field needs no
                    ' trailing separator, and two separators in a row give an empty field.
                    If strConfig(iCnt) = Chr(4) Then
                        Exit While
                    Else
                        strDigit = strDigit & strConfig(iCnt)
                        iCnt = iCnt + 1
                    End If
                End While

                If Parameter(strConfig, iParam, strDigit, iCnt) = True Then
                    iCnt = iCnt + 1
                    iParam = iParam + 1
                Else
                    Return False
                End If

            End While
            Return True

        Catch exp As Exception
            ClearData()
            Throw New System.ApplicationException("Error in retrieving configuration from switch")
        End Try
    End Function

    ''' <summary>
    ''' Maps field positions to settings: 0 sensor type, 1 sensitivity unit, 2 sensitivity, 3
    ''' measurement unit, 4 load resistance, and 5 to 10 the numeric ranges and delays. Positions 11
    ''' to 13 are the latching, energized and peak/RMS flags, 14 to 18 the model, serial, device ID,
    ''' model number ID and firmware, and 19 to 22 the notes. Positions above 22 are ignored. Only
    ''' an unknown sensor code returns False; other bad fields throw.
    ''' </summary>
    Private Function Parameter(ByVal strConfig As String, ByVal iParam As Integer, ByVal strDigit As String, ByRef iCnt As Integer) As Boolean
        Try
            objCommand = New clsDriverCommands

            Dim strFind As String = String.Empty
            Dim strCustom As String = String.Empty

            Select Case iParam

                Case 0
                    strFind = objCommand.GetSensor(strDigit)
                    If strFind = String.Empty Then
                        Return False
                    Else
                        clsCommon.g_strSensorIpType = strFind
                    End If

                Case 1
                    strFind = objCommand.GetSensUnit(strDigit)
                    clsCommon.g_strSensUnit = strFind


                Case 2
                    clsCommon.g_dblSensitivity = Convert.ToDouble(strDigit)
                Case 3
                    strFind = objCommand.GetMeasurementUnit(strDigit)
                    ' A custom unit is followed by an extra field that holds its text. iCnt moves
                    ' past the separator, the text is read up to the next Chr(4), and iCnt is left
                    ' on that separator for ParseConfiguration to skip. The custom text therefore
                    ' uses up no position. Example: "code<4>kg<4>0" stores "kg" as the measurement
                    ' unit and passes "0" to position 4.
                    If strFind = clsConstants.g_strCustom Then
                        iCnt = iCnt + 1
                        clsCommon.g_blCustomSelected = True

                        While Not strConfig(iCnt) = Chr(4)
                            strCustom = strCustom & strConfig(iCnt)
                            iCnt = iCnt + 1
                        End While

                        clsCommon.g_strMeasurementUnit = strCustom
                    Else
                        clsCommon.g_blCustomSelected = False
                        clsCommon.g_strMeasurementUnit = strFind
                    End If

                Case 4
                    ' Integer.Parse only screens the field. A non-numeric code, or a mapped value
                    ' that is not an integer, stores load resistance "0" and 0 instead of failing
                    ' the parse.
                    Try
                        Dim n As Integer = 0
                        n = Integer.Parse(strDigit)
                        strFind = objCommand.GetLoadResistance(strDigit)
                        clsCommon.g_strLoadResi = strFind
                        clsCommon.g_intLoadResist = Convert.ToInt32(strFind)
                    Catch ex As Exception
                        clsCommon.g_intLoadResist = 0
                        clsCommon.g_strLoadResi = "0"
                    End Try
                Case 5
                    clsCommon.g_dblLower = Convert.ToDouble(strDigit)
                Case 6
                    clsCommon.g_dblFullScale = Convert.ToDouble(strDigit)
                Case 7
                    clsCommon.g_dblAlarmLvl = Convert.ToDouble(strDigit)
                Case 8
                    clsCommon.g_dblShutLvl = Convert.ToDouble(strDigit)
                Case 9
                    clsCommon.g_dblTripTime = Convert.ToDouble(strDigit)
                Case 10
                    clsCommon.g_dblPower = Convert.ToDouble(strDigit)
                Case 11
                    ' Positions 11 to 13 treat exactly "1" as set and anything else as clear; for
                    ' position 13, "1" means peak.
                    If strDigit = "1" Then
                        clsCommon.g_strLatching = clsConstants.g_strLatch
                    Else
                        clsCommon.g_strLatching = clsConstants.g_strNonLatch
                    End If
                Case 12
                    If strDigit = "1" Then
                        clsCommon.g_strEnergy = clsConstants.g_strEnergized
                    Else
                        clsCommon.g_strEnergy = clsConstants.g_strNonEnergy
                    End If
                Case 13
                    If strDigit = "1" Then
                        clsCommon.g_strRms = clsConstants.g_strPeak
                    Else
                        clsCommon.g_strRms = clsConstants.g_strRms
                    End If

                Case 14
                    clsCommon.g_strModelNo = strDigit
                Case 15
                    clsCommon.g_strSerialNo = strDigit
                Case 16
                    clsCommon.g_strDeviceID = strDigit
                Case 17
                    clsCommon.g_strModelNumberID = strDigit
                    ' An empty ID leaves g_iModelNumberID at its previous value. An odd ID sets
                    ' g_blModelNumber_SR: for example, 3 sets it and 4 clears it.
                    If strDigit <> String.Empty Then
                        clsCommon.g_iModelNumberID = Convert.ToInt32(strDigit)
                    End If
                    If clsCommon.g_iModelNumberID Mod 2 = 1 Then
                        clsCommon.g_blModelNumber_SR = True
                    Else
                        clsCommon.g_blModelNumber_SR = False
                    End If
                Case 18

                    ' Drops the first eight characters of the field. A field of exactly eight
                    ' characters gives an empty version, and a shorter one throws, which clears
                    ' the data.
                    clsCommon.g_strFirmwareVer = strDigit.Substring(8)

                Case 19
                    clsCommon.g_strNote1 = strDigit
                Case 20
                    clsCommon.g_strNote2 = strDigit
                Case 21
                    clsCommon.g_strNote3 = strDigit
                Case 22
                    clsCommon.g_strNote4 = strDigit
            End Select


            Return True

        Catch exp As Exception
            ClearData()
            Throw New System.ApplicationException("Error in retrieving configuration from switch")
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Limits the selectable sensor types. The internal constant gives a one-entry list and sets
    ''' g_blInternal; any other value gives the other five types and clears it. g_blConfigSwitch is
    ''' set either way. FillSensorType rebuilds the same two lists from g_blInternal alone.
    ''' </summary>
    Public Sub Reload_SensorArray(ByVal strVal As String)
        Try
            arrSensorTypes = New ArrayList
            arrSensorTypes.Clear()

            If strVal <> clsConstants.g_strInternalAcc Then

                clsCommon.g_blInternal = False
                clsCommon.g_blConfigSwitch = True
                arrSensorTypes.Clear()

                arrSensorTypes.Add(clsConstants.g_strCCAcc)
                arrSensorTypes.Add(clsConstants.g_strCCVelSensor)
                arrSensorTypes.Add(clsConstants.g_strMCVelocity)
                arrSensorTypes.Add(clsConstants.g_strMCVel)
                arrSensorTypes.Add(clsConstants.g_strTrans)
            ElseIf strVal = clsConstants.g_strInternalAcc Then
                clsCommon.g_blConfigSwitch = True
                clsCommon.g_blInternal = True
                arrSensorTypes.Add(clsConstants.g_strInternalAcc)
            End If

        Catch exp As Exception
            Throw New System.Exception(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The four SR model strings set g_blSingleRelay and the four DR strings clear it; any other
    ''' model leaves the flag as it was. The flag's current value is returned either way, and
    ''' SendValues reads it to decide whether to send the shutdown level.
    ''' </summary>
    Public Function CheckRelay(ByVal strModelNo As String) As Boolean
        Try
            If strModelNo = "440SR" Or strModelNo = "6000SR" Or strModelNo = "450SR" Or strModelNo = "450SR MODULE ONLY" Then
                clsCommon.g_blSingleRelay = True
            ElseIf strModelNo = "440DR" Or strModelNo = "6000DR" Or strModelNo = "450DR" Or strModelNo = "450DR MODULE ONLY" Then
                clsCommon.g_blSingleRelay = False
            End If
            Return clsCommon.g_blSingleRelay

        Catch exp As Exception
            Throw New System.Exception(exp.Message)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds arrSensorTypes from g_blInternal. In the internal branch it also sets
    ''' g_blConfigSwitch, while g_blInternal stays True.
    ''' </summary>
    Public Sub FillSensorType()
        Try
            If clsCommon.g_blInternal = False Then
                arrSensorTypes = New ArrayList
                arrSensorTypes.Clear()

                arrSensorTypes.Add(clsConstants.g_strCCAcc)
                arrSensorTypes.Add(clsConstants.g_strCCVelSensor)
                arrSensorTypes.Add(clsConstants.g_strMCVelocity)
                arrSensorTypes.Add(clsConstants.g_strMCVel)
                arrSensorTypes.Add(clsConstants.g_strTrans)
            Else
                clsCommon.g_blConfigSwitch = True
                clsCommon.g_blInternal = True

                arrSensorTypes = New ArrayList
                arrSensorTypes.Clear()
                arrSensorTypes.Add(clsConstants.g_strInternalAcc)
            End If


        Catch exp As Exception
            Throw New System.Exception(exp.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Kept separate from arrSensorTypes, which Reload_SensorArray and FillSensorType shorten, so
    ''' that the position codes used by SendValues stay fixed.
    ''' </summary>
    Public Sub FillSensorInputTypeForComparison()
        arrSensorsForCompare = New ArrayList
        arrSensorsForCompare.Add(clsConstants.g_strInternalAcc)
        arrSensorsForCompare.Add(clsConstants.g_strCCAcc)
        arrSensorsForCompare.Add(clsConstants.g_strCCVelSensor)
        arrSensorsForCompare.Add(clsConstants.g_strMCVelocity)
        arrSensorsForCompare.Add(clsConstants.g_strMCVel)
        arrSensorsForCompare.Add(clsConstants.g_strTrans)
    End Sub

    ''' <summary>
    ''' Shows the failed-test label for 2 s and returns True. If an exception occurs, for example
    ''' when g_strTestName is Nothing, it sets g_blSendFail7 and the function returns its default,
    ''' False.
    ''' </summary>
    Public Function SendWait7() As Boolean
        Try
            clsCommon.g_strProgressLabel7 = clsCommon.g_strTestName.ToString & " Test Failed"
            Threading.Thread.Sleep(2000)
            clsCommon.g_blSendFail7 = False
            Return True
        Catch exp As Exception
            clsCommon.g_blSendFail7 = True
        End Try
    End Function

    ''' <summary>
    ''' Blocks the calling thread for 60 s in all: 50 s under the waiting label and 10 s under the
    ''' updated label. On an exception it sets g_blSendFail9 and returns False.
    ''' </summary>
    Public Function SendWait9() As Boolean
        Try
            clsCommon.g_strProgressLabel9 = "Please wait switch is getting updated..."

            Threading.Thread.Sleep(50000)

            clsCommon.g_strProgressLabel9 = "Switch is updated..."

            Threading.Thread.Sleep(10000)


            clsCommon.g_blSendFail9 = False
            Return True
        Catch exp As Exception
            clsCommon.g_blSendFail9 = True

        End Try
    End Function

    ''' <summary>
    ''' Returns False when objReg matches anywhere in the text, and True otherwise.
    ''' </summary>
    Public Function ValidateWithReg(ByVal strVal As String) As Boolean
        Try
            If objReg.IsMatch(strVal) Then
                Return False
            Else
                Return True
            End If
        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Returns False for any text that contains "/" or "^".
    ''' </summary>
    Public Function ValidateWithReg_slash(ByVal strVal As String) As Boolean
        Try
            If objSlash.IsMatch(strVal) Then
                Return False
            Else
                Return True
            End If
        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

    ''' <summary>
    ''' Runs the same scan as ValidateDecimal but allows two places: "2.35" passes and "2.355"
    ''' fails.
    ''' </summary>
    Public Function ValidateDecimal_TwoDigits(ByVal strVal As String) As Boolean
        Try
            ' if after the decimal point check have more than 2 digits.
            Dim strMemory As String = String.Empty
            Dim strAfterDot As String = String.Empty
            Dim iLoop As Integer = 0
            Dim iPointLoc As Integer = -1

            While iLoop < strVal.Length
                If strVal(iLoop) = "." Then
                    iPointLoc = iLoop
                    iLoop = strVal.Length
                End If
                iLoop = iLoop + 1
            End While

            iLoop = iPointLoc + 1

            If iPointLoc = -1 Then
                Return True
            Else

                While iLoop < strVal.Length
                    strAfterDot = strAfterDot & strVal(iLoop)
                    iLoop = iLoop + 1
                End While
            End If

            If strAfterDot.Length > 2 Then
                Return False
            End If

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function


    ''' <summary>
    ''' Polls the device with a 1000 ms wait and never throws. If no reply is accepted it sets code
    ''' 930; on an exception, including a connection failure, it sets 931 and keeps the message in
    ''' g_strExceptionMessage. Both cases return False.
    ''' </summary>
    Public Function SendCommand_ToCheckReady() As Boolean
        Try
            strCommand = String.Empty

            strCommand = "$01|008|00|00"

            If SendToSwitch(strCommand, 1000, "Check Ready") Then
                Return True
            Else
                clsCommon.g_iExceptionNumber = 930
                Return False
            End If
        Catch exp As Exception
            clsCommon.g_iExceptionNumber = 931
            clsCommon.g_strExceptionMessage = exp.Message.ToString
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Applies the same one-place rule as ValidateDecimal: "15.5" passes and "15.55" fails.
    ''' </summary>
    Public Function ValidateDecimal_ForIMPS(ByVal strVal As String) As Boolean
        Try
            ' if after the decimal point check have more than 1 digits.
            Dim strMemory As String = String.Empty
            Dim strAfterDot As String = String.Empty
            Dim iLoop As Integer = 0
            Dim iPointLoc As Integer = -1

            While iLoop < strVal.Length
                If strVal(iLoop) = "." Then
                    iPointLoc = iLoop
                    iLoop = strVal.Length
                End If
                iLoop = iLoop + 1
            End While

            iLoop = iPointLoc + 1

            If iPointLoc = -1 Then
                Return True
            Else

                While iLoop < strVal.Length
                    strAfterDot = strAfterDot & strVal(iLoop)
                    iLoop = iLoop + 1
                End While
            End If

            If strAfterDot.Length > 1 Then
                Return False
            End If

            Return True

        Catch exp As Exception
            Throw New System.ApplicationException(GetMessage("ERROR_OCCUR"))
        End Try
    End Function

#Region " Single Unified Send to Switch Function "
    ''' <summary>
    ''' Carries all device traffic. It waits for any open connection to close, opens one and sends
    ''' the frame with ETX (Chr(3)) and CR (Chr(13)) appended. It then waits if asked, reads and
    ''' logs the reply, and asks the driver to parse it. A rejected reply closes the port, pauses 2
    ''' s and resends, up to four sends in all. Every exception, including a port that stays busy or
    ''' won't open, is logged and rethrown as "Ex 101" with g_iExceptionNumber set to 101.
    ''' </summary>
    Public Function SendToSwitch(ByVal strCommand As String, ByVal intWait As Integer, ByVal strMsg As String) As Boolean
        Dim iSent, iLen As Integer
        Dim iCount As Integer = 0
        Dim blParsed As Boolean = False
        Dim strSecondPart, strFirstPart As String
        strSecondPart = String.Empty
        strFirstPart = String.Empty
        iSent = 0
        iLen = 0

        Try

            iLen = strCommand.Length

            objDriver = New clsSendCommRS232

            While True
                ' Closes and waits for up to 40 one-second retries. iCount is never reset, so
                ' those 40 retries are shared by all send attempts within this call.
                While objDriver.IsConnOpen
                    objDriver.CloseConn()
                    Threading.Thread.Sleep(1000)
                    iCount = iCount + 1
                    If iCount > 40 Then
                        clsCommon.g_iExceptionNumber = 101
                        Throw New System.Exception("Ex 101: Exception occurred in SendToSwitch")
                    End If
                End While

                If Not objDriver.OpenConn Then
                    objDriver.CloseConn()
                    clsCommon.g_iExceptionNumber = 101
                    Throw New System.Exception("Ex 101: Exception occurred in SendToSwitch")
                End If

                ' Frames longer than 13 characters go out in two writes 200 ms apart, and only the
                ' second carries the terminators. Example: "$01|001|03|100" (14 characters) sends
                ' "$01|001|03|10", then "0" followed by Chr(3) and Chr(13).
                If iLen > 13 Then
                    strFirstPart = strCommand.Substring(0, 13)
                    objDriver.SendComm(strFirstPart)
                    Threading.Thread.Sleep(200)

                    strSecondPart = strCommand.Substring(13)
                    objDriver.SendComm(strSecondPart & Chr(3) & Chr(13))
                Else
                    objDriver.SendComm(strCommand & Chr(3) & Chr(13))
                End If
                ' intWait is how long the device gets before ReadSwitch; 0 reads immediately.
                If intWait > 0 Then
                    Threading.Thread.Sleep(intWait)
                End If
                WriteLogFile(" Sent >  " & strCommand)
                objDriver.ReadSwitch()

                ' Logs whatever [Global].clsTestRes.g_strResult holds after ReadSwitch.
                WriteLogFile(" Received >  " & [Global].clsTestRes.g_strResult)

                If objDriver.ParseResult(1) = True Then
                    blParsed = True
                    Exit While
                Else
                    ' The frame is resent after failed sends with iSent at 0, 1 and 2. The fourth
                    ' failure finds iSent = 3 and leaves the loop, so there are at most four
                    ' sends.
                    If iSent > 2 Then
                        Exit While
                    End If

                    objDriver.CloseConn()
                    Threading.Thread.Sleep(2000)
                    iSent = iSent + 1

                End If
            End While
            objDriver.CloseConn()

            ' True only when an attempt got a reply that ParseResult accepted.
            If blParsed Then
                Return True
            Else

                Return False
            End If

        Catch exp As Exception
            ' The original message reaches only the log; callers get the fixed Ex 101 text and
            ' exception number.
            objDriver.CloseConn()
            WriteLogFile("SendToSwitch Exception " & exp.Message)
            clsCommon.g_iExceptionNumber = 101
            Throw New System.Exception("Ex 101: Exception occurred in SendToSwitch")

        End Try

    End Function

#End Region


End Class
