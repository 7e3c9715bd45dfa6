' Shows a read-only summary of the device configuration held in shared globals and lets the user
' print it as a picture of the window. On load it blanks the labels, has clsGlobal parse the
' configuration text in clsTestRes.g_strResult, then FillObjectData copies the parsed global
' values into labels, picking "not applicable" text by sensor input type and hiding the shutdown
' row for certain model numbers. An empty result raises an ApplicationException, which is reported
' with a download-failure message before the form closes. Printing hides the buttons, snapshots
' the window into formImage through BitBlt and then calls doPrint; pd's PrintPage handler draws
' that bitmap, so the snapshot must be taken before any print through pd.
Imports System
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Common.clsCommon
Imports Common.clsConstants
Imports [Global]

Partial Public Class frmViewConfig
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created in Load and used there to fetch and parse the configuration, and in the error
    ''' handlers to look up message text by key.
    ''' </summary>
    Dim objGlobal As Common.clsGlobal

    'This three code is used for printing.....executes while clicking the print buttom..
    Private Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, _
    ByVal nXDest As Integer, ByVal nYDest As Integer, _
    ByVal nWidth As Integer, ByVal nHeight As Integer, _
    ByVal hdcSrc As IntPtr, _
    ByVal nXSrc As Integer, ByVal nYSrc As Integer, _
    ByVal dwRop As System.Int32) As Long

    ''' <summary>
    ''' Created at the end of Load, and only when loading succeeded, since any exception skips that
    ''' step.
    ''' </summary>
    Private WithEvents pd As Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Holds the latest window snapshot; Nothing until the first capture and replaced on each later
    ''' one.
    ''' </summary>
    Dim formImage As Bitmap
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Draws the whole snapshot on one page with its top-left corner 100 units in from the page's
    ''' top-left; HasMorePages is left false, so a single page is printed.
    ''' </summary>
    Private Sub pd_PrintPage _
         (ByVal sender As Object, _
          ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
          Handles pd.PrintPage
        '' Print form image
        e.Graphics.DrawImage(formImage, 100, 100)

    End Sub
    Private Sub frmViewConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objGlobal = New Common.clsGlobal
            ' Every label is emptied before any value is filled in.
            ClearAllValues()

            'code added for test results
            If Not clsTestRes.g_strResult_2 = String.Empty Or clsTestRes.g_strResult_2 = String.Empty Then
                g_blConfigLoaded = False
            End If

            If g_blConfigLoaded = False Then
                ' Only this branch calls GetConfiguration before parsing; the other branch parses
                ' the text already held in clsTestRes.g_strResult as it is.
                objGlobal.GetConfiguration()
                If Not clsTestRes.g_strResult = String.Empty Then
                    objGlobal.ParseConfiguration(clsTestRes.g_strResult)
                    g_blConfigLoaded = True
                    FillObjectData()
                Else
                    ' An empty result leaves nothing to parse; the throw is caught below and shown
                    ' as the download-failure message.
                    Throw New ApplicationException("Configuration can not be loaded")
                End If
            Else
                If Not clsTestRes.g_strResult = String.Empty Then
                    objGlobal.ParseConfiguration(clsTestRes.g_strResult)
                    g_blConfigLoaded = True
                    FillObjectData()
                Else
                    Throw New ApplicationException("Configuration can not be loaded")
                End If

            End If

            Me.pd = New Drawing.Printing.PrintDocument()
            Me.StartPosition = FormStartPosition.CenterScreen
        Catch objAppEx As ApplicationException
            '    'it will arise if Configuration is not Loaded
            MessageBox.Show(objGlobal.GetMessage("DWNL_FAILED"), objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Catch ex As Exception
            'if any other exceptions arises
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try

    End Sub
    Private Sub btnPrintForm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Get form image
        GetFormImage()

        ' Print the form image 
        pd.Print()


    End Sub
    Private Sub GetFormImage()
        ' Get form image to a bitmap
        Dim g As Graphics = Me.CreateGraphics()

        ' Get size of total form
        Dim s As Size = Me.Size
        ' The bitmap is sized to the whole form, borders included, not just the client area. The
        ' image of an earlier print is released first.
        If formImage IsNot Nothing Then formImage.Dispose()
        formImage = New Bitmap(s.Width, s.Height, g)
        Dim fg As Graphics = Graphics.FromImage(formImage)

        ' Copy image from screen
        Dim dc1 As IntPtr = g.GetHdc
        Dim dc2 As IntPtr = fg.GetHdc

        ' Calculate border size
        Dim borderX As Integer = Me.Width - Me.ClientRectangle.Width
        Dim borderY As Integer = Me.Height - Me.ClientRectangle.Height

        ' Calculate title bar size
        Dim barX As Integer = borderX \ 2
        ' The client-area device context has its origin at the client's top-left, so a negative
        ' source offset reaches back over the frame; for a 316x339 window with a 300x300 client,
        ' borderX is 16, barX is 8, borderY is 39 and barY is 31, so copying starts at (-8,-31)
        ' and the window's outer corner lands at bitmap (0,0).
        Dim barY As Integer = borderY - barX


        ' Copy image from screen
        BitBlt(dc2, 0, 0, Me.ClientRectangle.Width + borderX, _
            Me.ClientRectangle.Height + borderY, _
            dc1, -barX, -barY, &HCC0020)

        ' Each device context is handed back with ReleaseHdc before its Graphics object is
        ' disposed.
        g.ReleaseHdc(dc1)
        fg.ReleaseHdc(dc2)
        g.Dispose()
        fg.Dispose()
    End Sub
    ''' <summary>
    ''' Must run after ParseConfiguration, because it reads only the globals that parsing fills; any
    ''' exception is rethrown to Load, which shows it and closes the form.
    ''' </summary>
    Private Sub FillObjectData()
        Try
            Dim strMeasurement As String
            'Added for result section

            Dim strDLVal As String = String.Empty


            lblSensor.Text = g_strSensorIpType

            'Sensor Unit/Sensitivity Value
            If g_strSensorIpType = g_strTrans Then
                lblSensUnit.Text = g_strNotAppl
            Else
                lblSensUnit.Text = clsCommon.g_strSensUnit
            End If

            ' Sensitivity is shown only for sensor types other than g_strTrans and
            ' g_strInternalAcc, as the value followed by " mV/" and the sensor unit.
            If g_strSensorIpType = g_strTrans Then
                lblSensVal.Text = g_strNotAppl
            ElseIf g_strSensorIpType = g_strInternalAcc Then
                lblSensVal.Text = g_strNotAppl
            Else
                ' For example, a sensitivity of 100 with sensor unit "g" shows "100 mV/g".
                lblSensVal.Text = g_dblSensitivity.ToString & " mV/" & clsCommon.g_strSensUnit
            End If

            'Measurement Unit/ Custom unti values
            If g_blCustomSelected Then
                lblMeasurement.Text = g_strCustom
                strMeasurement = g_strMeasurementUnit
                lblCustomVl.Text = g_strMeasurementUnit
            Else
                lblMeasurement.Text = g_strMeasurementUnit
                lblCustomVl.Text = "Not Applicable"
                strMeasurement = g_strMeasurementUnit
            End If

            'Load Resistance
            If (g_strSensorIpType = g_strTrans) Or (g_strSensorIpType = g_strCCAcc) Or (g_strSensorIpType = g_strInternalAcc) Or (g_strSensorIpType = g_strCCVelSensor) Then
                lblLoadVal.Text = g_strNotAppl
            Else
                If g_intLoadResist.ToString = "0" Then
                    lblLoadVal.Text = g_strNotAppl
                Else
                    lblLoadVal.Text = g_intLoadResist.ToString
                End If

            End If

            ' Every level below carries the measurement unit as a suffix, so 2.5 with unit "mm/s"
            ' shows "2.5 mm/s".
            lblLower.Text = g_dblLower.ToString & " " & strMeasurement
            lblFullS.Text = g_dblFullScale.ToString & " " & strMeasurement
            If g_strSensorIpType = g_strTrans Then
                lblMode.Text = "Not Applicable"
            Else
                lblMode.Text = clsCommon.g_strRms
            End If

            ' Exact, case-sensitive match on four model strings hides both shutdown labels; any
            ' other model shows them.
            If g_strModelNo = "440SR" Or g_strModelNo = "6000SR" Or g_strModelNo = "450SR" Or g_strModelNo = "450SR MODULE ONLY" Then
                lblShutVl.Visible = False
                lblShut.Visible = False
            Else
                lblShutVl.Visible = True
                lblShut.Visible = True
            End If

            lblAlarmVl.Text = g_dblAlarmLvl.ToString & " " & strMeasurement
            lblShutVl.Text = g_dblShutLvl.ToString & " " & strMeasurement
            ' The trip-time and power values are both suffixed with " Sec".
            lblTrip.Text = g_dblTripTime.ToString & " Sec"
            lblPower.Text = g_dblPower.ToString & " Sec"
            If g_strLatching = g_strLatch Then
                lblLatch.Text = "Latching"
            Else
                lblLatch.Text = "Non Latching"
            End If

            If g_strEnergy = g_strEnergized Then
                lblEnnergy.Text = "Energized"
            Else
                lblEnnergy.Text = "Non Energized"
            End If


            lblNote1.Text = clsCommon.g_strNote1
            lblNote2.Text = clsCommon.g_strNote2
            lblNote3.Text = clsCommon.g_strNote3

            ' When a second result string exists, it is appended directly to the fourth note, with
            ' no separator.
            If clsTestRes.g_strResult_2 = String.Empty Then
                lblNote4.Text = clsCommon.g_strNote4
            Else
                lblNote4.Text = clsCommon.g_strNote4 & clsTestRes.g_strResult_2

            End If

        Catch ex As Exception
            'throw an exception to the calling function 
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Buttons are hidden before the snapshot so they do not appear in the printed picture, then
    ''' restored after doPrint returns.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            btnPrint.Visible = False
            btnClose.Visible = False
            Me.Cursor = Cursors.WaitCursor
            GetFormImage()
            doPrint(Me)
            btnPrint.Visible = True
            btnClose.Visible = True

            ' The form always closes after printing, and also on any error, after showing it.
            Me.Close()

            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub grpDelays_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Closes the form whether or not an exception occurs, resetting the cursor first.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Cursor = Cursors.Arrow
            Me.Close()
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Empties each label whose text FillObjectData sets and swallows any exception; the visibility
    ''' of the shutdown labels is not reset here.
    ''' </summary>
    Public Sub ClearAllValues()
        Try
            lblSensor.Text = ""
            'Sensor Unit/Sensitivity Value/Load Resistance

            lblSensUnit.Text = ""

            lblSensVal.Text = ""

            'Measurement Unit/ Custom unti values

            lblMeasurement.Text = ""

            lblCustomVl.Text = ""

            lblLoadVal.Text = ""
            lblLower.Text = ""

            lblFullS.Text = ""
            lblMode.Text = ""

            ' trip levels
            lblAlarmVl.Text = ""
            lblShutVl.Text = ""

            lblTrip.Text = ""
            lblPower.Text = ""
            lblLatch.Text = ""
            lblEnnergy.Text = ""


            lblNote1.Text = ""
            lblNote2.Text = ""
            lblNote3.Text = ""
            lblNote4.Text = ""
        Catch ex As Exception
        End Try
    End Sub


End Class
