''' -----------------------------------------------------------------------------
''' Project	 : Normevex
''' Class	 : frmProgress
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' This will be used to indicate the progress of sending data
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------

Public Class frmProgress
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the clsGlobal instance whose SendValues call runs on the send thread.
    ''' </summary>
    Dim objGlobal As Common.clsGlobal
#Region " Windows Form Designer generated code "


#End Region

    '/////////////////////////////////////////////////////////////////////////
    '///Variables used in our functions
    '///variables are:
    'objGlobal 
    '\configProgress
    'timedProgress
    '//////////////////////////////////////////////////////////////////////////

    ''' <summary>
    '''  Variables used in our functions variables are  objGlobal ,configProgress,timedProgress
    ''' </summary>
    ''' <remarks>
    '''  variables are:    objGlobal ,configProgress,timedProgress
    ''' </remarks>
    ''' 
    Dim configProgress As System.Threading.Thread   'Creating thread variable
    ''' <summary>
    ''' timedProgress runs Send and configProgress runs UpdatePG; they talk only through the shared
    ''' clsCommon flags and g_strProgressLabel.
    ''' </summary>
    Dim timedProgress As System.Threading.Thread 'creating thread variable timedProgress


    ''' <summary>
    ''' The method will be called when the form is loaded.
    ''' </summary>
    ''' <remarks>
    ''' This will initiate the objGlobal and the timing delayProgress
    ''' </remarks>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    Private Sub frmProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Creating a New ClsGlobal Object to invoke the methods SendValues, Errorhandling
            objGlobal = New Common.clsGlobal

            ' The send runs on its own thread so Load can return and the dialog can paint while
            ' sending.
            timedProgress = New System.Threading.Thread(AddressOf Send)
            'configures the progress of the progress bar to max

            Me.pgbConfig.Maximum = 16
            'configures the progress of the progress bar to min
            Me.pgbConfig.Minimum = 0
            'sets the progress bar value to be 0
            Me.pgbConfig.Value = 0
            ' creates the thread configProgress that runs UpdatePG
            configProgress = New System.Threading.Thread(AddressOf UpdatePG)
            ' Flags left by an earlier send are cleared before either thread starts.
            Common.clsCommon.g_blNextOnFinal = False
            Common.clsCommon.g_blSendFail = False

            ' Both threads start only after the bar range is set, so UpdatePG always counts from 0
            ' within 0 to 16.
            timedProgress.Start()
            configProgress.Start()

        Catch ex As Exception
            ' Only an exception whose message is exactly "SEND COMPLETED" closes the form; any
            ' other exception from Load is swallowed and the dialog stays open.
            If ex.Message = "SEND COMPLETED" Then
                ' if the thread configProgress is active and has not completed running in the background this method will abort it.
                configProgress.Abort()
                Me.Close()

            End If

        End Try
    End Sub

    ''' <summary>
    ''' The method will send the datas
    ''' </summary>
    ''' <remarks>
    ''' This will send the datas to meter and set the flags that tell whether the send succeeded
    ''' </remarks>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    ''' 
    Private Sub Send()
        Try
            ' Cleared first so UpdatePG keeps polling until this thread sets it True at the end.
            Common.clsCommon.g_blNextOnFinal = False
            ' g_blBackOnFinal records whether SendValues returned True.
            If objGlobal.SendValues Then
                Common.clsCommon.g_blBackOnFinal = True
            Else
                Common.clsCommon.g_blBackOnFinal = False
            End If
            ' Reached only when SendValues returns without throwing; this ends the polling loop in
            ' UpdatePG.
            Common.clsCommon.g_blNextOnFinal = True
        Catch ex As Exception
            ' On an exception g_blNextOnFinal stays False, so the failure reaches UpdatePG through
            ' g_blSendFail instead.
            Common.clsCommon.g_blBackOnFinal = False
            Common.clsCommon.g_blSendFail = True
        End Try
    End Sub

    ''' <summary>
    ''' this will take care of the label on the progress bar
    ''' </summary>
    ''' <remarks>
    ''' this will take care of the label on the progress bar and the label will show what is happening on the datas sending process
    ''' </remarks>
    ''' <exception cref="System.Exception">Incase of Generic Errors this will be thrown
    ''' </exception>
    ''' 
    Private Sub UpdatePG()
        Try

            ' Each change of g_strProgressLabel counts as one step until the send thread sets
            ' g_blNextOnFinal.
            While Common.clsCommon.g_blNextOnFinal = False

                'g_blNextOnFinal makes sure the next button gets activated after all the tests
                If lblStrPg.Text <> Common.clsCommon.g_strProgressLabel Then
                    'g_strProgressLabel shows the user what tests are currently being done
                    If Me.pgbConfig.Value < 16 Then
                        ' One unit per label change, capped at 16; a 20th change leaves the bar at
                        ' 16.
                        Me.Invoke(New MethodInvoker(Sub() Me.pgbConfig.Value = Me.pgbConfig.Value + 1))
                        'Incrementing the progress bar.
                    End If
                    Me.Invoke(New MethodInvoker(Sub() lblStrPg.Text = Common.clsCommon.g_strProgressLabel))
                End If

                If Common.clsCommon.g_blSendFail = True Then
                    'g_blSendFail checks if the send is fail
                    Me.Invoke(New MethodInvoker(Sub() Me.pgbConfig.Value = Me.pgbConfig.Maximum))
                    'Set value of progress bar to max
                    Me.Invoke(New MethodInvoker(Sub() lblStrPg.Text = "Sending Failed"))
                    'label updating progress to failed
                    Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                    'Close Form
                    Exit While
                End If

            End While

            If Common.clsCommon.g_blNextOnFinal = True Then
                'If next is active the sending has finished
                Me.Invoke(New MethodInvoker(Sub() Me.pgbConfig.Value = Me.pgbConfig.Maximum))
                'set progress bar to 100%
                Me.Invoke(New MethodInvoker(Sub() lblStrPg.Text = "Sending completed..."))
                'set label for the progress bar
                Me.Invoke(New MethodInvoker(AddressOf Me.Close))
                'Close Form
            End If

        Catch ex As Exception
            Throw ex
            'Thrown Error
        End Try
    End Sub

End Class
