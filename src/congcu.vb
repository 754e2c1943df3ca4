Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Module congcu
    ''' <summary>
    ''' Khoa, Cha and the five arrays after them are filled in parallel by Rbieu, one row per file
    ''' line starting at index 1, so each array holds indices 0 to 100.
    ''' </summary>
    Public Khoa(100) As String
    Public Cha(100) As String
    Public _diachi As String
    Public _thumucdata As String
    Public _taikhoan As String
    Public _noima As String
    Public _pass As String
    Public _landau As String
    Public Dsbieu(100) As String
    Public Daufile(100) As String
    Public Tenbieu(100) As String
    Public Mkieu(100) As String
    Public Mnoi(100) As String
    Public Tendonvi(100)
    Public Matkhau(100)
    ''' <summary>
    ''' sodong is the row count set by Rbieu and sodv the unit count set by Docdstinh, so each
    ''' equals the highest index filled.
    ''' </summary>
    Public sodong As Integer
    Public sodv As Integer
    Public Function RFile(filename As String) As String
        Dim read As StreamReader
        Dim trave As String = ""
        ' An empty name returns an empty string without touching the disk; otherwise the whole
        ' file is read as UTF-8.
        If filename = "" Then Return ("")
        read = My.Computer.FileSystem.OpenTextFileReader(filename, Encoding.UTF8)
        trave = read.ReadToEnd
        read.Close()
        Return (trave)
    End Function
    Public Sub Rconfig(filename As String)
        Dim read As StreamReader
        If filename = "" Then Exit Sub
        read = My.Computer.FileSystem.OpenTextFileReader(filename, Encoding.UTF8)
        ' Settings come from the first six lines in this fixed order, and a file with fewer lines
        ' leaves the later fields Nothing.
        _diachi = read.ReadLine
        _thumucdata = read.ReadLine
        _taikhoan = read.ReadLine
        _noima = read.ReadLine
        _pass = read.ReadLine
        _landau = read.ReadLine
        read.Close()
    End Sub
    'Doc thong tin cac dinh
    Public Sub Docdstinh(filename As String)
        Dim read As StreamReader
        Dim tach() As String
        Dim dong As String = ""
        Dim DD As Integer
        ReDim tach(4)
        read = My.Computer.FileSystem.OpenTextFileReader(filename, Encoding.UTF8)
        ' Rows start at index 1, so index 0 stays unused and a file over 100 lines overflows
        ' Tendonvi.
        DD = 1
        Do While read.EndOfStream = False
            dong = read.ReadLine
            tach = Split(dong, ",")
            ' Only the text before the first comma is kept, and a line without a comma is kept
            ' whole.
            Tendonvi(DD) = tach(0)
            DD = DD + 1
        Loop
        read.Close()
        ' DD ends one past the last row: three lines leave DD at 4 and sodv at 3.
        sodv = DD - 1
    End Sub
    Public Sub Rbieu(filename As String)
        Dim read As StreamReader
        Dim tach() As String
        Dim dong As String = ""
        ReDim tach(10)
        read = My.Computer.FileSystem.OpenTextFileReader(filename, Encoding.UTF8)
        sodong = 0
        Do While read.EndOfStream = False
            sodong = sodong + 1
            dong = read.ReadLine
            ' Each line needs at least seven semicolon-separated fields or the reads below throw,
            ' and any extra fields are ignored.
            tach = Split(dong, ";")
            Khoa(sodong) = tach(0)
            Cha(sodong) = tach(1)
            Dsbieu(sodong) = tach(2)
            Daufile(sodong) = tach(3)
            Tenbieu(sodong) = tach(4)
            Mkieu(sodong) = tach(5)
            Mnoi(sodong) = tach(6)
        Loop
        read.Close()
    End Sub
    Public Function dsfile(duongdan As String, kieufile As String) As FileInfo()
        Dim folder As New DirectoryInfo(duongdan)
        ' kieufile is a search pattern such as "*.txt", matched only in the top folder and not in
        ' subfolders.
        Dim cacFile As FileInfo() = folder.GetFiles(kieufile)
        Return (cacFile)
    End Function
    Public Sub GhiFile(fn As String, Tnoidung As String)
        If fn = "" Then Exit Sub
        ' False overwrites any existing file rather than appending to it.
        My.Computer.FileSystem.WriteAllText(fn, Tnoidung, False)
    End Sub
    Public Function MD5Hash(password As String)
        Dim objMd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        ' ASCII encoding turns non-ASCII characters into '?', so passwords differing only in those
        ' characters give the same hash.
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(password)
        bytesToHash = objMd5.ComputeHash(bytesToHash)
        Dim sb As New System.Text.StringBuilder
        Dim sochay As Integer
        For sochay = 0 To bytesToHash.Length - 1
            ' Each byte becomes two lowercase hex digits, giving a 32-character string for the
            ' 16-byte digest.
            sb.Append(bytesToHash(sochay).ToString("x2"))
        Next
        Return (sb.ToString)
    End Function
End Module
