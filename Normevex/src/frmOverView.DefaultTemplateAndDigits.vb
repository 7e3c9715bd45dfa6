' Helpers for the overview form: recognising the stock template files that ship in the
' application's Default_Templates folder, splitting a file path into its extension or title,
' turning on the main menu items, and checking how many decimal places the full-scale, trip-level
' and shutdown boxes may hold. The three validators read the unit in strMeasurementUnit and the
' form's text boxes, flag each box that fails through ErrorProvider1, and return False if any
' check failed. ValidateTwo_FullScale and ValidateTwo_Alarm also set the form field strDIGIT to
' the message key of the last failure, so a caller can read which rule was broken. None of the
' validators clears an error on a box that now passes, so clearing stays with the calling code.
#Region " Imports "

Imports System.IO
Imports System.ComponentModel
Imports Common.clsConstants
Imports Common.clsCommon

#End Region

Partial Public Class frmOverView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Declarations.."

#End Region

#Region "Is Default Template"

    ''' <summary>
    ''' Returns True only when the template sits directly in the Default_Templates folder beside the
    ''' executable and its file name is one of the 48 names listed below. Those names are eight
    ''' model prefixes, each paired with the same six sensor suffixes. A file with a listed name in
    ''' any other folder, or in a subfolder of Default_Templates, gives False.
    ''' </summary>
    Private Function IsDefaultTemplate(ByVal strTemplate As String) As Boolean
        Try
            Dim strPath As String
            Dim DirName As String
            Dim strFileName As String

            ' BaseDirectory normally ends with a path separator, so appending the folder name
            ' gives a full folder path with no trailing separator, the same form that
            ' Path.GetDirectoryName returns.
            strPath = AppDomain.CurrentDomain.BaseDirectory
            strPath &= "Default_Templates"

            ' A bare file name with no folder yields an empty directory here, which cannot equal
            ' strPath, so such a template is never treated as a default.
            DirName = Path.GetDirectoryName(strTemplate)
            strFileName = Path.GetFileName(strTemplate)

            ' The folder is compared as a whole string, so a path spelled differently for the same
            ' folder (a relative path, or one containing "..") does not match and gives False.
            If DirName = strPath Then
                ' Names are matched whole, extension included. "440SR_Int.txt" matches, but
                ' "440SR_Int.TXT" or "440SR_Int.txt.bak" only match if the project's Option
                ' Compare setting allows it, and otherwise fall to Case Else.
                Select Case strFileName

                    Case "440SR_Int.txt"
                        Return True
                    Case "440SR_Ext.txt"
                        Return True
                    Case "440SR_Piezo.txt"
                        Return True
                    Case "440SR_420.txt"
                        Return True
                    Case "440SR_Elect.txt"
                        Return True
                    Case "440SR_5485.txt"
                        Return True
                    Case "440DR_Int.txt"
                        Return True
                    Case "440DR_Ext.txt"
                        Return True
                    Case "440DR_Piezo.txt"
                        Return True
                    Case "440DR_420.txt"
                        Return True
                    Case "440DR_Elect.txt"
                        Return True
                    Case "440DR_5485.txt"
                        Return True
                    Case "6000SR_Int.txt"
                        Return True
                    Case "6000SR_Ext.txt"
                        Return True
                    Case "6000SR_Piezo.txt"
                        Return True
                    Case "6000SR_420.txt"
                        Return True
                    Case "6000SR_Elect.txt"
                        Return True
                    Case "6000SR_5485.txt"
                        Return True
                    Case "6000DR_Int.txt"
                        Return True
                    Case "6000DR_Ext.txt"
                        Return True
                    Case "6000DR_Piezo.txt"
                        Return True
                    Case "6000DR_420.txt"
                        Return True
                    Case "6000DR_Elect.txt"
                        Return True
                    Case "6000DR_5485.txt"
                        Return True
                    Case "450SR_Int.txt"
                        Return True
                    Case "450SR_Ext.txt"
                        Return True
                    Case "450SR_Piezo.txt"
                        Return True
                    Case "450SR_420.txt"
                        Return True
                    Case "450SR_Elect.txt"
                        Return True
                    Case "450SR_5485.txt"
                        Return True
                    Case "450DR_Int.txt"
                        Return True
                    Case "450DR_Ext.txt"
                        Return True
                    Case "450DR_Piezo.txt"
                        Return True
                    Case "450DR_420.txt"
                        Return True
                    Case "450DR_Elect.txt"
                        Return True
                    Case "450DR_5485.txt"
                        Return True
                    Case "450SR_MODULEONLY_Int.txt"
                        Return True
                    Case "450SR_MODULEONLY_Ext.txt"
                        Return True
                    Case "450SR_MODULEONLY_Piezo.txt"
                        Return True
                    Case "450SR_MODULEONLY_420.txt"
                        Return True
                    Case "450SR_MODULEONLY_Elect.txt"
                        Return True
                    Case "450SR_MODULEONLY_5485.txt"
                        Return True
                    Case "450DR_MODULEONLY_Int.txt"
                        Return True
                    Case "450DR_MODULEONLY_Ext.txt"
                        Return True
                    Case "450DR_MODULEONLY_Piezo.txt"
                        Return True
                    Case "450DR_MODULEONLY_420.txt"
                        Return True
                    Case "450DR_MODULEONLY_Elect.txt"
                        Return True
                    Case "450DR_MODULEONLY_5485.txt"
                        Return True
                    ' An unlisted file name in the default folder is not protected as a default
                    ' template.
                    Case Else
                        Return False
                End Select
            End If
            ' Reached only when the folder test fails, since every branch of the Select returns.
            Return False

        Catch ex As Exception
            ' Callers get a plain Exception that carries only the original message text. The
            ' original exception type is not kept, so callers must catch Exception rather than a
            ' specific type.
            Throw New Exception(ex.Message)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns the text after the last dot, without the dot. For example, "C:\T\a.b.txt" gives
    ''' "txt". The scan stops at position 2, so a dot in the first character is never taken as the
    ''' separator, and a name without a dot gives an empty extension.
    ''' </summary>
    Public Function getextension(ByVal filename As String) As String
        Dim i As Integer
        Dim myChar As String
        ' Starting one past the end makes the final Mid return an empty string when no dot is
        ' found. For an empty name the loop does not run at all, and the result is empty too.
        Dim mydotpos As Integer = Len(filename) + 1
        ' The backwards scan does not stop at a backslash. For "C:\my.dir\file" the dot in the
        ' folder name is found, and the result is "dir\file".
        For i = Len(filename) To 2 Step -1
            myChar = Mid(filename, i, 1)
            If myChar = "." Then
                mydotpos = i + 1
                Exit For
            End If
        Next
        Dim b As String
        ' The length is always the number of characters after the dot. For "a.b.txt" (length 7)
        ' the dot is at 4, so mydotpos is 5 and Mid(filename, 5, 3) gives "txt".
        b = Mid(filename, mydotpos, Len(filename) + 1 - mydotpos)
        Return ((b))
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, extension included. For example,
    ''' "C:\T\440SR_Int.txt" gives "440SR_Int.txt". Only a backslash counts as a separator; a
    ''' forward slash stays part of the title, and a name without one is returned whole.
    ''' </summary>
    Public Function getfiletitle(ByVal filename As String) As String
        Dim i As Integer
        Dim myChar As String
        ' A default of 1 makes Mid return the whole string when the scan finds no backslash.
        Dim myslashpos As Integer = 1
        ' The loop stops at position 2, so a backslash at position 1 is never used. "\abc" comes
        ' back unchanged as "\abc".
        For i = Len(filename) To 2 Step -1
            myChar = Mid(filename, i, 1)
            If myChar = "\" Then
                myslashpos = i + 1
                Exit For
            End If
        Next
        Dim b As String
        ' A path that ends in a backslash, such as "C:\T\", sets myslashpos one past the end, so
        ' the title comes back as an empty string.
        b = Mid(filename, myslashpos, Len(filename) + 1 - myslashpos)
        Return ((b))
    End Function


