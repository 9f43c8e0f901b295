' Runs the dictionary's SQLite queries and returns each result as a new DataTable. Nearly every
' query method builds one SQL string, binds the caller's text as a parameter, stores a fresh
' adapter in the shared da field and fills a table from it. Conn must be assigned, through
' setConnection or directly, before any method runs. Character lookups key on the maso code in
' chimuc, while other tables hold radicals, indexes and per-dictionary meanings.
' GetNghiaByDictType calls GetBig5GB to map a character before searching, and AddOrUpdate is the
' one method that writes, adding a chimuc row and its hs_TDHanViet meaning.
Imports System.Data
Imports System.Data.SQLite
Imports OBTARIX.Business
Namespace OBTARIX.ADO
Friend Class Dict

    ''' <summary>
    ''' Shared by every query and by AddOrUpdate; replacing it redirects all later calls to the new
    ''' database.
    ''' </summary>
    Public Conn As SQLiteConnection
    ''' <summary>
    ''' Overwritten by each query method, so it only ever holds the adapter from the latest call.
    ''' </summary>
    Private da As SQLiteDataAdapter
    Public Sub setConnection(ByVal Conn As SQLiteConnection)
        Me.Conn = Conn
    End Sub
    Public Function GetCharInfo(ByVal keyWord As String) As DataTable
        Try
            ' The code is built with a "U+" prefix, the form chimuc.maso uses, such as "U+4E00".
            ' It is then matched against that column.
            Dim maso As String = "U+" & surrogate.SurrogateToHexaMany(keyWord).Trim
            ' The join keeps only characters that also have a row in hs_tdhananh, so a code
            ' missing there returns an empty table.
            Dim strSql As String = "SELECT * FROM chimuc JOIN hs_tdhananh as ha ON (chimuc.maso=ha.maso) " & _
                                       "WHERE chimuc.maso like  @maso  "
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@maso", maso)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetViet(ByVal keyWord As String) As DataTable
        Try
            ' The four LIKE tests match the keyword as a whole space-separated word: the entire
            ' value, the last word, the first word or a middle word. For example, kw "nhứt"
            ' matches a value "nhất nhứt" through '% ' || @kw but does not match "nhứtx". Any % or
            ' _ in the keyword still acts as a wildcard.
            Dim strSql As String = "SELECT  * FROM CHIMUC WHERE amhanviet like  @kw OR amhanviet LIKE '% ' || @kw OR amhanviet LIKE @kw || ' %' OR amhanviet LIKE '% ' || @kw || ' %' ORDER BY tansuat DESC LIMIT 10 "
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' The record of chimuc whose code is maso, such as "U+4E00".
    ''' </summary>
    Public Function GetMaSo(ByVal maso As String) As DataTable
        ' With no wildcards in maso, LIKE works as an equality test that ignores ASCII case.
        da = New SQLiteDataAdapter("SELECT * FROM chimuc WHERE maso like @maso", Conn)
        da.SelectCommand.Parameters.AddWithValue("@maso", maso)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    Public Function GetNom(ByVal keyWord As String) As DataTable
        Try
            ' Uses the same whole-word matching as GetViet, but on amnom and without ordering, so
            ' which 10 rows come back is not fixed.
            Dim strSql As String = "SELECT  * FROM CHIMUC WHERE amnom like  @kw OR amnom LIKE '% ' || @kw OR amnom LIKE @kw || ' %' OR amnom LIKE '% ' || @kw || ' %'  LIMIT 10 "
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns only maso codes. Type 1 is a cangjie prefix search, and types 2 to 5 are whole-word
    ''' searches on the Hán Việt, Nôm, pinyin and Cantonese reading columns.
    ''' </summary>
    Public Function GetTuDongAm(ByVal type As Integer, ByVal keyWord As String) As DataTable
        Try
            Dim strSql As String = Nothing
            If type = 1 Then
                ' Only this branch caps the result, at 128 rows. Only this branch and type 2 sort
                ' by tansuat.
                strSql = "SELECT  maso FROM CHIMUC WHERE cangjie  like  @kw || '%' ORDER BY tansuat DESC LIMIT 128"
            End If
            If type = 2 Then
                strSql = "SELECT  maso FROM CHIMUC WHERE amhanviet like  @kw OR amhanviet LIKE '% ' || @kw OR amhanviet LIKE @kw || ' %' OR amhanviet LIKE '% ' || @kw || ' %' ORDER BY tansuat DESC "
            End If
            If type = 3 Then
                strSql = "SELECT  maso FROM CHIMUC WHERE amnom like  @kw OR amnom LIKE '% ' || @kw OR amnom LIKE @kw || ' %' OR amnom LIKE '% ' || @kw || ' %' "
            End If
            If type = 4 Then

                strSql = "SELECT  maso FROM CHIMUC WHERE ampinyin like  @kw OR ampinyin LIKE '% ' || @kw OR ampinyin LIKE @kw || ' %' OR ampinyin LIKE '% ' || @kw || ' %' "
            End If
            If type = 5 Then

                strSql = "SELECT  maso FROM CHIMUC WHERE amqdong like  @kw OR amqdong LIKE '% ' || @kw OR amqdong LIKE @kw || ' %' OR amqdong LIKE '% ' || @kw || ' %' "
            End If

            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function GetAllWord() As DataTable
        Try
            ' Reads just the five reading columns of the first 3000 chimuc rows, with no ordering.
            Dim strSql As String = "SELECT  AMHANVIET, ampinyin,cangjie, amnom, amqdong FROM chimuc LIMIT 3000"
            da = New SQLiteDataAdapter(strSql, Conn)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function GetBoThuByType(ByVal bothu As String) As DataTable
        Try
            ' The vbTab only acts as whitespace in the SQL.
            Dim strSql = "SELECT" & vbTab & "* FROM BoThu WHERE [sonetdu] like @bothu"
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@bothu", bothu)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private surrogate As New SurrogateClass
    Public Function GetNghiaByDictType(ByVal dictType As Integer, ByVal keyword As String) As DataTable
        Try
            Dim strSql As String = ""
            ' Dictionary types 0 and 1, and any negative type, first pass the keyword's first
            ' character through the big5gb table. When a row's gb column matches that character,
            ' the whole keyword is replaced by the row's first column.
            If dictType < 2 Then
                Dim dtb5gb As DataTable = GetBig5GB()
                ' The keyword must be non-empty here, because Substring(0, 1) reads its first
                ' character.
                Dim c As String = keyword.Substring(0, 1)
                ' DataTable.Select takes a filter expression with a quoted literal, so a single
                ' quote in the character is doubled to keep the expression valid.
                Dim drs As DataRow() = dtb5gb.Select("gb LIKE '" & c.Replace("'", "''") & "'")
                If drs.Length > 0 Then
                    keyword = drs(0)(0).ToString
                End If
            End If
            ' Computed for every type but bound only when dictType < 2, where the Hán Việt and Nôm
            ' tables are keyed by maso.
            Dim maso As String = "U+" & surrogate.SurrogateToHexaMany(keyword).Trim
            Select Case dictType
                Case 0
                    strSql = "SELECT" & vbTab & "* FROM hs_TDHanViet" & vbTab & "WHERE [maso] like @kw"
                Case 1
                    strSql = "SELECT" & vbTab & "* FROM hs_TDChuNom" & vbTab & "WHERE [maso] like @kw"
                Case 2
                    strSql = "SELECT" & vbTab & "* FROM hs_TDVietHan WHERE [tu] like @kw"
                Case 3
                    strSql = "SELECT" & vbTab & "* FROM hs_TDTrungViet WHERE [pinyin] like @kw"

                Case 4

                    ' Picks the column from the first character's code. A Han character such as
                    ' U+4E00 (19968) is above 10000 and searches chuhan. A Latin or Vietnamese
                    ' letter such as 'a' (97) or 'ữ' (7919) searches phienam.
                    If AscW(keyword(0)) > 10000 Then
                        strSql = "SELECT * FROM td_nqh  WHERE [chuhan] LIKE @kw "
                    Else
                        strSql = "SELECT * FROM td_nqh  WHERE [phienam] LIKE @kw "
                    End If
                Case 5
                    strSql = "SELECT * FROM hs_tdhv_nqh WHERE [tu] like @kw"
            End Select
            da = New SQLiteDataAdapter(strSql, Conn)
            ' Types 0 and 1 look up the "U+" code, and all other types match the raw keyword text.
            da.SelectCommand.Parameters.AddWithValue("@kw", If(dictType < 2, maso, keyword))
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function GetHanVietByBoThu(ByVal bothu As String) As DataTable
        Try
            ' Matches the radical exactly or as a dotted sub-entry. For example, "9" matches "9"
            ' and "9.1" but not "90", because '.%' requires a dot right after the value. Rows come
            ' back in stroke-count order.
            Dim strSql = "SELECT CHIMUC.maso,CHIMUC.sonet,CHIMUC.amhanviet, CHIMUC.bothu FROM CHIMUC WHERE [bothu] = @bothu OR [bothu] LIKE @bothu || '.%' and sonet is not null ORDER BY  sonet"
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@bothu", bothu)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function GetNomByBoThu(ByVal bothu As String) As DataTable
        Try
            ' Uses the same radical matching as GetHanVietByBoThu, but also returns amnom and
            ' sorts by bothu.
            Dim strSql = "SELECT CHIMUC.maso,CHIMUC.sonet,CHIMUC.amhanviet, CHIMUC.bothu, CHIMUC.amnom  FROM CHIMUC WHERE [bothu] = @bothu OR [bothu] LIKE @bothu || '.%' and amnom is not null ORDER BY  bothu"
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@bothu", bothu)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function GetPinYin(ByVal keyWord As String) As DataTable
        Try
            ' A plain LIKE, so this is an exact, ASCII case-insensitive match unless the caller
            ' adds wildcards.
            Dim strSql = "SELECT * FROM chimuc WHERE ampinyin like @kw"
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Public Function GetCangJie(ByVal keyWord As String) As DataTable
        Try
            Dim strSql = "SELECT * FROM chimuc WHERE cangjie like @kw"
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function GetAdjacentWord(ByVal keyWord As String) As DataTable
        Try
            ' The same whole-word search as GetViet, returning up to 16 rows instead of 10.
            Dim strSql As String = "SELECT  * FROM CHIMUC WHERE amhanviet like  @kw OR amhanviet LIKE '% ' || @kw OR amhanviet LIKE @kw || ' %' OR amhanviet LIKE '% ' || @kw || ' %' ORDER BY tansuat DESC LIMIT 16 "
            da = New SQLiteDataAdapter(strSql, Conn)
            da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AddOrUpdate(ByVal maso As String, ByVal bothu As String, ByVal cangjie As String, _
                          ByVal sonet As String, ByVal amhanviet As String, ByVal amnom As String, _
                          ByVal ampinyin As String, ByVal amqdong As String, ByVal chuthich As String, _
                          ByVal nghia As String) As Integer
        Dim cmd As SQLiteCommand = Nothing
        Try
            ' The ? placeholders are bound in the order the parameters are added, so that order
            ' must follow the column list. Only INSERTs are issued; they return the number of rows
            ' written.
            Dim sql As String = "INSERT into chimuc(maso,bothu, cangjie, sonet,amhanviet,amnom,ampinyin,amqdong,chuthich) values(?,?,?, ?,?, ?,?, ?,?)"
            ' ExecuteNonQuery runs on Conn directly, with no adapter.
            cmd = New SQLiteCommand(sql, Conn)
            Dim para As New SQLiteParameter("@maso", DbType.String)
            para.Value = maso
            cmd.Parameters.Add(para)

            para = New SQLiteParameter("@bothu", DbType.String)
            para.Value = bothu
            cmd.Parameters.Add(para)

            para = New SQLiteParameter("@cangjie", DbType.String)
            para.Value = cangjie
            cmd.Parameters.Add(para)


            para = New SQLiteParameter("@sonet", DbType.String)
            para.Value = sonet
            cmd.Parameters.Add(para)

            para = New SQLiteParameter("@amhanviet", DbType.String)
            para.Value = amhanviet
            cmd.Parameters.Add(para)

            para = New SQLiteParameter("@amnom", DbType.String)
            para.Value = amnom
            cmd.Parameters.Add(para)

            para = New SQLiteParameter("@ampinyin", DbType.String)
            para.Value = ampinyin
            cmd.Parameters.Add(para)


            para = New SQLiteParameter("@amqdong", DbType.String)
            para.Value = amqdong
            cmd.Parameters.Add(para)


            para = New SQLiteParameter("@chuthich", DbType.String)
            para.Value = chuthich
            cmd.Parameters.Add(para)

            ' Holds 1 when the chimuc row is written. The second insert adds its own count, so a
            ' full success returns 2.
            Dim sokq As Integer = cmd.ExecuteNonQuery()
            ' The meaning goes to the Hán Việt dictionary under the same code.
            cmd.CommandText = "INSERT into hs_TDHanViet(maso, Nghia) values(@maso, @nghia)"
            ' Clearing removes the nine positional values, so only the two named parameters below
            ' are bound to the second statement.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@maso", maso)
            cmd.Parameters.AddWithValue("@nghia", nghia)
            sokq += cmd.ExecuteNonQuery()
            Return sokq
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs after both success and failure, so the command is always released.
            If cmd IsNot Nothing Then cmd.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Builds prefix-match lists for the chosen dictionary and search type. Each query adds '%'
    ''' after the keyword, so "a" matches every entry starting with "a".
    ''' </summary>
    Public Function GetChuoiIndex(ByVal cmbDict As Integer, _
                                  ByVal cmbType As Integer, ByVal keyWord As String) As DataTable
        Dim strSql As String = ""
        Select Case cmbDict

            Case 0
                If cmbType = 1 Then
                    ' Each row is a cangjie code and its maso joined by a hyphen, so one string
                    ' carries both the display text and the code.
                    strSql = "SELECT cangjie || '-' || maso as macangjie FROM chimuc WHERE cangjie LIKE @kw || '%' "

                End If
                If cmbType = 2 Then
                    strSql = "SELECT amhanviet FROM hs_indexhn WHERE amhanviet LIKE @kw || '%' AND amhanviet IS NOT NULL "
                End If
                If cmbType = 3 Then
                    strSql = "SELECT amnom FROM hs_indexhn WHERE amnom LIKE @kw || '%' "

                End If
                If cmbType = 4 Then
                    strSql = "SELECT pinyin  || '-' || maso as mapinyin FROM hs_indexhn WHERE pinyin LIKE @kw || '%' "

                End If
            Case 1
                strSql = "SELECT amnom FROM hs_indexhn WHERE amnom LIKE @kw || '%'"
            Case 2
                strSql = "SELECT tu FROM hs_tdviethan  WHERE tu LIKE @kw || '%'"

            Case 3
                ' Each row pairs the word with its pinyin as "tu : pinyin", sorted by pinyin.
                strSql = "SELECT tu ||' : '|| pinyin AS mapinyin FROM hs_tdtrungviet  WHERE pinyin LIKE @kw || '%' ORDER BY pinyin"

            Case 4

                ' Uses the same first-character rule as GetNghiaByDictType: a code above 10000
                ' searches chuhan, and anything else searches the distinct phienam values. The
                ' keyword must be non-empty.
                If AscW(keyWord(0)) > 10000 Then
                    strSql = "SELECT chuhan FROM td_nqh  WHERE chuhan LIKE @kw || '%' ORDER BY chuhan"
                Else
                    strSql = "SELECT DISTINCT [phienam] FROM td_nqh  WHERE phienam LIKE @kw || '%' ORDER BY phienam "
                End If
            Case 5
                strSql = "SELECT tu FROM hs_tdhv_nqh  WHERE tu LIKE @kw || '%' ORDER BY tu"
            Case 10
                ' Only this case has no @kw, which is why the parameter is added only when the SQL
                ' contains it.
                strSql = "SELECT chuhan, phienam FROM hs_indexhn "
        End Select

        da = New SQLiteDataAdapter(strSql, Conn)
        ' An unmatched cmbDict, or cmbDict 0 with a cmbType outside 1 to 4, leaves strSql as "".
        ' Contains still runs on it and adds no parameter.
        If strSql.Contains("@kw") Then da.SelectCommand.Parameters.AddWithValue("@kw", keyWord)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    Public Function GetBig5GB() As DataTable
        ' Loads the whole big5gb table. GetNghiaByDictType calls this on every type 0 or 1 lookup
        ' and then filters the table in memory.
        Dim strSql As String = "SELECT * FROM big5gb "
        da = New SQLiteDataAdapter(strSql, Conn)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function
End Class
End Namespace
