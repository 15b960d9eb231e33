' Holds frmServer's form-level state fields, a constructor that builds the designer controls, and
' a Dispose override that releases the component container.
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Drawing.Printing

Partial Public Class frmServer
    Inherits System.Windows.Forms.Form

    Dim blnFCC_InPRogress As Boolean = False
    ''' <summary>
    ''' An upper bound of -1 makes this an empty byte array, so its length is zero.
    ''' </summary>
    Dim OverRunByteBuffer(-1) As Byte
    Dim strInitialDirectory As String = ""
    Dim blnHideAdvanced As Boolean = False
    Dim blnAutoReadConfig As Boolean = False
    Dim intG5LogRowLimit As Integer = 20000
    Dim blnAPConfigRead As Boolean = False
    Dim int1mS_CNT As Long = 0
    Dim blnNewOpen As Boolean = True  'used to only convert data once in the open event

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is disposed only on explicit disposal, never from a
            ' finalizer, and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
