''' <summary>
''' Hosts a WebBrowser whose page scripts reach the shared cls object through window.external, and
''' copies each page title into the form caption.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)> _
Public Class frmBrowser

    Public cls As New clsScript

    Private Sub frmBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Assigned on load, before scripts can call it.
        WebBrowser1.ObjectForScripting = cls
    End Sub

    Private Sub webBrowser1_DocumentTitleChanged(sender As Object, e As System.EventArgs) Handles WebBrowser1.DocumentTitleChanged
        Me.Text = WebBrowser1.DocumentTitle
    End Sub

    Public Sub showVbHelloWorld()
        MsgBox("Hello world")
    End Sub

End Class
