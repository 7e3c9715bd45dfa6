Imports System.Reflection
Imports System.Threading
Imports Xunit.Abstractions

' Collections run in the order of their names: each starts the program anew, and the device
' watcher of a program that has ended goes on reading the switch when it is plugged in.
<Assembly: TestCollectionOrderer("Normevex.Tests.CollectionsByName", "Normevex.Tests")>

''' <summary>
''' Starts the program through Module2.main on a thread of its own, with the switch stand-in
''' attached, and drives its windows as a user does: clicks, typed text and answered message boxes.
''' </summary>
Public NotInheritable Class Gui
    Implements IDisposable

    Public ReadOnly Switch As New SwitchFixture
    Public ReadOnly Main As Form
    Private ReadOnly uiThread As Thread

    Public Sub New()
        ' The program's folder ends in a separator when it runs on its own, as its code expects;
        ' the test runner's domain leaves it off.
        Dim setup As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(AppDomain.CurrentDomain)
        setup.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory & IO.Path.DirectorySeparatorChar
        ' A program started anew has not been exited yet, whatever one before it in this process did.
        clsCommon.g_blApplicationExited_M = False
        uiThread = New Thread(Sub() RunMain())
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ' Windows Forms is first touched by the program's own thread, as when it runs alone.
        WaitFor(Function() clsCommon.g_blApplicationStarted)
        Main = WaitFor(Function() Forms().FirstOrDefault(Function(f) TypeOf f Is frmOverView AndAlso f.Visible))
    End Sub

    Public Shared Sub RunMain()
        GetType(frmOverView).Assembly.GetType("Normevex.Module2").GetMethod("main").Invoke(Nothing, Nothing)
    End Sub

    ''' <summary>The open forms, read while the program's thread may open and close others.</summary>
    Public Shared Function Forms() As Form()
        Do
            Try
                Return Application.OpenForms.Cast(Of Form).ToArray()
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Function

    Public Shared Function WaitFor(Of T)(ByVal condition As Func(Of T), Optional ByVal seconds As Integer = 60) As T
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < limit
            Dim value As T = condition()
            If value IsNot Nothing AndAlso Not value.Equals(False) Then Return value
            Thread.Sleep(200)
        End While
        Throw New TimeoutException("Waited in vain")
    End Function

    ''' <summary>A control, menu or field of a form, by its name.</summary>
    Public Shared Function Part(ByVal frm As Object, ByVal strName As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim prop As PropertyInfo = frm.GetType().GetProperty(strName, flags)
        If prop IsNot Nothing Then Return prop.GetValue(frm)
        Return frm.GetType().GetField(strName, flags).GetValue(frm)
    End Function

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Function Text(ByVal frm As Form, ByVal strName As String) As String
        Return Ui(Function() CStr(Part(frm, strName).Text))
    End Function

    ''' <summary>Clicks a button or menu without waiting, since it may open a modal window.</summary>
    Public Sub Click(ByVal frm As Form, ByVal strName As String)
        Dim target As Object = Part(frm, strName)
        frm.BeginInvoke(New MethodInvoker(Sub() target.PerformClick()))
    End Sub

    Public Sub Click(ByVal strName As String)
        Click(Main, strName)
    End Sub

    Public Sub Type(ByVal frm As Form, ByVal strName As String, ByVal strText As String)
        frm.Invoke(New MethodInvoker(Sub() Part(frm, strName).Text = strText))
    End Sub

    ''' <summary>The open form of this type, once it is shown.</summary>
    Public Function Window(Of T As Form)() As T
        Return WaitFor(Function() Forms().OfType(Of T).FirstOrDefault(Function(f) Ui(Function() f.Visible)))
    End Function

    ''' <summary>Waits for a message box, presses the button and returns the box's text.</summary>
    Public Function Answer(ByVal strButton As String, Optional ByVal seconds As Integer = 60) As String
        Dim box As Form = WaitFor(Function() Forms().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible), seconds)
        Dim strMessage As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
        Assert.True(box.Controls.OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = strButton), "The open message box """ & strMessage & """ has no button " & strButton)
        box.Invoke(New MethodInvoker(Sub() box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = strButton).PerformClick()))
        WaitFor(Function() Not Forms().Contains(box))
        Return strMessage
    End Function

    ''' <summary>Types a path into the open file dialog and presses its Open or Save button.</summary>
    Public Sub ChooseFile(ByVal strPath As String, ByVal strButton As String)
        Dim dialog As Form = WaitFor(Function() Forms().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible))
        dialog.BeginInvoke(New MethodInvoker(Sub()
                                            dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strPath
                                            dialog.Controls.OfType(Of Button).First(Function(b) b.Text = strButton).PerformClick()
                                        End Sub))
    End Sub

    ''' <summary>Picks model and sensor in the main window's model panel and presses OK.</summary>
    Public Sub PickModel(ByVal strModel As String, ByVal strSensor As String, Optional ByVal frm As Form = Nothing)
        frm = If(frm, Main)
        WaitFor(Function() Ui(Function() CBool(Part(frm, "grpModel").Visible)))
        Type(frm, "cmbModel", strModel)
        Type(frm, "cmbSensorTypeInp", strSensor)
        Click(frm, "btnModelOK")
    End Sub

    Public Function Editing() As Boolean
        Return Ui(Function() CBool(Part(Main, "pnlConfig").Visible AndAlso Part(Main, "grpConfiguration").Visible))
    End Function

    Public Function Log() As String
        Return IO.File.ReadAllText(New clsGlobal().FILENAME)
    End Function

    Public Function Ended() As Boolean
        Return uiThread.Join(10000)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If uiThread.IsAlive Then Click("mnuExit")
        For i As Integer = 1 To 3
            If Not uiThread.IsAlive Then Exit For
            Try
                Answer("OK", 5)
            Catch ex As TimeoutException
            End Try
        Next
        uiThread.Join(10000)
        ' The next program started in this process may take the single-instance mutex again.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Switch.Dispose()
    End Sub
End Class

<CollectionDefinition("2 exit")>
Public Class ExitCollection
    Implements ICollectionFixture(Of Gui)
End Class

<CollectionDefinition("1 main window")>
Public Class GuiCollection
    Implements ICollectionFixture(Of Gui)
End Class

''' <summary>
''' The wizard leaves its windows open over the main one, so it runs in a program of its own, last:
''' under Mono the dialog loops it leaves outlive Application.Exit, and that program keeps the
''' single-instance mutex.
''' </summary>
<CollectionDefinition("3 wizard")>
Public Class WizardCollection
    Implements ICollectionFixture(Of Gui)
End Class

Public Class CollectionsByName
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName)
    End Function
End Class