#Region "SelectedIndexChanged"

    ''' <summary>
    ''' Passing an empty message removes any error icon that ErrorProvider1 shows next to the model
    ''' combo box.
    ''' </summary>
    Private Sub cmbModel_SelectedIndexChanged_Old(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ErrorProvider1.SetError(cmbModel, "")
    End Sub

    ''' <summary>
    ''' Same as above, for the sensor-type combo box.
    ''' </summary>
    Private Sub cmbSensorTypeInp_SelectedIndexChanged_Old(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ErrorProvider1.SetError(cmbSensorTypeInp, "")
    End Sub

#End Region

#Region "EnabledMenus"

    ''' <summary>
    ''' Enables the six top-level menu items one after another. An exception is swallowed silently,
    ''' and any item after the one that failed keeps its earlier state.
    ''' </summary>
    Private Sub EnabledMenus()
        Try
            mnuOverview.Enabled = True
            mnuWizard.Enabled = True
            mnuClose.Enabled = True
            mnuTemplate.Enabled = True
            mnuDevice.Enabled = True
            mnuDiagnostics.Enabled = True

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Validate 2 Digit "

    ''' <summary>
    ''' Checks the full-scale, trip-level and shutdown boxes together. The threshold comes from
    ''' strFull, but the text that is checked is read from the boxes themselves. Each box is tested
    ''' on its own, so one pass can flag all three. A conversion failure lands in the empty Catch,
    ''' and the function then returns the Boolean default, False.
    ''' </summary>
    Private Function ValidateDigits(ByVal strFull As String) As Boolean
        Try
            Dim bRetValue As Boolean
            bRetValue = True
            Dim dfullscale As Double
            ' An empty strFull leaves dfullscale at 0. For the g_strG unit that is below 10, so
            ' the two-digit rules apply.
            If strFull <> String.Empty Then
                dfullscale = Convert.ToDouble(strFull)
            End If
            ' Each unit fixes its rule. g_strIps always uses the two-digit check. g_strMms,
            ' g_strMss, g_strImps and g_strMa always use the one-digit check. g_strG and any
            ' unlisted unit switch rules at 10.
            Select Case strMeasurementUnit
                ' For this unit only the full-scale value decides the rule. Full scale 8 uses the
                ' two-digit check, and full scale 10 or more uses the one-digit check.
                Case g_strG
                    If dfullscale < 10 Then
                        If objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) = False Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) = False Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) = False Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If

                    Else
                        If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal(txtShutDown.Text) = False Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                    End If
                Case g_strMms
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtShutDown.Text) = False Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strMss
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtShutDown.Text) = False Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strIps
                    If objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) = False Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) = False Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) = False Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strImps
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtShutDown.Text) = False Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strMa
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                    If objGlobal.ValidateDecimal(txtShutDown.Text) = False Then
                        ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                ' Any unit not listed above switches on the span, full scale minus low range. With
                ' full 25 and low 20 the span is 5, so the two-digit check applies even though the
                ' full scale is above 10. With full 50 and low 0 the span is 50, so the one-digit
                ' check applies.
                Case Else
                    Dim dlow As Double
                    ' An empty low-range box counts as 0, so the span then equals the full scale.
                    If txtLowRange.Text <> String.Empty Then
                        dlow = Convert.ToDouble(txtLowRange.Text)
                    End If
                    If dfullscale - dlow < 10 Then
                        If objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) = False Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) = False Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal_TwoDigits(txtShutDown.Text) = False Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If

                    Else
                        If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                        If objGlobal.ValidateDecimal(txtShutDown.Text) = False Then
                            ErrorProvider1.SetError(txtShutDown, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If

                    End If
            End Select

            ' True only if no check in the chosen branch failed. bRetValue is only ever set to
            ' False, never back to True.
            Return bRetValue
        Catch ex As Exception

        End Try
    End Function

#End Region

    ''' <summary>
    ''' Checks the full-scale box only. It follows the same unit rules as ValidateDigits and adds an
    ''' upper-limit test against g_dblMax for two units. Each failure records its message key in
    ''' strDIGIT. That field is not reset on success, so it still holds the key from an earlier
    ''' failure.
    ''' </summary>
    Private Function ValidateTwo_FullScale(ByVal strFull As String) As Boolean
        Try
            Dim bRetValue As Boolean
            bRetValue = True
            Dim dfullscale As Double
            If strFull <> String.Empty Then
                dfullscale = Convert.ToDouble(strFull)
            End If
            Select Case strMeasurementUnit
                Case g_strG
                    If dfullscale < 10 Then
                        If objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) = False Then
                            ' strDIGIT is set before SetError so that it always names the message
                            ' shown beside the box.
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                    Else

                        ' For g_strG with a full scale of 10 or more, a value above g_dblMax fails
                        ' at once with the TWO_DIGIT message. The early return skips the one-digit
                        ' check, so only this message is shown.
                        If dfullscale > g_dblMax Then
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                            Return bRetValue

                        End If

                        If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If

                    End If
                Case g_strMms
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                ' For g_strMss the order is the reverse of g_strG: the upper-limit test runs only
                ' after the one-digit check passes. A value that fails both is reported as
                ' ONE_DIGIT.
                Case g_strMss
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    Else
                        If dfullscale > g_dblMax Then
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                            Return bRetValue

                        End If
                    End If
                Case g_strIps
                    ' g_strIps has no threshold and no upper limit, so every full-scale value goes
                    ' through the two-digit check.
                    If objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) = False Then
                        strDIGIT = "TWO_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strImps
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strMa
                    If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                ' Uses the same span rule as in ValidateDigits, with an empty low-range box
                ' counting as 0. No upper-limit test is made for these units.
                Case Else
                    Dim dlow As Double
                    If txtLowRange.Text <> String.Empty Then
                        dlow = Convert.ToDouble(txtLowRange.Text)
                    End If
                    If dfullscale - dlow < 10 Then
                        If objGlobal.ValidateDecimal_TwoDigits(txtFullScale.Text) = False Then
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                    Else
                        If objGlobal.ValidateDecimal(txtFullScale.Text) = False Then
                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtFullScale, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If

                    End If
            End Select

            Return bRetValue
        Catch ex As Exception

        End Try
    End Function

    Private Function ValidateTwo_Alarm(ByVal strFull As String) As Boolean
        Try
            Dim bRetValue As Boolean
            bRetValue = True
            Dim dfullscale As Double
            If strFull <> String.Empty Then
                ' An empty strFull leaves dfullscale at 0, which selects the two-digit rule for
                ' g_strG and, when the low range is 0 or empty, for unlisted units too.
                dfullscale = GetValue(strFull)
            End If
            Select Case strMeasurementUnit
                Case g_strG
                    If dfullscale < 10 Then
                        If objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) = False Then
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                    Else
                        If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                    End If
                Case g_strMms
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strMss
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strIps
                    If objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) = False Then
                        strDIGIT = "TWO_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                        bRetValue = False
                    End If
                Case g_strImps
                    ' g_strImps is the only unit whose trip level uses its own check,
                    ' ValidateDecimal_ForIMPS, and its own ONLY_NUMBERS message instead of a
                    ' digit-count message.
                    If objGlobal.ValidateDecimal_ForIMPS(txtTripLevels.Text) = False Then
                        strDIGIT = "ONLY_NUMBERS"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONLY_NUMBERS"))
                        bRetValue = False
                    End If
                Case g_strMa
                    If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                        strDIGIT = "ONE_DIGIT"
                        ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                        bRetValue = False
                    End If
                ' As in the full-scale check, the span decides the rule. Full 9 and low 0 selects
                ' the two-digit check for the trip level, and full 30 and low 5 selects the
                ' one-digit check.
                Case Else
                    Dim dlow As Double
                    If txtLowRange.Text <> String.Empty Then
                        dlow = GetValue(txtLowRange.Text)
                    End If
                    If dfullscale - dlow < 10 Then
                        If objGlobal.ValidateDecimal_TwoDigits(txtTripLevels.Text) = False Then
                            strDIGIT = "TWO_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("TWO_DIGIT"))
                            bRetValue = False
                        End If
                    Else
                        If objGlobal.ValidateDecimal(txtTripLevels.Text) = False Then
                            strDIGIT = "ONE_DIGIT"
                            ErrorProvider1.SetError(txtTripLevels, objGlobal.GetMessage("ONE_DIGIT"))
                            bRetValue = False
                        End If
                    End If
            End Select

            ' An exception from GetValue or a validator is swallowed, and the function then
            ' returns False, the Boolean default.
            Return bRetValue
        Catch ex As Exception

        End Try
    End Function
End Class
