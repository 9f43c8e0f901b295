' Trims the silent edges from WAV recordings and logs problem files to ghichu.txt in the
' recordings folder. The file list's Path, set on load, is the source folder both handlers use.
' One routine reads a recording's 44-byte header and its body, finds where the body leaves the
' band of byte values near 128 at each end, and patches the new data size into the header. It then
' writes the trimmed clip through a scratch file into the Temp folder. The button handler lists
' the recordings that have no copy in Temp yet.
Imports System.IO

Namespace HanNomVietDict
Public Class SoundCutTool

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Rewrites ghichu.txt from scratch, so earlier notes are lost. For each listed file from index
    ''' 2 on that has no copy in Temp, it writes the file name with ".wav" removed.
    ''' </summary>
    Private Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As StreamWriter
        f = New StreamWriter(fileListBox1.Path + "\ghichu.txt")
        For i As Integer = 2 To fileListBox1.Items.Count - 1
            ' Selecting the index is what makes FileName return this entry.
            fileListBox1.SelectedIndex = i
            Dim sFileName As String = fileListBox1.FileName
            fileListBox1.Refresh()
            Dim f2 As String = "D:\My Documents\DebugGhiAmHN\Temp\" + sFileName
            If Not File.Exists(f2) Then
                f.WriteLine(sFileName.Replace(".wav", ""))
            End If
        Next
        f.Close()
        MessageBox.Show("XONG")
    End Sub

    Private Sub SoundCutTool_Load(ByVal sender As Object, ByVal e As EventArgs)
        fileListBox1.Path = "D:\My Documents\DebugGhiAmHN\Recordings"
    End Sub

    Private Sub XuLyFileSound(ByVal sfile As String)
        Dim ghiChu As String = ""
        Dim f As FileStream = New FileStream(fileListBox1.Path + "\" + sfile, FileMode.Open)
        Dim fheader(43) As Byte
        Dim fbody(f.Length - 45) As Byte
        f.Read(fheader, 0, 44) '' doc 44 byte dau tien
        f.Read(fbody, 0, f.Length - 44)
        f.Close()
        '' 3 calls: SOUND_NOISE, SOUND_DATA, SOUND_SILENCE
        Dim ndau As Integer = 0
        ' ndau stops at the first byte outside 126–130. If the whole body is in that band, ndau
        ' stays at the last index.
        For i As Integer = 0 To fbody.Length - 1
            Dim b As Byte = fbody(i)
            ndau = i
            If b >= 126 And b <= 130 Then Continue For  '' dang SOUND_SILENCE
            Exit For
        Next
        Dim ncuoi As Integer = 0
        For i As Integer = fbody.Length - 1 To 1 Step -1
            Dim b As Byte = fbody(i)
            ncuoi = i
            If b >= 127 And b <= 129 Then Continue For  '' dang SOUND_SILENCE
            Exit For
        Next
        ' Fewer than 400 bytes between the two edges counts as no data. The note is appended and
        ' nothing is written.
        If (ncuoi - ndau) < 200 * 2 Then
            ghiChu &= sfile & ":! bị lỗi không có dữ liệu" & vbLf
            File.AppendAllText(fileListBox1.Path + "\ghichu.txt", ghiChu)
            Exit Sub
        End If
        ' Backing up 60 bytes keeps a short lead-in before the sound, so an ndau of 500 becomes
        ' 440.
        If ndau > 60 Then
            ndau -= 60
        End If
        Dim dodai As Integer = ncuoi - ndau   '' byte of data
        ' A span of 400 to 799 bytes is noted as short but still written, stretched to 1600 bytes
        ' starting at ndau.
        If dodai < 400 * 2 Then
            ghiChu &= sfile & ":? dữ liệu ngắn quá" & vbLf
            File.AppendAllText(fileListBox1.Path + "\ghichu.txt", ghiChu)
            dodai = 800 * 2
        End If
        '' Ghi lai data con 2 byte cuoi 
        fheader(43) = dodai \ &H1000000
        fheader(42) = (dodai \ &H10000) And &HFF
        Dim so256 As Integer = dodai \ 256
        fheader(41) = so256 And &HFF
        ' The data size is little-endian in bytes 40 to 43; 1000 gives byte 41 = 3, byte 40 = 232.
        fheader(40) = dodai - 256 * so256
        Dim fsound As FileStream = New FileStream("D:\My Documents\DebugGhiAmHN\Recordings\_mi1.wav", FileMode.Open)
        ' The output is the patched header and then the dodai bytes of sound.
        fsound.Write(fheader, 0, 44)
        ' Sizing the scratch file to header plus data drops any bytes left over from an earlier,
        ' longer clip.
        fsound.SetLength(44 + dodai)
        fsound.Seek(44, SeekOrigin.Begin)
        Dim i2 As Integer = ndau
        While (i2 < ndau + dodai)
            Try
                fsound.WriteByte(fbody(i2))
                i2 += 1
            Catch
                Dim g As StreamWriter = New StreamWriter(fileListBox1.Path + "\ghichu.txt", True)
                g.WriteLine(sfile & ": bi loi")
                g.Close()
                fsound.Close()
                Exit Sub
            End Try
        End While
        fsound.Close()
        ' File.Copy without overwrite fails if the Temp copy already exists.
        File.Copy("D:\My Documents\DebugGhiAmHN\Recordings\_mi1.wav", "D:\My Documents\DebugGhiAmHN\Temp\" & sfile)
    End Sub

End Class
End Namespace
