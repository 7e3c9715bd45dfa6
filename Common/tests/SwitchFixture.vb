Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the switch stand-in on COM1 in a ports folder of its own, and creates the log folder that
''' clsGlobal.WriteLogFile writes into.
''' </summary>
Public NotInheritable Class SwitchFixture
    Implements IDisposable

    Public Shared ReadOnly Ports As String = Path.Combine(Path.GetTempPath(), "normevex-tests-" & Process.GetCurrentProcess().Id)
    Private process As Process

    Public Sub New()
        Environment.SetEnvironmentVariable("NORMEVEX_PORTS", Ports)
        Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Normevex", "PRO Configuration"))
        Start()
    End Sub

    Public Sub Start(Optional ByVal strModel As String = "440DR")
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(root, "stubs", "switch.sh"))
            root = Path.GetDirectoryName(root)
        End While
        process = Process.Start(New ProcessStartInfo("bash", """" & Path.Combine(root, "stubs", "switch.sh") & """ 1 " & strModel & " 4711 3 ""Version 1.2""") With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            If File.Exists(Path.Combine(Ports, "USB - Serial Port (COM1)")) Then Exit For
            Thread.Sleep(100)
        Next
        Thread.Sleep(1000)
        [Global].clsTestRes.g_strCOM = "COM1"
    End Sub

    Public Sub [Stop]()
        Process.Start("kill", process.Id.ToString()).WaitForExit()
        process.WaitForExit()
        ' The device watcher looks at the ports folder every half second; let it see the switch gone.
        Thread.Sleep(1000)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub
End Class

<CollectionDefinition("switch")>
Public Class SwitchCollection
    Implements ICollectionFixture(Of SwitchFixture)
End Class
