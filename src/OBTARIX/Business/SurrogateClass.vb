Imports System.Text

Namespace OBTARIX.Business
    'Cap xu ly ky tu Surrogate in Unicode
    '+)HexToSurrogate(hexString As String) As String
    '+)HexToSurrogateMany(hexString As String) As String
    '+)suroToUni(H As Integer, L As Integer) As Integer
    '+)SurrogateToHexa(surroString As String) As String
    '+)SurrogateToHexaMany(surroString As String) As String
    Public Class SurrogateClass
        ''' <summary>
        ''' Parses hex and returns one UTF-16 char for codes up to FFFF, otherwise a surrogate pair.
        ''' If the text is not valid hex, the Catch swallows the error and the result is an empty
        ''' string.
        ''' </summary>
        Public Function HexToSurrogate(ByVal hexString As String) As String
            Dim tmpGetStr As String = ""
            Dim tmpArrChar(1) As Char

            Try
                Dim unicodeDec As Integer = Integer.Parse(hexString, Globalization.NumberStyles.HexNumber)

                If unicodeDec <= &HFFFF Then
                    tmpGetStr += ChrW(unicodeDec)
                    Return tmpGetStr
                End If

                ' Splits the code above 10000 into high and low halves of 10 bits each. For
                ' example, 20000 gives D840 and DC00.
                Dim t1 As Integer = (((unicodeDec - &H10000)) \ &H400) + &HD800
                Dim t2 As Integer = (((unicodeDec - &H10000)) Mod (&H400)) + &HDC00

                tmpArrChar(0) = ChrW(t1)
                tmpArrChar(1) = ChrW(t2)

                tmpGetStr = Encoding.UTF8.GetString(Encoding.UTF8.GetBytes(tmpArrChar))

                Return tmpGetStr

            Catch

            End Try

            Return tmpGetStr

        End Function
        Public Function HexToSurrogateMany(ByVal hexString As String) As String
            Dim result As String = ""
            ' Reads the input as fixed 5-character slots and ignores a shorter tail. For example,
            ' "2A6D64E00 " gives "2A6D6" and "4E00 ", which Trim turns into "4E00".
            Dim len As Integer = hexString.Length \ 5

            For i As Integer = 0 To len - 1
                Dim str As String = hexString.Substring(i * 5, 5).Trim
                result += Me.HexToSurrogate(str)
            Next

            Return result
        End Function
        ''' <summary>
        ''' Reverses the split in HexToSurrogate. For example, D840 and DC00 give 40*400 + 0 + 10000
        ''' = 20000.
        ''' </summary>
        Public Function SuroToUni(ByVal H As Integer, ByVal L As Integer) As Integer
            Dim t1 As Integer
            t1 = 1024 * (H - &HD800)
            t1 = (t1 + (L - &HDC00)) + &H10000
            Return t1
        End Function
        Public Function SurrogateToHexa(ByVal surroString As String) As String
            Dim H, L As Integer
            H = AscW(surroString.Chars(0))
            L = AscW(surroString.Chars(1))
            Return (Me.SuroToUni(H, L)).ToString("X")
        End Function
        Public Function SurrogateToHexaMany(ByVal surroString As String) As String
            Dim arr As Char() = surroString.ToCharArray
            Dim result As String = ""
            Try

                For i As Integer = 0 To arr.Length - 1
                    ' A high surrogate takes the next char as its low half, and i += 1 skips that
                    ' char. Only BMP codes get a trailing space, after at least four digits, so
                    ' each code fills five characters. A high surrogate in the last
                    ' position throws, and the message box shows with the partial result.
                    If (AscW(arr(i)) >= &HD800) AndAlso (AscW(arr(i)) < &HDC00) Then
                        Dim H As Integer = AscW(arr(i))
                        Dim L As Integer = AscW(arr(i + 1))
                        result += (Me.SuroToUni(H, L)).ToString("X")
                        i += 1
                    Else
                        result += AscW(arr(i)).ToString("X4") & " "
                    End If
                Next
            Catch
                MessageBox.Show("Có thể sai định dạng chuỗi Hexa")
            End Try

            Return result
        End Function
    End Class
End Namespace
