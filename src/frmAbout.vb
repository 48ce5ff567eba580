' A form whose Button1 click handler simply closes the window.
Option Strict Off
Option Explicit On
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
