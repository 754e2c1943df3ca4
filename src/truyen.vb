Public Class truyen
    Private Sub truyen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Rconfig(Windows.Forms.Application.StartupPath & "\config.txt")
        If _landau <> "OK" Then
            dautien.ShowDialog()
        Else
            ten.Text = _taikhoan
            matkhau.Text = _pass
        End If
    End Sub
End Class
