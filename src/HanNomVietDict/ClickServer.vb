Namespace HanNomVietDict
Partial Public Class ClickServer
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As ClickServer
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        ' A new instance becomes the default only when it is built by DefInstance or when this
        ' form is the entry point type.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As ClickServer
        Get
            ' A disposed default instance is replaced by a new form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New ClickServer()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As ClickServer)
            m_vb6FormDefInstance = value
        End Set
    End Property

    Private Sub ClickServer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            SetHook()
        Catch
        End Try

        Me.Text = "Hue ClickSee Server"

    End Sub
    ''' <summary>
    ''' The base method is not called, so handlers of the Closing event are never raised.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub
    Private Sub ClickServer_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyValue As Short = eventArgs.KeyValue
        MessageBox.Show("???")
        If KeyValue = 813 Then 'Shift+F2 Wrong
            Dim chuoi As String = GetString()
            If BeginPos() > 0 Then
                chuoi = chuoi.Substring(BeginPos)
            End If
            Me.Text = "Hue ClickSee Server"
            conv_utf8_uni(chuoi)
            Text1.Text = Me.Text
            Me.Text = "Hue ClickSee Server"
            BatChu3()
        End If

    End Sub
    ' ket thuc ban phim tat

    Private Function ChinhTac(ByVal chuoi As String) As String 'tuong duong voi ham ChuanHoaTu
        Dim i As Short
        Dim ch, prech As Char
        Dim ketqua As String = ""
        prech = " "c
        For i = 0 To chuoi.Length - 1
            ch = chuoi.Chars(i)
            If prech > "`"c And ch < "a"c Then
                Exit For
            End If
            prech = ch
            Select Case ch
                Case ControlChars.NullChar
                    Continue For
                Case "ï"c
                    Exit For
                Case Else
                    ketqua = ketqua & ch
            End Select
        Next
        ChinhTac = ketqua
    End Function
    Public Sub BatChu3()
        LoaiTD = 0
        Dim i As Integer
        Dim s, ch2 As String
        Dim ch1, ch As Char
        s = Text1.Text
        ' A char counts as a separator if it is in this list or its code is 10000 or less.
        ' Surrogate units are above 10000, so they are kept.
        ch2 = " ! -[];',./~!@&*()_+{}|:<>?（）、 。《》：【】，"
        For i = 0 To s.Length - 1
            ch1 = s.Chars(i)
            ' The first loop drops the text before the first non-separator, and the second cuts at
            ' the next separator.
            If AscW(ch1) > 10000 AndAlso ch2.IndexOf(ch1) < 0 Then
                s = s.Substring(i)
                Exit For
            End If
        Next i

        For i = 0 To s.Length - 1
            ch = s.Chars(i)
            If ch2.IndexOf(ch) >= 0 OrElse AscW(ch) < 10000 Then
                s = s.Substring(0, i)
                Exit For
            End If
        Next i
        ' Text with no Han character leaves nothing to look up.
        If s = "" Then Exit Sub
        ' A character beyond U+FFFF is a surrogate pair, and both its units are looked up.
        s = s.Substring(0, If(Char.IsSurrogatePair(s, 0), 2, 1))
        RichTextBox1.Text = s
        Dim sC As New OBTARIX.Business.SurrogateClass
        ' The key format is "U+" plus uppercase hex, with the trailing space trimmed. For example,
        ' 漢 gives "U+6F22".
        popupMean(popupBrowser, "U+" + sC.SurrogateToHexaMany(s).Trim)

    End Sub

    'Shift+F2 Wrong

    Private Sub popupMean(ByVal wb As WebBrowser, ByVal strWord As String)
        Dim data As DataTable
        data = GetNghiaByDictType(0, strWord)

        If data Is Nothing Then Exit Sub

        Dim strHTMLValue As String = "" ' Html página.
        Dim strTmpValue As String = ""
        If data.Rows.Count > 0 Then
            strHTMLValue = data.Rows(0)("Nghia").ToString & "<hr>"
        End If
        'Hiển thị trong cửa sổ popup 
        strTmpValue = New OBTARIX.Business.SurrogateClass().HexToSurrogate(strWord.Substring(2))
        strHTMLValue = frmDict.parserHTML(strTmpValue, strHTMLValue)

        If strHTMLValue = "" Then
            displayHTMLData(wb, "<span style='font-family:Arial;color:#336699; font-size:10'>Dữ liệu chưa được cập nhật</span>")
            Exit Sub
        End If

        displayHTMLData(wb, strHTMLValue)
    End Sub
    ' truyen vao cac tham so trong, ngoai, giao dien
    Private Sub displayHTMLData(ByVal wb As WebBrowser, ByVal mean As String)
        wb.AllowNavigation = False ' No navigate to another page.

        ' Display the window and add
        Me.Visible = True
        ' OpenNew(True) replaces the content of an existing document.
        If wb.Document <> Nothing Then
            wb.Document.OpenNew(True)
            ' Write content in webBrowser.
            wb.Document.Write(mean)
        Else
            ' Navigation is asynchronous, so a browser with no document yet takes the page as its
            ' text.
            wb.DocumentText = mean
        End If
    End Sub
    ''' <summary>
    ''' The lookup has two steps. If big5gb has a row whose gb column matches, the key becomes the
    ''' hex of the first char of that row's first column. The key is then matched against maso in
    ''' the HSdict.dat beside App.exe.
    ''' </summary>
    Private Function GetNghiaByDictType(ByVal dictType As Integer, _
            ByVal keyword As String) As DataTable
        Try
            Dim strTmpConvert As String = New OBTARIX.Business.SurrogateClass().HexToSurrogate(keyword.Substring(2))
            Dim connStr As String = "Data Source=" & OBTARIX.Business.dicUtility.getPath("HSdict.dat") & ";Version=3;New=False;Compress=True;"

            Dim query As String = "SELECT * FROM big5gb  WHERE gb LIKE @gb"
            Dim da As New SQLite.SQLiteDataAdapter(query, connStr)
            da.SelectCommand.Parameters.AddWithValue("@gb", strTmpConvert)

            Dim ddt As New DataTable
            da.Fill(ddt)
            If ddt.Rows.Count > 0 Then
                keyword = "U+" & AscW(ddt.Rows.Item(0).Item(0).ToString.Chars(0)).ToString("X") ' get big5 of word from table big5bg, U+hhhhh
            End If

            query = "SELECT * FROM hs_TDHanViet" & vbTab & "WHERE [maso] like @maso"

            da = New SQLite.SQLiteDataAdapter(query, connStr)
            da.SelectCommand.Parameters.AddWithValue("@maso", keyword)

            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub toolStripClk_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles toolStripClk.MouseMove
        ' Only a drag with the left button moves the form.
        If e.Button <> MouseButtons.Left Then Exit Sub
        ReleaseCapture()
        ' With mouse capture released, sending WM_NCLBUTTONDOWN with hit test HTCAPTION lets
        ' the tool strip drag the borderless form.
        SendMessage(Me.Handle.ToInt32(), WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub toolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolStripButton2.Click
        ' The form is hidden, not closed, so DefInstance keeps returning this same form.
        Me.Visible = False
    End Sub
End Class
End Namespace
