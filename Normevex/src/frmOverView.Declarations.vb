Option Explicit On 

Imports System.Security.Cryptography
Imports System.Management

Partial Public Class frmOverView
#Region "Declare Variable"
    Inherits System.Windows.Forms.Form

#End Region


End Class
