''' <summary>
''' Builds the switch's unit commands and decodes the codes the switch reports back. Unit codes:
''' 01 g, 02 m/s², 03 in/s, 04 mm/s, 05 Imps, 06 mA, 07 Custom, 00 not applicable.
''' </summary>
Public Class clsDriverCommands

    Private Shared ReadOnly arrUnits() As String = {clsConstants.g_strNotAppl, clsConstants.g_strG, clsConstants.g_strMss, clsConstants.g_strIps, clsConstants.g_strMms, clsConstants.g_strImps, clsConstants.g_strMa, clsConstants.g_strCustom}

    Private Shared ReadOnly arrSensors() As String = {clsConstants.g_strInternalAcc, clsConstants.g_strCCAcc, clsConstants.g_strCCVelSensor, clsConstants.g_strMCVelocity, clsConstants.g_strMCVel, clsConstants.g_strTrans}

    Public Function CreateStringForMUnit(ByVal strUnit As String) As String
        Return "$01|001|05|" & UnitCode(strUnit)
    End Function

    Public Function FindSensUnit(ByVal strUnit As String) As String
        Return "$01|001|02|" & UnitCode(strUnit)
    End Function

    ''' <summary>Code 1 to 6, the position in clsGlobal's comparison list; "" for any other.</summary>
    Public Function GetSensor(ByVal strCode As String) As String
        Dim iCode As Integer = CInt(Val(strCode))
        If iCode < 1 Or iCode > arrSensors.Length Then Return String.Empty
        Return arrSensors(iCode - 1)
    End Function

    Public Function GetSensUnit(ByVal strCode As String) As String
        Return UnitName(strCode)
    End Function

    Public Function GetMeasurementUnit(ByVal strCode As String) As String
        Return UnitName(strCode)
    End Function

    ''' <summary>Code 1 is 10 kΩ and 2 is 100 kΩ; any other gives "0".</summary>
    Public Function GetLoadResistance(ByVal strCode As String) As String
        Select Case CInt(Val(strCode))
            Case 1
                Return "10"
            Case 2
                Return "100"
            Case Else
                Return "0"
        End Select
    End Function

    Private Function UnitCode(ByVal strUnit As String) As String
        Return Format(Math.Max(Array.IndexOf(arrUnits, strUnit), 0), "00")
    End Function

    Private Function UnitName(ByVal strCode As String) As String
        Dim iCode As Integer = CInt(Val(strCode))
        If iCode < 0 Or iCode >= arrUnits.Length Then Return clsConstants.g_strNotAppl
        Return arrUnits(iCode)
    End Function

End Class
