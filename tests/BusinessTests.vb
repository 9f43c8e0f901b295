Imports System.IO
Imports OBTARIX.Business

''' <summary>Settings, word files and code conversion, from App.exe's folder.</summary>
Public Class BusinessTests
    ''' <summary>
    ''' The character with code 21A38, written as its surrogate pair.
    ''' </summary>
    Private Shared ReadOnly ChuNom As String = ChrW(&HD846) & ChrW(&HDE38)

    <Fact>
    Public Sub SettingsAreReadAndAnAddedConfigKeyIsStored()
        Ui.Run(Sub() Ui.OpenMain().mnuSetting.PerformClick())
        ' All the settings come in one message box, each value ended by a line feed.
        Assert.Equal("Từ điển Hán Nôm Việt" & vbLf & "1.1" & vbLf & "TELEX" & vbLf & "HueMinh" & vbLf, Ui.Messages.Single())
        Assert.Equal("TELEX", dicConfig.getTag("InputMethod"))
        ' A key that is not present gives Nothing, not an empty string.
        Assert.Null(dicConfig.getTag("NoSuchKey"))
        dicConfig.setValue("datafile")
        Assert.Equal("HSdict.dat", dicConfig.DataPath)
        Assert.Equal("TuDongAm.txt", dicConfig.TuDongAm)
        dicConfig.loadConfigSQLite()
        ' The sample database holds two configuration rows before a key is added.
        Assert.Equal(2, dicConfig.napCauHinh.Rows.Count)
        dicConfig.addConfigKeySQLite("FontHan", "HueKhai")
        ' The table is cleared before reloading, so the check sees the key as it is read back from
        ' the database.
        dicConfig.napCauHinh = Nothing
        dicConfig.loadConfigSQLite()
        Assert.Equal("HueKhai", dicConfig.napCauHinh.Select("KeyName = 'FontHan'").Single()("KeyValue"))
    End Sub

    <Fact>
    Public Sub WordFilesGiveKeysIndexesAndTheWordsOfAnEntry()
        Dim f As String = Path.GetTempFileName()
        ' "hán,12,hà,40" gives the keys hán and hà and the indexes 12 and 40, each array ending
        ' with an empty entry; the second line adds nothing.
        File.WriteAllLines(f, {"hán,12,hà,40", "nam,7"})
        dicReadFile.readtoArray(f)
        Assert.Equal({"hán", "hà", ""}, dicReadFile.arrKeys)
        Assert.Equal({"12", "40", ""}, dicReadFile.arrIndexs)
        dicConfig.setValue("datafile")
        Dim tuDongAm As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dicConfig.TuDongAm)
        dicReadFile.readtoTuDongAm(tuDongAm, "hà")
        Assert.Equal({"何", "河"}, dicReadFile.arrTuDongAm)
        dicReadFile.readtoTuDongAm(tuDongAm, "chữ")
        ' A reading's characters may include one beyond U+FFFF, kept as a surrogate pair.
        Assert.Equal({"字", ChuNom}, dicReadFile.arrTuDongAm)
        dicReadFile.readtoTuDongAm(tuDongAm, "ch")
        ' A prefix of a reading, "ch" of "chữ", is no match and leaves arrTuDongAm as Nothing.
        Assert.Null(dicReadFile.arrTuDongAm)
    End Sub

    <Fact>
    Public Sub WordFiles_AMissingFileOrAnOddPairIsReported()
        Dim f As String = Path.GetTempFileName()
        ' One key with an index and a second key without one, so the fields cannot all be paired.
        File.WriteAllText(f, "hán,12,hà")
        Ui.Run(Sub()
                   dicReadFile.readtoArray(f & ".none")
                   dicReadFile.readtoArray(f)
               End Sub)
        ' The message for a missing file is its path followed at once by the text, with no
        ' separator.
        Assert.Equal(f & ".noneKhong tim thay", Ui.Messages(0))
        ' The odd field count ends in a reported IndexOutOfRangeException rather than one thrown
        ' to the test.
        Assert.Contains("IndexOutOfRangeException", Ui.Messages(1))
    End Sub

    <Fact>
    Public Sub CodesAndCharactersBothWays()
        Dim sc As New SurrogateClass
        Assert.Equal("漢", sc.HexToSurrogate("6F22"))
        Assert.Equal(ChuNom, sc.HexToSurrogate("21A38"))
        ' A "U+" prefix is not accepted and gives an empty string, which is why frmDict strips it
        ' first.
        Assert.Equal("", sc.HexToSurrogate("U+6F22"))
        Assert.Equal("21A38", sc.SurrogateToHexa(ChuNom))
        ' A space follows each code, the last one too, and HexToSurrogateMany reads that form
        ' back.
        Assert.Equal("21A386F22 ", sc.SurrogateToHexaMany(ChuNom & "漢"))
        Assert.Equal(ChuNom & "漢", sc.HexToSurrogateMany("21A386F22 "))
    End Sub

    <Fact>
    Public Sub VietnameseAndBig5ConversionsConvertTheirWholeInput()
        Module1.DocBien(0)
        Assert.Equal("ddi", Module1.VNIcode_Telex("d-i"))
        Assert.Equal("đi", Module1.VNI_UNICODE("ñi"))
        Assert.Equal("osa", Module1.DoiDau("oas"))
        ' Big5 A440 is U+4E00 (19968) and A442 U+4E59 (20057); U+4E01 is not in the index.
        Module1.Big5UniIndex = "/A44019968/A44220057/"
        ' HanNomVietDict.Module1 keeps its own index and must be given it as well.
        HanNomVietDict.Module1.Big5UniIndex = Module1.Big5UniIndex
        HanNomVietDict.Module1.ChuoiPhienAm = "/A440:nhất\nhứt" & Space(30)
        ' The two characters are taken as the Big5 bytes A4 and 42 ("B"), found in the index as
        ' A442, and turned into U+4E59.
        Assert.Equal("乙", Module1.DoiBig5Uni(ChrW(&HA4) & "B"))
        Assert.Equal("乙", HanNomVietDict.Module1.DoiBig5Uni(ChrW(&HA4) & "B"))
        ' Only the first reading of 一 comes back, followed by a space, and 丁 adds nothing.
        Assert.Equal("nhất ", HanNomVietDict.Module1.PhienAm("一丁"))
    End Sub

    <Fact>
    Public Sub UtilityCutsLinesJoinsPathsAndJumpsInLists()
        Assert.Equal("30", dicUtility.getSubLine("30 口", " "))
        ' Text without the separator throws instead of giving the whole text back.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() dicUtility.getSubLine("30", " "))
        Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HSdict.dat"), dicUtility.getPath("HSdict.dat"))
        Assert.True(File.Exists(dicUtility.getPath("HSdict.dat")))
        Ui.Run(Sub()
                   Dim f As New Form
                   ' The list is kept short so that its 30 items need scrolling and TopIndex can
                   ' move.
                   Dim lb As New ListBox With {.Height = 66}
                   f.Controls.Add(lb)
                   f.Show()
                   For i As Integer = 0 To 29
                       lb.Items.Add("w" & i)
                   Next
                   dicUtility.JumIndexList("w10", lb)
                   Assert.Equal(10, lb.TopIndex)
                   dicUtility.JumIndexList("x", lb)
                   ' An entry that matches nothing leaves the list where it was.
                   Assert.Equal(10, lb.TopIndex)
               End Sub)
    End Sub
End Class
