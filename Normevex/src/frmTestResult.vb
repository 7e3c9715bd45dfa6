' Shows a small result dialog whose grid has one row: the name of a diagnostic test and the text
' of its outcome. The caller sets the shared test fields before showing the form. On load, the
' internal signal test is run once before its result is read. The result text comes from the
' shared clsTestRes.g_strResult and is cut at the first "<". In continuous mode, a timer reruns
' the digital or key diagnostic on each tick and rewrites the same row.
Option Strict Off
Option Explicit On
Imports Common
Imports [Global]
Imports System.IO
Public Class frmTestResult

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private dtStatus As DataTable
    Private dr As DataRow
    Private strResult As String
    Private oRead As StreamReader
    Private objGlobal As clsGlobal
    ''' <summary>
    ''' These are Shared, so values set for one dialog stay in place for any later instance until
    ''' the caller changes them.
    ''' </summary>
    Public Shared strTest As String
    Public Shared blDigital As Boolean
    Public Shared blBypassTest As Boolean
    Public Shared strKeyName As String
    Public Shared blContinuous As Boolean = False

    Private Sub TestResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objGlobal = New clsGlobal

            ' The timer runs only in continuous mode, and every tick re-reads the result.
            If blContinuous Then Timer1.Start()

            Try
                ' If the logo cannot be loaded, the error is swallowed so the dialog still opens
                ' without it.
                PictureBox1.Image = System.Drawing.Image.FromFile(g_strLogoPath)
            Catch ex As Exception
            End Try

            If strTest = "Internal Signal Test" Then
                ' The old result is cleared first, so the row shows only what the self-test
                ' writes.
                clsTestRes.g_strResult = String.Empty
                objGlobal.Diagnostic_Selftest_status()
            End If

            dtStatus = New DataTable
            dtStatus.Columns.Add("Test")
            dtStatus.Columns.Add("Status")

            strResult = ReadResult()

            dr = dtStatus.NewRow
            dr(0) = strTest
            dr(1) = strResult
            dtStatus.Rows.Add(dr)
            DataGrid1.DataSource = dtStatus

            setGridStyle()

        Catch ex As Exception
            ' As on a failed tick, the error is shown and the dialog ends.
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Timer1.Stop()
            Me.Close()
        End Try
    End Sub

    Private Function ReadResult() As String
        Try
            strResult = clsTestRes.g_strResult
            Dim index As Integer

            ' InStr counts from 1, so Substring(0, index - 1) keeps the text before "<". For
            ' example, "PASS<x>" gives index 5 and returns "PASS". A leading "<" returns an empty
            ' string.
            index = InStr(1, strResult, "<")
            If index > 0 Then
                strResult = strResult.Substring(0, index - 1)
            End If
            Return strResult
        Catch ex As Exception
            ' A failure while reading produces an empty status rather than an error.
            strResult = String.Empty
            Return strResult
        End Try
    End Function

    Private Sub setGridStyle()

        Dim tableTypes As DataGridTableStyle

        Try
            tableTypes = New DataGridTableStyle
            DataGrid1.TableStyles.Clear()
            DataGrid1.TableStyles.Add(tableTypes)

            DataGrid1.TableStyles.Item(0).RowHeadersVisible = False

            ' Index 0 is the Test column and index 1 is the Status column, in the order they were
            ' added to the table.
            DataGrid1.TableStyles.Item(0).GridColumnStyles.Item(0).Width = 180
            DataGrid1.TableStyles.Item(0).GridColumnStyles.Item(1).Width = 264
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub frmTestResult_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Image.FromFile holds the file open until the image is disposed.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The timer is stopped before closing so that no tick runs against a closing form.
        Timer1.Stop()
        Me.Close()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If blContinuous Then

                If blDigital Then
                    If blBypassTest Then
                        objGlobal.Diagnostic_Digital(blBypassTest)
                    Else
                        objGlobal.Diagnostic_Digital(blBypassTest)
                    End If

                Else
                    objGlobal.Diagnostic_Key(strKeyName)
                End If

                strResult = ReadResult()
                ' The row is added only if it is missing. Otherwise the existing row is updated in
                ' place, so the grid always holds a single row.
                If (dtStatus.Rows.Count = 0) Then
                    dr = dtStatus.NewRow
                    dr(0) = strTest
                    dr(1) = strResult
                    dtStatus.Rows.Add(dr)
                Else
                    dr = dtStatus.Rows(0)
                    dr(1) = strResult
                End If
                DataGrid1.Refresh()

            Else
                strResult = ReadResult()
                If dtStatus.Rows.Count = 0 Then
                    dr = dtStatus.NewRow
                    dr(0) = strTest
                    dr(1) = strResult
                    dtStatus.Rows.Add(dr)
                Else
                    dr = dtStatus.Rows(0)
                    dr(1) = strResult
                End If

                DataGrid1.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, objGlobal.GetMessage("PROJ_NAME"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Timer1.Stop()
            Me.Close()
        End Try
    End Sub
End Class
