' Opens the registration web page in the default browser when the link is clicked.
Imports System.Windows.Forms

Public Class frmhelpregister

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://online.vendor.example/register.html")
    End Sub
End Class
