Option Explicit On
Option Strict On

''' -----------------------------------------------------------------------------
''' Project	 : Normevex
''' Class	 : frmMessage
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' A simple form that will be shown when test is in progress
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class frmMessage
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

    '/////////////////////////////////////////////////////////////////////////
    '///Variables used in our functions
    '///variables are:
    '\objGlobal
    '\configProgress
    '\timedProgress
    '//////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Variables used in our functions to declare the variables
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private timedProgress As System.Threading.Thread
    ''' <summary>
    ''' Runs UpdatePGWait, which polls the shared "7" flags and the progress label.
    ''' </summary>
    Private configProgress As System.Threading.Thread
    ''' <summary>
    ''' Created in Load and replaced again at the start of SendWait.
    ''' </summary>
    Private objGlobal As Common.clsGlobal


#Region "Delegates"
    ''' 
    ''' <summary>  This is a delegate for the binding the thread to this form </summary>

    Public Delegate Sub SetTextCallback(ByVal newString As String)
#End Region 'Delegates

    ''' <summary>
    ''' This method will be called whent the form is loaded
    ''' </summary>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objGlobal = New Common.clsGlobal

            ' SendWait runs on its own thread so Load can return and the dialog can paint during
            ' the send.
            timedProgress = New System.Threading.Thread(AddressOf SendWait)
            'configures the progress of the progress bar to max

            pgbTestMessage.Maximum = 16
            'configures the progress of the progress bar to min
            pgbTestMessage.Minimum = 0
            'sets the progress bar value to be 0
            pgbTestMessage.Value = 0
            ' creates the thread configProgress that runs UpdatePGWait
            configProgress = New System.Threading.Thread(AddressOf UpdatePGWait)

            ' Flags left by an earlier send are cleared before either thread starts.
            Common.clsCommon.g_blNextOnFinal7 = False
            Common.clsCommon.g_blSendFail7 = False
            timedProgress.Start()
            configProgress.Start()

        Catch ex As Exception
            ' Only an exception whose message is exactly "SEND COMPLETED" closes the form; any
            ' other exception is swallowed.
            If ex.Message = "SEND COMPLETED" Then
                ' if the thread configProgress is active and has not completed running in the background this method will abort it.
                configProgress.Abort()
                Me.Close()

            End If
        End Try
    End Sub

    ''' <summary>
    ''' The message will be shown while the sendwait7 is in progress
    ''' </summary>
    ''' <remarks>
    ''' this will open up the message frm
    ''' </remarks>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    Private Sub SendWait()

        Try
            ' SendWait7 is called on this new instance, not on the one created in Load.
            objGlobal = New Common.clsGlobal

            ' Cleared before the send so UpdatePGWait polls until this thread sets it True.
            Common.clsCommon.g_blNextOnFinal7 = False

            If objGlobal.SendWait7 Then
                Common.clsCommon.g_blBackOnFinal7 = True
            Else
                Common.clsCommon.g_blBackOnFinal7 = False
            End If

            ' Set only when SendWait7 succeeded; this ends the polling loop. A failed send
            ' reaches UpdatePGWait through g_blSendFail7.
            Common.clsCommon.g_blNextOnFinal7 = Common.clsCommon.g_blBackOnFinal7
        Catch ex As Exception
            ' An exception leaves g_blNextOnFinal7 False, so the failure reaches UpdatePGWait
            ' through g_blSendFail7.
            Common.clsCommon.g_blBackOnFinal7 = False
            Common.clsCommon.g_blSendFail7 = True
        End Try
    End Sub

    ''' <summary>
    ''' this will  update the progress bar
    ''' </summary>
    ''' <remarks>
    ''' this will  update the progress bar and then will refresh the form
    ''' </remarks>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    Private Sub UpdatePGWait()
        Try
            ' Each change of g_strProgressLabel7 counts as one step until the send thread sets
            ' g_blNextOnFinal7.
            While Common.clsCommon.g_blNextOnFinal7 = False
                'g_blNextOnFinal makes sure the next button gets activated after all the tests
                If Me.lblTestMessage.Text <> Common.clsCommon.g_strProgressLabel7 Then
                    'g_strProgressLabel shows the user what tests are currently being done
                    If Me.pgbTestMessage.Value < 16 Then
                        ' Adds 5 per label change, clamped to Maximum, giving 0, 5, 10, 15, 16.
                        ' The bar is hidden in the designer, so the user sees only the label.
                        Me.Invoke(New MethodInvoker(Sub() Me.pgbTestMessage.Value = Math.Min(Me.pgbTestMessage.Value + 5, Me.pgbTestMessage.Maximum)))
                    End If
                    'Incrementing the progress bar.
                    SetText(Common.clsCommon.g_strProgressLabel7)
                    'label updating progress to Completing data send
                End If

                If Common.clsCommon.g_blSendFail7 = True Then
                    'g_blSendFail checks if the send is fail
                    Me.Invoke(New MethodInvoker(Sub() Me.pgbTestMessage.Value = Me.pgbTestMessage.Maximum))
                    'Set value of progress bar to max
                    SetText("Sending Failed")
                    'label updating progress to failed
                    Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                    'Close Form
                    Exit While
                End If

            End While

            If Common.clsCommon.g_blNextOnFinal7 = True Then
                'If next is active the sending has finished
                Me.Invoke(New MethodInvoker(Sub() Me.pgbTestMessage.Value = Me.pgbTestMessage.Maximum))
                'set progress bar to 100%
                SetText("Sending completed...")
                'set label for the progress bar
                Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                'Close Form
            End If
        Catch ex As Exception
            ' Any exception in the polling thread closes the dialog instead of propagating.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' this settext function will insure that the the application is done with running the thread
    ''' </summary>
    ''' <param name="newString">newString</param>
    ''' <remarks>
    ''' this settext function will insure that the the application is done with running the thread and if the user interface needs to be acced by other thread.
    ''' </remarks>
    ''' 
    Private Sub SetText(ByVal newString As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblTestMessage.InvokeRequired Then
            ' Called from a worker thread, so the label update is marshalled to the UI thread;
            ' Invoke blocks until it has run.
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {newString})
        Else
            ' Reached on the UI thread, either directly or through the Invoke above.
            Me.lblTestMessage.Text = newString
        End If
    End Sub

End Class
