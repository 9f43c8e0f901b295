Imports HanNomVietDict

''' <summary>The main window and its dictionary lookups, on the sample HSdict.dat.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' The list's items as text, for comparing with an array.
    ''' </summary>
    Private Shared Function Items(ByVal lb As ListBox) As String()
        Return lb.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray()
    End Function

    <Fact>
    Public Sub ProgramMainOpensTheMainWindowWithMenuAndLists()
        Dim seen As frmDict = Nothing
        Ui.Run(Sub()
                   ' Program.Main blocks in its message loop, so the checks run from a timer tick
                   ' on that loop, and closing the window lets Main return.
                   Dim tm As New Timer With {.Interval = 300}
                   AddHandler tm.Tick, Sub()
                                           ' Stopped first so that the checks run only once.
                                           tm.Stop()
                                           seen = Ui.OpenForm(Of frmDict)()
                                           Assert.True(seen.Visible)
                                           Assert.Equal(7, seen.mnuCongCu.DropDownItems.Count)
                                           Assert.Equal(6, seen.cmbDict.Items.Count)
                                           ' The character list starts hidden.
                                           Assert.False(seen.lsbWordSame.Visible)
                                           seen.Close()
                                       End Sub
                   tm.Start()
                   Program.Main()
               End Sub)
        Assert.NotNull(seen)
        ' Starting the program raised no message box.
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub TypingAPrefixListsTheIndexOfTheChosenDictionary()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   ' With the default type index 1, the readings that begin with "h" are listed.
                   f.txtWord.Text = "h"
                   Assert.Equal({"hán", "hà"}, Items(f.lsbWord))
                   ' Type index 3 lists each entry with its character's code, so one reading can
                   ' appear with several codes.
                   f.cmbType.SelectedIndex = 3
                   Assert.Equal({"hàn-U+6F22", "hé-U+6CB3", "hé-U+4F55"}, Items(f.lsbWord))
                   ' Dictionary 2 lists whole phrases that begin with the typed word.
                   f.cmbDict.SelectedIndex = 2
                   f.txtWord.Text = "chữ"
                   Assert.Equal({"chữ", "chữ nôm"}, Items(f.lsbWord))
                   f.cmbDict.SelectedIndex = 4
                   ' Dictionary 4 is searched with Han characters.
                   f.txtWord.Text = "漢"
                   Assert.Equal({"漢字", "漢學"}, Items(f.lsbWord))
                   ' Text that matches nothing leaves the list empty.
                   f.txtWord.Text = "xyz"
                   Assert.Empty(Items(f.lsbWord))
               End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAnEntryShowsItsMeaningOrTheNote()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   ' Type index 0 lists codes such as "emnr", whose entry ends in the code of 河.
                   f.cmbType.SelectedIndex = 0
                   f.txtWord.Text = "emnr"
                   f.lsbWord.SelectedIndex = 0
                   Assert.Contains("河", f.strHTMLValue)
                   Assert.Contains("Sông.<br>Sông Hoàng Hà", f.strHTMLValue)
                   ' 汉 is simplified: big5gb gives 漢, whose meaning is shown.
                   f.txtWord.Text = "ee"
                   f.lsbWord.SelectedIndex = 0
                   Assert.Contains("Sông Hán.", f.strHTMLValue)
                   ' In dictionary 3, picking the first entry for "hé" shows a meaning rather than
                   ' a list of characters.
                   f.cmbDict.SelectedIndex = 3
                   f.txtWord.Text = "hé"
                   f.lsbWord.SelectedIndex = 0
                   Assert.Contains("Tỉnh Hà Nam.", f.strHTMLValue)
                   ' The typed prefix may hold a space and still match a longer word.
                   f.cmbDict.SelectedIndex = 5
                   f.txtWord.Text = "hán t"
                   f.lsbWord.SelectedIndex = 0
                   Assert.Contains("Chữ Hán.", f.strHTMLValue)
                   ' 口 has no entry in the Hán Việt dictionary.
                   f.cmbDict.SelectedIndex = 0
                   f.cmbType.SelectedIndex = 0
                   f.txtWord.Text = "r"
                   ' The entry is picked by its text, because its place in the list depends on the
                   ' data.
                   f.lsbWord.SelectedIndex = Items(f.lsbWord).ToList.IndexOf("r-U+53E3")
                   Assert.Contains("Dữ liệu chưa được cập nhật", f.strHTMLValue)
               End Sub)
    End Sub

    <Fact>
    Public Sub AReadingListsItsCharactersAndOneShowsItsMeaningAndInfo()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   f.txtWord.Text = "hà"
                   ' With dictionary 0 and type index 1, picking a reading lists its characters
                   ' instead of a meaning.
                   f.lsbWord.SelectedIndex = 0
                   Assert.True(f.lsbWordSame.Visible)
                   Assert.Equal({"何", "河"}, Items(f.lsbWordSame))
                   f.lsbWordSame.SelectedIndex = 1
                   Assert.Contains("Sông Hoàng Hà", f.strHTMLValue)
                   ' The label is filled from the character's row of GetCharInfo.
                   Assert.Equal("Bộ thủ: 85.5   Số nét: 8   Hán Việt: hà   Nôm: hà   Pinyin: hé", f.lblCharInfo.Text)
                   ' Dictionary 1 by Nôm reading, with a character beyond U+FFFF.
                   f.cmbDict.SelectedIndex = 1
                   f.txtWord.Text = "chữ"
                   ' Dictionary 1 asks for type 3 whatever cmbType shows.
                   f.lsbWord.SelectedIndex = 0
                   Assert.Equal({"字", ChrW(&HD846) & ChrW(&HDE38)}, Items(f.lsbWordSame))
                   f.lsbWordSame.SelectedIndex = 1
                   Assert.Contains("Chữ: chữ viết.", f.strHTMLValue)
                   Assert.StartsWith("Bộ thủ: 39.8   Số nét: 11", f.lblCharInfo.Text)
                   ' A new search hides the characters again.
                   f.txtWord.Text = "n"
                   Assert.False(f.lsbWordSame.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub AStrokeCountListsRadicalsAndARadicalItsCharacters()
        Ui.Run(Sub()
                   Dim f As frmDict = Ui.OpenMain()
                   ' Choosing the item raises the handler, which lists each radical of 3 strokes
                   ' as number, space and radical.
                   f.cmbSonet.SelectedItem = "3"
                   Assert.Equal({"30 口", "39 子"}, Items(f.lsbBoThu))
                   f.lsbBoThu.SelectedIndex = 1
                   Assert.Equal({"字", ChrW(&HD846) & ChrW(&HDE38)}, Items(f.lsbWordSame))
                   f.lsbWordSame.SelectedIndex = 0
                   Assert.Contains("Tên tự.", f.strHTMLValue)
                   ' Dictionary 1 takes the radical's characters that have a Nôm reading.
                   f.cmbDict.SelectedIndex = 1
                   f.lsbBoThu.SelectedIndex = 0
                   Assert.Equal({"口", "喃"}, Items(f.lsbWordSame))
                   f.lsbWordSame.SelectedIndex = 1
                   Assert.Contains("Nôm: tiếng Việt", f.strHTMLValue)
                   f.cmbSonet.SelectedItem = "17"
                   ' A stroke count with no radicals leaves the list empty.
                   Assert.Empty(Items(f.lsbBoThu))
               End Sub)
    End Sub

    <Fact>
    Public Sub ParserHTML_EmptyMeaningGivesNothingAndACharacterGivesItsPage()
        ' An empty meaning gives "" so that the window can show its note instead.
        Assert.Equal("", frmDict.parserHTML("漢", ""))
        ' A character beyond U+FFFF must come back whole in the page, and "/" in the meaning
        ' becomes <br>.
        Dim page As String = frmDict.parserHTML(ChrW(&HD846) & ChrW(&HDE38), "* a/b")
        Assert.Contains("<a style='font-size:20px'>" & ChrW(&HD846) & ChrW(&HDE38) & "</a>", page)
        Assert.Contains("a<br>b", page)
    End Sub
End Class
