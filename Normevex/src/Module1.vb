' Captures a form's on-screen image and prints it as a single page. doPrint copies the form's
' pixels into a bitmap with GDI BitBlt, keeps a copy in Print_Image, disposes its drawing objects
' and then shows a print dialog. The PrintPage handler draws the stored image, so doPrint must set
' Print_Image before any print runs.
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Module Module1

    <DllImport("GDI32.DLL", EntryPoint:="BitBlt", CharSet:=CharSet.Auto, SetLastError:=True)> _
        Public Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function 'BitBlt

    Private Print_Image As Image
    Dim WithEvents PrintDocument1 As New PrintDocument

    Public Sub doPrint(ByVal frm As Form)
        Dim FormImage As Bitmap
        Dim FormGraphic As Graphics
        Dim MemoryObj As IntPtr
        Dim FormObj As IntPtr

        ' Pumping messages around Refresh lets pending paints finish, so the captured pixels show
        ' the form fully drawn.
        Application.DoEvents()
        frm.Refresh()
        Application.DoEvents()
        FormGraphic = frm.CreateGraphics()
        ' The bitmap is 50 pixels larger each way, and BitBlt places the form at offset (50,50). A
        ' 400x300 form gives a 450x350 bitmap.
        FormImage = New Bitmap(frm.Width + 50, frm.Height + 50, FormGraphic)
        Dim MemoryGraphic As Graphics = Graphics.FromImage(FormImage)
        FormObj = FormGraphic.GetHdc
        MemoryObj = MemoryGraphic.GetHdc
        BitBlt(MemoryObj, 50, 50, frm.ClientRectangle.Width + 50, frm.ClientRectangle.Height + 50, FormObj, 0, 0, &HCC0020)

        ' Cloning keeps a printable image after FormImage is disposed below.
        Print_Image = FormImage.Clone
        ' The device contexts are released before their Graphics objects are disposed.
        FormGraphic.ReleaseHdc(FormObj)
        MemoryGraphic.ReleaseHdc(MemoryObj)
        FormGraphic.Dispose() ' disposing the GDI object
        MemoryGraphic.Dispose()
        FormImage.Dispose()

        Dim PrinterD As New PrintDialog
        PrinterD.Document = PrintDocument1
        Dim res As DialogResult = PrinterD.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDocument1.PrintPage
        e.Graphics.DrawImage(Print_Image, New _
        PointF(0.0F, 0.0F))
        ' The whole image goes on one page, so printing stops here.
        e.HasMorePages = False
    End Sub
End Module
