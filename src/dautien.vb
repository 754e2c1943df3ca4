''' <summary>
''' A login dialog: on load it fills a list with unit names read from dstinh.txt in the startup
''' folder. Either confirm button looks up the selected unit and writes config.txt as
''' newline-separated lines that end in "OK". It then copies the unit name and password into the
''' truyen form and closes itself. Button1 requires the typed password to match that unit's entry in
''' Matkhau, while chapnhan checks only the unit name and adds tmdulieu as the second line.
''' </summary>
Public Class dautien
    Private Sub dautien_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Docdstinh(Windows.Forms.Application.StartupPath & "\dstinh.txt")
        Dim i As Integer
        ' Tendonvi is read from index 1 to sodv, so index 0 is not listed.
        For i = 1 To sodv
            listtinh.Items.Add(Tendonvi(i))
        Next
        ' If sodv is below 1 the list is empty, and setting index 0 throws.
        listtinh.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim ten2 As String
        Dim j As Integer
        Dim tim1 As Boolean
        tim1 = False
        ' A static counter keeps its value between clicks, so the fourth failed attempt closes the
        ' form: i is 4 then.
        Static i As Integer = 1
        ten2 = ""
        ' This loop starts at 0, unlike the load loop, so entry 0 can also match.
        For j = 0 To sodv
            If Trim(listtinh.Text) = Trim(Tendonvi(j)) And Trim(Matkhau(j)) = Trim(tmatkhau.Text) Then
                tim1 = True
                Exit For
            End If
        Next
        If tim1 Then
            ten2 = _diachi & vbCrLf & Trim(listtinh.Text)
            ten2 = ten2 & vbCrLf & "c:\upload"
            ten2 = ten2 & vbCrLf & tmatkhau.Text
            ten2 = ten2 & vbCrLf & "OK"
            GhiFile(Windows.Forms.Application.StartupPath & "\config.txt", ten2)
            truyen.ten.Text = Trim(listtinh.Text)
            truyen.matkhau.Text = Trim(tmatkhau.Text)
            Me.Close()
        Else
            MsgBox("Mat khau sai - wrong password")
            If i > 3 Then
                Me.Close()
            End If
        End If
        i = i + 1
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        TextBox1.Text = MD5Hash("678")
    End Sub

    Private Sub chapnhan_Click(sender As System.Object, e As System.EventArgs) Handles chapnhan.Click
        Dim ten2 As String
        Dim j As Integer
        Dim tim1 As Boolean
        tim1 = False
        ' This counter is separate from Button1's, so failures on each button are counted apart.
        Static i As Integer = 1
        ten2 = ""
        For j = 1 To sodv
            If Trim(listtinh.Text) = Trim(Tendonvi(j)) Then
                tim1 = True
                Exit For
            End If
        Next
        If tim1 Then
            ten2 = _diachi & vbCrLf & tmdulieu.Text
            ten2 = ten2 & vbCrLf & Trim(listtinh.Text)
            ten2 = ten2 & vbCrLf & "c:\upload"
            ten2 = ten2 & vbCrLf & tmatkhau.Text
            ten2 = ten2 & vbCrLf & "OK"
            GhiFile(Windows.Forms.Application.StartupPath & "\config.txt", ten2)
            truyen.ten.Text = Trim(listtinh.Text)
            truyen.matkhau.Text = Trim(tmatkhau.Text)
            Me.Close()
        Else
            MsgBox("Mat khau sai - wrong password")
            If i > 3 Then
                Me.Close()
            End If
        End If
        i = i + 1
    End Sub
End Class
