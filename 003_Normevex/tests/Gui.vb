Imports System.Reflection
Imports System.Threading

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
        uiThread = New Thread(Sub() RunMain())
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        Main = WaitFor(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f Is frmOverView AndAlso f.Visible))
    End Sub

    Public Shared Sub RunMain()
        GetType(frmOverView).Assembly.GetType("Normevex.Module2").GetMethod("main").Invoke(Nothing, Nothing)
    End Sub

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
        Return WaitFor(Function() Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) Ui(Function() f.Visible)))
    End Function

    ''' <summary>Waits for a message box, presses the button and returns the box's text.</summary>
    Public Function Answer(ByVal strButton As String, Optional ByVal seconds As Integer = 60) As String
        Dim box As Form = WaitFor(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible), seconds)
        Dim strMessage As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
        box.Invoke(New MethodInvoker(Sub() box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = strButton).PerformClick()))
        WaitFor(Function() Not Application.OpenForms.Cast(Of Form).Contains(box))
        Return strMessage
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Click("mnuExit")
        For i As Integer = 1 To 3
            If Not uiThread.IsAlive Then Exit For
            Try
                Answer("OK", 5)
            Catch ex As TimeoutException
            End Try
        Next
        Assert.True(uiThread.Join(10000))
        Switch.Dispose()
    End Sub
End Class

<CollectionDefinition("gui")>
Public Class GuiCollection
    Implements ICollectionFixture(Of Gui)
End Class
