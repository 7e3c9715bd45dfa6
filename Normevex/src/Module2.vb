' Allows one running instance through a named mutex that the first caller owns. A second launch
' only shows an error, and the first instance releases the mutex once its main form closes.
Imports System.Threading

Module Module2
    <STAThread()> _
    Public Sub main()
        Dim createdNew As Boolean
        Dim mtx As New Mutex(True, "xvcjsdf67AS124#$3", _
                                 createdNew)
        If createdNew Then
            Application.Run(New frmOverView)
            mtx.ReleaseMutex()
        Else
            MessageBox.Show("A previous instance is already running", "PRO Configuration Software", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
End Module
