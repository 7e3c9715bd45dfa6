''' <summary>
''' This will be shown after a successful send of all the parameters
''' </summary>
''' <remarks>
''' </remarks>
Public Class frmMsgWaitAfterSend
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
    ''' Runs UpdatePGWait, which polls the shared "9" flags and the progress label.
    ''' </summary>
    Private configProgress As System.Threading.Thread
    ''' <summary>
    ''' Created in Load and replaced again at the start of SendWait.
    ''' </summary>
    Private objGlobal As Common.clsGlobal

#Region "Delegates"
    ''' <summary>  This is a delegate for the binding the thread to this form </summary>
    Public Delegate Sub SetTextCallback(ByVal newString As String)
#End Region 'Delegates

    ''' <summary>
    ''' This method will be called whent the form is loaded where all the variables are initiated and the treads are started
    ''' </summary>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    ''' <remarks>
    '''This will start the threads for the send and the progressbar
    ''' </remarks>
    Private Sub frmMsgWaitAfterSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            objGlobal = New Common.clsGlobal
            ' The wait cursor is set here and stays until the form closes.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' SendWait runs on its own thread so Load can return and the dialog can paint during
            ' the send.
            timedProgress = New System.Threading.Thread(AddressOf SendWait)
            'configures the progress of the progress bar to max

            pgbMessage.Maximum = 16
            'configures the progress of the progress bar to min
            pgbMessage.Minimum = 0
            'sets the progress bar value to be 0
            pgbMessage.Value = 0
            ' creates the thread configProgress that runs UpdatePGWait
            configProgress = New System.Threading.Thread(AddressOf UpdatePGWait)

            ' Flags left by an earlier send are cleared before either thread starts.
            Common.clsCommon.g_blNextOnFinal9 = False
            Common.clsCommon.g_blSendFail9 = False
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
    ''' The message will be shown while the sendwait9 is in progress
    ''' </summary>
    ''' <remarks>
    ''' this will open up the message frm while the sendwait9 method in the objGlobal class  returns true
    ''' </remarks>
    Private Sub SendWait()
        Try
            ' SendWait9 is called on this new instance, not on the one created in Load.
            objGlobal = New Common.clsGlobal

            ' Cleared before the send so UpdatePGWait polls until this thread sets it True.
            Common.clsCommon.g_blNextOnFinal9 = False

            If objGlobal.SendWait9 Then
                Common.clsCommon.g_blBackOnFinal9 = True
            Else
                Common.clsCommon.g_blBackOnFinal9 = False
            End If

            ' Set only when SendWait9 succeeded; this ends the polling loop. A failed send
            ' reaches UpdatePGWait through g_blSendFail9.
            Common.clsCommon.g_blNextOnFinal9 = Common.clsCommon.g_blBackOnFinal9
        Catch ex As Exception
            ' An exception leaves g_blNextOnFinal9 False, so the failure reaches UpdatePGWait
            ' through g_blSendFail9.
            Common.clsCommon.g_blBackOnFinal9 = False
            Common.clsCommon.g_blSendFail9 = True
        End Try
    End Sub

    ''' <summary>
    ''' this will  update the progress bar
    ''' </summary>
    ''' <remarks>
    ''' this will  update the progress bar and then will refresh the form
    ''' </remarks>
    Private Sub UpdatePGWait()
        Try
            ' Each change of g_strProgressLabel9 counts as one step; the bar moves by 5, clamped
            ' to 16, giving 0, 5, 10, 15, 16. The bar is hidden in the designer, so the user sees
            ' only the label.
            While Common.clsCommon.g_blNextOnFinal9 = False
                'g_blNextOnFinal makes sure the next button gets activated after all the tests
                If Me.lblMessage.Text <> Common.clsCommon.g_strProgressLabel9 Then
                    'g_strProgressLabel shows the user what tests are currently being done
                    If Me.pgbMessage.Value < 16 Then
                        'Incrementing the progress bar.
                        Me.Invoke(New MethodInvoker(Sub() Me.pgbMessage.Value = Math.Min(Me.pgbMessage.Value + 5, Me.pgbMessage.Maximum)))
                    End If
                    ' Goes through SetText because this runs on the worker thread.
                    SetText(Common.clsCommon.g_strProgressLabel9)
                    'label updating progress to send data  
                End If

                If Common.clsCommon.g_blSendFail9 = True Then
                    'g_blSendFail checks if the send is fail
                    Me.Invoke(New MethodInvoker(Sub() Me.pgbMessage.Value = Me.pgbMessage.Maximum))
                    'Set value of progress bar to max
                    SetText("Sending Failed")
                    'label updating progress to failed
                    Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                    'Close Form
                    Exit While
                End If

            End While

            If Common.clsCommon.g_blNextOnFinal9 = True Then
                'If next is active the sending has finished
                Me.Invoke(New MethodInvoker(Sub() Me.pgbMessage.Value = Me.pgbMessage.Maximum))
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
    ''' this settext function will insure that the the application is done with running the thread and if the user interface needs to be accedded by the other thread.
    ''' </remarks>
    Private Sub SetText(ByVal newString As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblMessage.InvokeRequired Then
            ' Called from a worker thread, so the label update is marshalled to the UI thread;
            ' Invoke blocks until it has run.
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {newString})
        Else
            ' Reached on the UI thread, either directly or through the Invoke above.
            Me.lblMessage.Text = newString
        End If
    End Sub

End Class
