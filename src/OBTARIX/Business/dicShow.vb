' Builds a one-entry HTML page. The page has a heading from the headword, converted through
' SurrogateClass.HexToSurrogate, followed by the meaning text. The meaning's own markup characters
' are rewritten into HTML font and line-break tags.
Imports System.Text.RegularExpressions

Namespace OBTARIX.Business
Public Class dicShow
    Public Shared surroclass As SurrogateClass = New SurrogateClass()
    Public Shared Function parserString(ByVal strAmViet As String, ByVal strType As String, ByVal strNghia As String) As String
        Dim result As String = Nothing
        Dim Body As String = "<HTML><HEAD><TITLE></TITLE></HEAD><BODY BGCOLOR='#EEFFFF'><TABLE border='0' width='100%' id='table1'><TR><td width='100%'>"
        Dim strKnom As String = "<font color='#FF0000' face='HueMinh'><a style='font-size:20px'>"
        Dim strVietDies As String = "<font color='#003399' face='Tahoma'><span style='font-size:14px'>"
        Dim strNghia1 As String = "</a></font></td></TR><tr><td><font size='2'><font face='Tahoma'>"
        Dim Footer As String = "</font></td></tr></TABLE></BODY></HTML>"

        Dim lenNghia As Integer = strNghia.Length
        ' Drops the first two characters of the meaning. A meaning of length 2 yields empty text,
        ' and a shorter one makes Substring throw.
        Dim strViet As String = strNghia.Substring(2, lenNghia - 2)
        strViet = Regex.Replace(strViet, "/", "<br>")
        strViet = Regex.Replace(strViet, "{", "<i><font color =#0033CC>")
        strViet = Regex.Replace(strViet, "}", "</i></font>")

        strViet = strViet.Replace("[", "&nbsp;<font color =#FF0000 face='HueMinh' style='font-size:14pt'>")
        strViet = strViet.Replace("]", "</font>")

        strViet = strViet.Replace("<F1>", "<FONT COLOR=#FF0000>")
        strViet = strViet.Replace("<F2>", "<FONT COLOR=#0000FF>")
        strViet = strViet.Replace("<F3>", "<FONT COLOR=#008000>")
        strViet = strViet.Replace("<F4>", "<FONT COLOR=#FF00FF>")
        ' This runs after "/" has become "<br>", so "|" survives as a literal slash. For example,
        ' "a/b|c" becomes "a<br>b/c".
        strViet = strViet.Replace("|", "/")

        ' With type "1" the headword is trimmed and shown in red HueMinh at 20px. Any other type
        ' shows it untrimmed in blue Tahoma at 14px.
        If (strType = "1") Then  ''Hien thi theo Ki tu Nom
            result = Body & strKnom & surroclass.HexToSurrogate(strAmViet.Trim()) & strNghia1 & strViet & Footer
        Else
            result = Body & strVietDies & surroclass.HexToSurrogate(strAmViet) & strNghia1 & strViet & Footer
        End If

        Return result
    End Function

End Class
End Namespace
