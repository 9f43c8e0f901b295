' Reads the first line of a text file into shared arrays. readtoArray treats the line as
' comma-separated key,index pairs and splits it into parallel arrKeys and arrIndexs;
' readtoTuDongAm finds one word's entry in a slash-separated word:a-b line and stores its
' dash-separated items in arrTuDongAm.
Imports System.IO

Namespace OBTARIX.Business
    Public Class dicReadFile

        Private Shared arrPrimary() As String
        Public Shared arrKeys() As String
        Public Shared arrIndexs() As String
        Public Shared arrTuDongAm() As String

        Public Shared Sub readtoArray(ByVal strFilePath As String)
            Dim strStr As String = Nothing
            Dim strKey As String = Nothing
            Dim strIndex As String = Nothing
            Dim i As Integer
            Try
                If File.Exists(strFilePath) = True Then
                    Using reader As StreamReader = New StreamReader(strFilePath)
                        strStr = reader.ReadLine()
                        reader.Close()
                    End Using
                    arrPrimary = strStr.Split(",".ToCharArray)
                    ' Even positions become keys and odd ones indexes, each with a trailing comma,
                    ' so "a,1,b,2" gives keys a, b, "" and indexes 1, 2, "". An odd item count
                    ' throws at i + 1 and reaches the Catch.
                    For i = 0 To arrPrimary.Length - 1 Step 2
                        strKey = strKey & arrPrimary(i) & ","
                        strIndex = strIndex & arrPrimary(i + 1) & ","
                    Next
                    arrKeys = strKey.Split(",".ToCharArray)
                    arrIndexs = strIndex.Split(",".ToCharArray)
                Else
                    MessageBox.Show(strFilePath & "Khong tim thay")
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End Sub
        Public Shared Sub readtoTuDongAm(ByVal strFilePath As String, ByVal word As String)
            Dim strStr As String = Nothing
            Try
                If File.Exists(strFilePath) = True Then
                    Using reader As StreamReader = New StreamReader(strFilePath)
                        strStr = reader.ReadLine()
                        reader.Close()
                    End Using
                    ' Doubling gives the first entry a leading slash and the last a trailing one.
                    ' For "a:x-y/b:z" and word b, idx is 5, idx2 is 9, lent is 3, so Substring(8,
                    ' 1) yields "z".
                    strStr = strStr & "/" & strStr

                    Dim idx As Integer = strStr.IndexOf("/" & word & ":")

                    If idx = -1 Then
                        arrTuDongAm = Nothing
                        Exit Sub
                    End If

                    Dim idx2 As Integer = strStr.IndexOf("/"c, idx + 1)

                    Dim lent As Integer = word.Length + 2
                    Dim ArrStr As String = strStr.Substring(idx + lent, (idx2 - idx - lent))
                    arrTuDongAm = ArrStr.Split("-".ToCharArray)

                Else
                    MessageBox.Show(strFilePath & "Khong tim thay")
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End Sub
    End Class
End Namespace
