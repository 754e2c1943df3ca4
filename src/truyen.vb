''' <summary>
''' Reads config.txt beside the exe on load and opens the dautien dialog modally unless the flag is
''' "OK", otherwise filling the name and password boxes; the send button re-reads that config and
''' FTP-uploads the data folder's files.
''' </summary>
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

    Private Sub truyenfile_Click(sender As System.Object, e As System.EventArgs) Handles truyenfile.Click
        Dim sofile As Integer
        Rconfig(Windows.Forms.Application.StartupPath & "\config.txt")
        Try
            For Each tep As System.IO.FileInfo In dsfile(_thumucdata, "*.*")
                ' Any upload error jumps to the Catch, so files sent before it stay on the server
                ' and the count message is skipped.
                My.Computer.Network.UploadFile(tep.FullName, "ftp://" & _diachi & "/" & tep.Name, Trim(ten.Text), Trim(matkhau.Text))
                sofile = sofile + 1
            Next
            MsgBox("Da truyen " & sofile & " file - files sent")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
