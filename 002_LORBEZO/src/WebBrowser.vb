''' <summary>
''' When the form loads, its embedded browser navigates to one fixed archive address.
''' </summary>
Public Class WebBrowser

    Private Sub WebBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WebBrowser1.Navigate(New Uri("http://updates.example/Version.zip"))
    End Sub
End Class
