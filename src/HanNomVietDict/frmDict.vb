Imports System.Data.SQLite
Imports System.IO
Imports OBTARIX.Business

Namespace HanNomVietDict
''' <summary>
''' The main window: looks words up in the dictionaries of HSdict.dat and opens the tools.
''' </summary>
Public Class frmDict
    ''' <summary>
    ''' Opened in frmDict_Load and handed to businessDict, through which every lookup of this window
    ''' runs.
    ''' </summary>
    Dim _cnn As SQLiteConnection
    Private businessDict As Dict = New Dict()
    ''' <summary>
    ''' Turns hexadecimal codes into characters; a code above FFFF, such as 21A38, becomes a
    ''' surrogate pair.
    ''' </summary>
    Private surrogate As New SurrogateClass
    ' The page last written to wbNghia, which keeps no copy where there is no browser engine.
    Friend strHTMLValue As String = ""

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The page of a word's meaning, or "" when there is no meaning.
    ''' </summary>
    Public Shared Function parserHTML(ByVal word As String, ByVal meaning As String) As String
        ' An empty meaning gives "" so that showMeaning can put its note in place of a page.
        If meaning = "" Then Return ""
        ' The word goes in as its hexadecimal codes; SurrogateToHexaMany puts a space after each
        ' code, the last one too, so Trim drops that space: "漢" becomes "6F22".
        Return dicShow.parserString(New SurrogateClass().SurrogateToHexaMany(word).Trim, "1", meaning)
    End Function

    Private Sub frmDict_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The database file is looked for beside the executable, not in the current folder.
        _cnn = New SQLiteConnection("Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HSdict.dat") & ";Version=3;New=False;Compress=True;")
        _cnn.Open()
        businessDict.setConnection(_cnn)
        ' Setting these indices raises SelectedIndexChanged and so runs txtWord_TextChanged; with
        ' the word box still empty that only clears the list.
        cmbDict.SelectedIndex = 0
        cmbType.SelectedIndex = 1
    End Sub

    ' Lists the index entries that begin with the typed text.
    Private Sub txtWord_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtWord.TextChanged, cmbDict.SelectedIndexChanged, cmbType.SelectedIndexChanged
        lsbWord.Items.Clear()
        ' Hides lsbWordSame, since a new search makes the characters of the last reading out of
        ' date.
        dicConfig.setFormType(lsbWord, lsbWordSame, False)
        ' cmbType can have no selection; then, as with empty text, the list stays empty.
        If txtWord.Text = "" OrElse cmbType.SelectedIndex < 0 Then Exit Sub
        ' The type is passed one-based, so index 1 becomes type 2; only the first column of each
        ' row is listed.
        For Each dr As DataRow In businessDict.GetChuoiIndex(cmbDict.SelectedIndex, cmbType.SelectedIndex + 1, txtWord.Text).Rows
            lsbWord.Items.Add(dr(0).ToString)
        Next
        dicUtility.JumIndexNear(txtWord.Text.ToLower, txtWord, lsbWord)
    End Sub

    ' A reading lists its characters; any other entry shows its meaning.
    Private Sub lsbWord_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsbWord.SelectedIndexChanged
        If lsbWord.SelectedIndex < 0 Then Exit Sub
        Dim tu As String = lsbWord.SelectedItem.ToString
        Dim loai As Integer = cmbDict.SelectedIndex
        ' Dictionary 1, and dictionary 0 with type index 1 or 2, list readings, so picking one
        ' lists its characters instead of a meaning; dictionary 1 always asks for type 3, while
        ' dictionary 0 passes its type one-based, so index 2 gives 3.
        If loai = 1 OrElse (loai = 0 AndAlso (cmbType.SelectedIndex = 1 OrElse cmbType.SelectedIndex = 2)) Then
            showChars(businessDict.GetTuDongAm(If(loai = 1, 3, cmbType.SelectedIndex + 1), tu))
            Exit Sub
        End If
        ' Hides the character list, because a meaning now replaces the characters of any earlier
        ' reading.
        dicConfig.setFormType(lsbWord, lsbWordSame, False)
        ' Cangjie and pinyin entries end with the character's code ("abc-U+4E00"), and those of
        ' dictionary 3 with the pinyin ("tu : pinyin").
        If loai = 0 Then tu = surrogate.HexToSurrogate(tu.Substring(tu.LastIndexOf("U+") + 2))
        ' An entry without " : " makes IndexOf give -1, so Substring(2) only drops its first two
        ' characters.
        If loai = 3 Then tu = tu.Substring(tu.IndexOf(" : ") + 3)
        showMeaning(loai, tu)
    End Sub

    Private Sub lsbWordSame_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsbWordSame.SelectedIndexChanged
        If lsbWordSame.SelectedIndex < 0 Then Exit Sub
        Dim chu As String = lsbWordSame.SelectedItem.ToString
        ' Only dictionary 1 looks the character up in its own dictionary; any other choice uses
        ' the meanings of dictionary 0.
        showMeaning(If(cmbDict.SelectedIndex = 1, 1, 0), chu)
        lblCharInfo.Text = ""
        ' If several rows come back, the label shows the last one; with none it stays empty.
        For Each dr As DataRow In businessDict.GetCharInfo(chu).Rows
            lblCharInfo.Text = "Bộ thủ: " & dr("bothu").ToString & "   Số nét: " & dr("sonet").ToString & "   Hán Việt: " & dr("amhanviet").ToString & _
                               "   Nôm: " & dr("amnom").ToString & "   Pinyin: " & dr("ampinyin").ToString
        Next
    End Sub

    Private Sub cmbSonet_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSonet.SelectedIndexChanged
        lsbBoThu.Items.Clear()
        ' The stroke count is passed as the combo's text; each item is the radical's number, a
        ' space and the radical, which lsbBoThu_SelectedIndexChanged splits again.
        For Each dr As DataRow In businessDict.GetBoThuByType(cmbSonet.Text).Rows
            lsbBoThu.Items.Add(dr("bothu").ToString & " " & dr("chubo").ToString)
        Next
    End Sub

    Private Sub lsbBoThu_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsbBoThu.SelectedIndexChanged
        If lsbBoThu.SelectedIndex < 0 Then Exit Sub
        ' getSubLine keeps the text before the first space: "30 口" gives "30".
        Dim bothu As String = dicUtility.getSubLine(lsbBoThu.SelectedItem.ToString, " ")
        ' Dictionary 1 lists the radical's characters that have a Nôm reading; any other
        ' dictionary lists the Hán Việt ones.
        showChars(If(cmbDict.SelectedIndex = 1, businessDict.GetNomByBoThu(bothu), businessDict.GetHanVietByBoThu(bothu)))
    End Sub

    ' The codes of the rows ("U+4E00") as characters in lsbWordSame.
    Private Sub showChars(ByVal dt As DataTable)
        lsbWordSame.Items.Clear()
        For Each dr As DataRow In dt.Rows
            ' Substring(2) drops the "U+", so "U+21A38" becomes a surrogate pair and "U+6F22"
            ' becomes 漢.
            lsbWordSame.Items.Add(surrogate.HexToSurrogate(dr("maso").ToString.Substring(2)))
        Next
        ' Makes lsbWordSame visible once it is filled, as the tests check after a reading is
        ' picked.
        dicConfig.setFormType(lsbWord, lsbWordSame, True)
    End Sub

    Private Sub showMeaning(ByVal loai As Integer, ByVal tu As String)
        Dim nghia As String = ""
        ' Only the first row's meaning is used; with no row, nghia stays "" and the note below is
        ' shown.
        For Each dr As DataRow In businessDict.GetNghiaByDictType(loai, tu).Rows
            nghia = dr("Nghia").ToString
            Exit For
        Next
        strHTMLValue = parserHTML(tu, nghia)
        If strHTMLValue = "" Then
            strHTMLValue = "<span style='font-family:Arial;color:#336699; font-size:10'>Dữ liệu chưa được cập nhật</span>"
        End If
        wbNghia.DocumentText = strHTMLValue
    End Sub

    Private Sub mnuUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUpdate.Click
        ' Each click opens a new window owned by this one.
        Call New frmUpdate().Show(Me)
    End Sub

    Private Sub mnuFontImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFontImage.Click
        Call New GetFontImage().Show(Me)
    End Sub

    Private Sub mnuSoundCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSoundCut.Click
        Call New SoundCutTool().Show(Me)
    End Sub

    Private Sub mnuClickSee_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClickSee.Click
        ' Unlike the other tools, this one is shown through DefInstance and gets no owner.
        ClickServer.DefInstance.Show()
    End Sub

    Private Sub mnuScreenShot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuScreenShot.Click
        ' Captures a rectangle the size of the whole window from its screen location; the tests
        ' then find an image on the clipboard.
        ScreenShot.CaptureImage(Me.Location, System.Drawing.Point.Empty, New Rectangle(0, 0, Me.Width, Me.Height), "")
    End Sub

    Private Sub mnuSysInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSysInfo.Click
        DispSysInfo()
    End Sub

    Private Sub mnuSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSetting.Click
        dicConfig.getSetting()
    End Sub
End Class
End Namespace
