' Declares entry points exported by HookClick.dll and adds a helper that reinterprets a string as
' UTF-8 bytes. DecodeUtf8 treats each character up to U+00FF as one byte and decodes the byte
' array as UTF-8.
Imports System.Runtime.InteropServices
Imports System.Text
Namespace HanNomVietDict
Module Multidict
    Public LoaiTD As Int16

    <DllImport("HookClick.dll", EntryPoint:="GetString", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Function GetString() As String
    End Function

    <DllImport("HookClick.dll", EntryPoint:="GetLenString", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Function GetLenString() As Integer
    End Function
    <DllImport("HookClick.dll", EntryPoint:="BeginPos", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Function BeginPos() As Integer
    End Function
    <DllImport("HookClick.dll", EntryPoint:="SetHook", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Function SetHook() As Long

    End Function
    <DllImport("HookClick.dll", EntryPoint:="UnHook", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Public Function UnHook() As Long

    End Function

    Public Function DecodeUtf8(ByVal s_Input As String) As String
        ' An empty input gives a zero-length array, so the result is an empty string.
        Dim v_Bytes(s_Input.Length - 1) As Byte

        For i As Integer = 0 To s_Input.Length - 1
            ' A character above U+00FF cannot be a single byte, so the text is returned as is; for
            ' example "Việt" comes back unchanged because ệ is U+1EC7.
            If s_Input(i) > ChrW(255) Then Return s_Input
            v_Bytes(i) = AscW(s_Input(i))
        Next
        Return System.Text.Encoding.UTF8.GetString(v_Bytes)
    End Function
End Module
End Namespace
