Imports System.Threading

<Collection("2 exit")>
Public Class ExitTests
    Private ReadOnly gui As Gui

    Public Sub New(ByVal gui As Gui)
        Me.gui = gui
    End Sub

    <Fact>
    Public Sub SecondStartIsRefusedAndExitAsksFirst()
        ' A second copy of the program is started on its own thread; it must show the refusal box,
        ' and Join confirms it then returns within 10 seconds.
        Dim second As New Thread(AddressOf Gui.RunMain)
        second.Start()
        Assert.Equal("A previous instance is already running", gui.Answer("OK"))
        Assert.True(second.Join(10000))

        ' Close is queued with BeginInvoke because the confirmation it raises is modal; answering
        ' Cancel must leave the program running.
        gui.Main.BeginInvoke(New MethodInvoker(AddressOf gui.Main.Close))
        Assert.Equal("Do you want to exit the application?", gui.Answer("Cancel"))
        gui.Click("mnuExit")
        ' Cancelling the menu's exit question too must keep the main window visible.
        gui.Answer("Cancel")
        Assert.True(gui.Ui(Function() gui.Main.Visible))

        gui.Click("mnuExit")
        Assert.Equal("Do you want to exit the application?", gui.Answer("OK"))
        Assert.True(gui.Ended())
    End Sub
End Class
