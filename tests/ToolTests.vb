Imports System.IO
Imports System.Reflection
Imports HanNomVietDict

''' <summary>The tools the main window's menu opens.</summary>
Public Class ToolTests
    ''' <summary>
    ''' The character with code 21A38, written as its surrogate pair.
    ''' </summary>
    Private Shared ReadOnly ChuNom As String = ChrW(&HD846) & ChrW(&HDE38)

    <Fact>
    Public Sub UpdateWarnsRefusesAnExistingCodeAndSavesANewOne()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   f.mnuUpdate.PerformClick()
                   Dim u As frmUpdate = Ui.OpenForm(Of frmUpdate)()
                   Dim save As Button = Ui.Find(Of Button)(u, "btnSave")
                   Ui.Find(Of TextBox)(u, "txtMaso").Text = "U+7537"
                   ' The first save has only a code, so it is refused as incomplete.
                   save.PerformClick()
                   Ui.Find(Of TextBox)(u, "txtNghia").Text = "* Con trai."
                   Ui.Find(Of TextBox)(u, "txtMaso").Text = "U+6F22"
                   ' U+6F22 is already in the data, so this save is refused.
                   save.PerformClick()
                   Ui.Find(Of TextBox)(u, "txtMaso").Text = "U+7537"
                   Ui.Find(Of TextBox)(u, "txtCangjie").Text = "wks"
                   Ui.Find(Of TextBox)(u, "txtAmhanviet").Text = "nam"
                   ' With the code, Cangjie and reading filled in, the save succeeds; the next
                   ' click with the same code is refused.
                   save.PerformClick()
                   save.PerformClick()
                   Assert.Equal({"Nhập đủ thông tin trước khi lưu!", "Mã số đã tồn tại!", "Cập nhật thành công!", "Mã số đã tồn tại!"}, Ui.Messages)
                   ' The new record is in the Cangjie index and among the characters of its reading, with
                   ' its meaning.
                   f.cmbType.SelectedIndex = 0
                   f.txtWord.Text = "w"
                   ' The new record appears in the Cangjie index as its code, a dash and U+7537.
                   Assert.Equal({"wks-U+7537"}, f.lsbWord.Items.Cast(Of String))
                   f.cmbType.SelectedIndex = 1
                   f.txtWord.Text = "nam"
                   f.lsbWord.SelectedIndex = 0
                   ' 男 joins the characters read "nam", third in the list.
                   Assert.Equal({"南", "喃", "男"}, f.lsbWordSame.Items.Cast(Of String))
                   f.lsbWordSame.SelectedIndex = 2
                   Assert.Contains("Con trai.", f.strHTMLValue)
               End Sub)
    End Sub

    <Fact>
    Public Sub GlyphImageIsDrawnSavedAndCopied()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   f.mnuFontImage.PerformClick()
                   Dim g As GetFontImage = Ui.OpenForm(Of GetFontImage)()
                   ' The image goes beside the executable, and deleting it first lets the later
                   ' check prove the save.
                   Dim png As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "temp.png")
                   File.Delete(png)
                   Ui.Find(Of TextBox)(g, "textBox1").Text = "漢"
                   Dim pic As Bitmap = CType(Ui.Find(Of PictureBox)(g, "pictureFontBox").Image, Bitmap)
                   ' Some pixel has a red value under 128, so the glyph was drawn dark on the
                   ' picture.
                   Assert.True(Enumerable.Range(0, pic.Width).Any(Function(x) Enumerable.Range(0, pic.Height).Any(Function(y) pic.GetPixel(x, y).R < 128)))
                   Ui.Find(Of Button)(g, "button1").PerformClick()
                   Assert.True(File.Exists(png))
                   Assert.Equal("Đã ghi ra file: " & png, Ui.Find(Of TextBox)(g, "textBox2").Text)
                   ' Cleared first so that the later check proves the copy.
                   Clipboard.Clear()
                   Ui.Find(Of Button)(g, "button3").PerformClick()
                   Assert.True(Clipboard.ContainsImage())
               End Sub)
    End Sub

    <Fact>
    Public Sub RecordingNotesNameTheRecordingsWithNoProcessedCopy()
        ' The tool's Windows folders are, here, names in the current folder.
        Dim rec As String = "D:\My Documents\DebugGhiAmHN\Recordings"
        Directory.CreateDirectory(rec)
        For Each n As String In {"a.wav", "b.wav", "c.wav", "d.wav", "e.wav", "note.txt"}
            File.WriteAllText(Path.Combine(rec, n), "")
        Next
        ' d.wav already has a copy in Temp, so it is left out of the notes.
        File.WriteAllText("D:\My Documents\DebugGhiAmHN\Temp\d.wav", "")
        ' A recording of 69941 bytes of sound between 100 bytes of silence on each side, and the
        ' template that the processed copy is made in.
        Dim wav As New List(Of Byte)(New Byte(43) {})
        wav.AddRange(Enumerable.Repeat(CByte(128), 100).Concat(Enumerable.Repeat(CByte(200), 69941)).Concat(Enumerable.Repeat(CByte(128), 100)))
        File.WriteAllBytes(rec & "\f.wav", wav.ToArray())
        File.WriteAllBytes(rec & "\_mi1.wav", New Byte(99) {})
        ' Deleted so that the file read afterwards is the one this run made.
        File.Delete("D:\My Documents\DebugGhiAmHN\Temp\f.wav")
        Ui.Run(Sub()
                   Ui.OpenMain().mnuSoundCut.PerformClick()
                   Dim s As SoundCutTool = Ui.OpenForm(Of SoundCutTool)()
                   Assert.Equal({"a.wav", "b.wav", "c.wav", "d.wav", "e.wav"}, Ui.Find(Of ListBox)(s, "fileListBox1").Items.Cast(Of String))
                   Ui.Find(Of Button)(s, "button1").PerformClick()
                   ' XuLyFileSound is private, so it is called by reflection with only the file's
                   ' name.
                   GetType(SoundCutTool).GetMethod("XuLyFileSound", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, {"f.wav"})
               End Sub)
        Assert.Equal({"c", "e"}, File.ReadAllLines(rec & "\ghichu.txt"))
        ' XONG is the only message box the run shows.
        Assert.Equal({"XONG"}, Ui.Messages)
        ' The copy keeps 60 bytes before the sound: 70000 bytes, the size its header gives.
        Dim cut As Byte() = File.ReadAllBytes("D:\My Documents\DebugGhiAmHN\Temp\f.wav")
        Assert.Equal(44 + 70000, cut.Length)
        ' Bytes 40 to 43 hold the data size, low byte first: 70 11 01 00 is 0x11170, which is
        ' 70000.
        Assert.Equal({CByte(&H70), CByte(&H11), CByte(1), CByte(0)}, cut.Skip(40).Take(4))
        ' Byte 59 of the data is still silence, byte 60 is the first of the sound, and the last
        ' data byte is sound.
        Assert.Equal({CByte(128), CByte(200), CByte(200)}, {cut(44 + 59), cut(44 + 60), cut(44 + 69999)})
    End Sub

    <Fact>
    Public Sub ClickSeeOpensAndBuildsThePageOfTheFirstHanCharacter()
        Ui.Run(Sub()
                   Ui.OpenMain().mnuClickSee.PerformClick()
                   Dim c As ClickServer = ClickServer.DefInstance
                   Assert.True(c.Visible)
                   ' The page goes to a browser with no document yet, which keeps no copy here.
                   c.Text1.Text = "xem: 汉字 nhé"
                   ' BatChu3 puts the first Han character of the text, 汉, into RichTextBox1.
                   c.BatChu3()
                   Assert.Equal("汉", c.RichTextBox1.Text)
                   ' GetNghiaByDictType is private; the simplified U+6C49 gives the row of the
                   ' traditional U+6F22.
                   Dim lookup As MethodInfo = GetType(ClickServer).GetMethod("GetNghiaByDictType", BindingFlags.NonPublic Or BindingFlags.Instance)
                   Dim dt As DataTable = CType(lookup.Invoke(c, {0, "U+6C49"}), DataTable)
                   Assert.Equal("U+6F22", dt.Rows(0)("maso"))
                   ' A page built from that row's meaning, with <hr> added, holds the meaning's
                   ' text.
                   Assert.Contains("Sông Hán.", frmDict.parserHTML("汉", dt.Rows(0)("Nghia").ToString & "<hr>"))
                   ' A character beyond U+FFFF is looked up whole, and text with no Han character not
                   ' at all.
                   c.Text1.Text = "xem " & ChuNom
                   c.BatChu3()
                   Assert.Equal(ChuNom, c.RichTextBox1.Text)
                   c.Text1.Text = "abc."
                   c.BatChu3()
                   Assert.Equal(ChuNom, c.RichTextBox1.Text)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScreenshotPutsTheWindowOnTheClipboard()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   Clipboard.Clear()
                   f.mnuScreenShot.PerformClick()
                   ' Mono's clipboard says it holds an image but gives none back.
                   Assert.True(Clipboard.ContainsImage())
               End Sub)
    End Sub

    <Fact>
    Public Sub SystemInfoShowsTheMachinesFacts()
        ' The system facts come in one message box.
        Ui.Run(Sub() Ui.OpenMain().mnuSysInfo.PerformClick())
        Assert.StartsWith("THÔNG TIN HỆ THỐNG - SYSTEM INFO", Ui.Messages.Single())
        Assert.Contains("Machine name : " & Environment.MachineName, Ui.Messages.Single())
    End Sub
End Class
