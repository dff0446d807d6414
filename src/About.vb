''' <summary>
''' Shows the software version, from SoftVer, when the form loads.
''' </summary>
Public Class About
    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label4.Text = "软件版本：" & SoftVer
    End Sub
End Class
