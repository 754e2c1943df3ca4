' The program reads and writes config.txt and dstinh.txt beside the running exe (Application.StartupPath),
' which under dotnet test is the test host's folder: each test writes them there and removes them after.
Public Class TruyenTests
    Implements IDisposable

    Private ReadOnly Folder As String = Application.StartupPath
    Private ReadOnly Forms As ftpnet4_2019.My.MyProject.MyForms = ftpnet4_2019.My.MyProject.Forms
    Private ReadOnly ConfigFile As String = Path.Combine(Folder, "config.txt")

    ''' <summary>
    ''' Writes the list file for the dautien dialog; the first-start test expects only the names
    ''' HaNoi and DaNang listed.
    ''' </summary>
    Public Sub New()
        File.WriteAllText(Path.Combine(Folder, "dstinh.txt"), "HaNoi" & vbLf & "DaNang,48" & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a default form to Nothing disposes it, so the next test's first access creates a
        ' fresh form whose Load runs again.
        Forms.truyen = Nothing
        Forms.dautien = Nothing
        File.Delete(Path.Combine(Folder, "dstinh.txt"))
        File.Delete(ConfigFile)
    End Sub

    ''' <summary>
    ''' Six CRLF-joined lines (FTP address, data folder, unit, upload path, password, flag), in the
    ''' order the first-start test expects the dialog to write.
    ''' </summary>
    Private Sub WriteConfig(dataFolder As String, unit As String, password As String, flag As String)
        File.WriteAllText(ConfigFile, String.Join(vbCrLf, "127.0.0.1:2121", dataFolder, unit, "c:\upload", password, flag))
    End Sub

    ' Runs act while a timer answers the windows it opens: each message box is closed and its text kept;
    ' each config dialog is noted as "dautien", handed to answer, and closed.
    Private Function Run(act As Action, Optional answer As Action(Of ftpnet4_2019.dautien) = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        ' A Windows Forms timer ticks here only while a message loop runs, which the modal dialog
        ' and MsgBox both supply; every 100 ms it scans the open windows.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Copied with ToArray because closing a form inside the loop changes OpenForms.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If f.GetType().Name = "MessageBoxForm" Then
                        ' The box's text is read from its non-public msgbox_text field by
                        ' reflection, then the box is closed so act can go on.
                        shown.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                        f.Close()
                    ElseIf TypeOf f Is ftpnet4_2019.dautien AndAlso f.Visible AndAlso Not shown.Contains("dautien") Then
                        shown.Add("dautien")
                        ' BeginInvoke lets the tick finish first; a message box that answer opens,
                        ' such as after PerformClick, is closed by a later tick.
                        f.BeginInvoke(Sub()
                                          If answer IsNot Nothing Then answer(CType(f, ftpnet4_2019.dautien))
                                          f.Close()
                                      End Sub)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            act()
        Finally
            ' Disposing in Finally stops the timer even if act throws; shown is returned only
            ' after act and its modal windows have returned.
            timer.Dispose()
        End Try
        Return shown
    End Function

    <Fact>
    Public Sub StartWithAcceptedConfigShowsUnitWithoutDialog()
        WriteConfig("/data", "DaNang", "pw", "OK")
        Dim shown = Run(Sub() Forms.truyen.Show())
        Assert.Empty(shown)
        Assert.Equal("DaNang", Forms.truyen.ten.Text)
        Assert.Equal("pw", Forms.truyen.matkhau.Text)
    End Sub

    <Fact>
    Public Sub FirstStartDialogAcceptWritesConfigAndFillsMainForm()
        ' Empty unit, password and flag: the flag is not "OK", so Load opens the dialog.
        WriteConfig("c:/tkt19/data", "", "", "")
        Dim shown = Run(Sub() Forms.truyen.Show(),
                        Sub(d)
                            Assert.Equal({"HaNoi", "DaNang"}, d.listtinh.Items.Cast(Of String)())
                            d.listtinh.Text = "DaNang"
                            d.tmatkhau.Text = "pw"
                            d.tmdulieu.Text = "/home/data"
                            d.chapnhan.PerformClick()
                        End Sub)
        Assert.Equal({"dautien"}, shown)
        Assert.Equal({"127.0.0.1:2121", "/home/data", "DaNang", "c:\upload", "pw", "OK"}, File.ReadAllLines(ConfigFile))
        Assert.Equal("DaNang", Forms.truyen.ten.Text)
        Assert.Equal("pw", Forms.truyen.matkhau.Text)
    End Sub

    <Fact>
    Public Sub DialogAcceptWithEmptyUnitWritesNoConfig()
        ' No config.txt is written first, so the final assertion shows that accepting an empty
        ' unit writes none.
        Dim shown = Run(Sub() Forms.dautien.ShowDialog(),
                        Sub(d)
                            d.listtinh.Text = ""
                            d.chapnhan.PerformClick()
                        End Sub)
        Assert.Equal({"dautien", "Mat khau sai - wrong password"}, shown)
        Assert.False(File.Exists(ConfigFile))
    End Sub

    ' Starts the FTP stand-in (stubs/ftpserver.sh) for user HaNoi, password abc, sends dataFolder with the
    ' given password through the main form's Truyền button, and returns the message boxes shown.
    Private Function Send(dataFolder As String, password As String, received As String) As List(Of String)
        Dim server = Process.Start("sh", String.Join(" ", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ftpserver.sh"), received, "HaNoi", "abc"))
        Try
            Dim ready = False
            For attempt = 1 To 100
                Try
                    Using client As New Net.Sockets.TcpClient("127.0.0.1", 2121)
                        ready = True
                        Exit For
                    End Using
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Assert.True(ready, "FTP stand-in did not start")
            WriteConfig(dataFolder, "HaNoi", password, "OK")
            ' Load runs here with flag "OK", filling name HaNoi and the given password, which the
            ' click then uses as FTP credentials.
            Forms.truyen.Show()
            Return Run(Sub() Forms.truyen.truyenfile.PerformClick())
        Finally
            server.Kill()
            server.WaitForExit()
        End Try
    End Function

    Private Function NewFolder() As String
        Dim name = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(name)
        Return name
    End Function

    <Fact>
    Public Sub SendPutsEachDataFileOnServer()
        Dim data = NewFolder(), received = NewFolder()
        File.WriteAllText(Path.Combine(data, "bieu1.txt"), "mot")
        File.WriteAllText(Path.Combine(data, "bieu2.csv"), "hai,2")
        Dim shown = Send(data, "abc", received)
        Assert.Equal({"Da truyen 2 file - files sent"}, shown)
        Assert.Equal("mot", File.ReadAllText(Path.Combine(received, "bieu1.txt")))
        Assert.Equal("hai,2", File.ReadAllText(Path.Combine(received, "bieu2.csv")))
    End Sub

    <Fact>
    Public Sub SendWithWrongPasswordShowsErrorAndSendsNothing()
        Dim data = NewFolder(), received = NewFolder()
        File.WriteAllText(Path.Combine(data, "bieu1.txt"), "mot")
        Dim shown = Send(data, "sai", received)
        Assert.Single(shown)
        ' With password sai instead of abc the server refuses login with FTP reply 530, the upload
        ' throws, and the Catch shows that message.
        Assert.Contains("530", shown(0))
        Assert.Empty(Directory.GetFiles(received))
    End Sub
End Class
