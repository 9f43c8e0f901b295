' Helpers for the dictionary forms: they scroll a list box to the first item that starts with or
' equals typed text, build paths beside the executable, and cut a line at a separator.
Imports System.IO
Namespace OBTARIX.Business
    ' version 1 - Update: 04/01/2007
    Public Class dicUtility
        'mode: bat chinh ta
        Public Shared Sub JumIndexNear(ByVal strTu As String, ByVal txt As TextBox, _
                                ByVal lb As ListBox)
            Dim len As Integer = strTu.Length
            Dim idx As Integer = -1
            Dim str As String

            For Each str In lb.Items
                idx = idx + 1
                str = str.ToLower
                If (txt.Text.Length <= str.Length) Then
                    ' strTu is compared with the lowercased item, so it must already be lower
                    ' case; the length check uses txt's text, and an item shorter than strTu
                    ' throws in Substring.
                    If (str.Substring(0, len) = strTu) Then
                        lb.TopIndex = idx
                        Exit For
                    End If
                End If
            Next
        End Sub

        'JumIndexList listbox scroll and change highlight when the user keyin
        Public Shared Sub JumIndexList(ByVal strTu As String, _
                                ByVal lb As ListBox)
            Dim pos As Integer = lb.Items.IndexOf(strTu)
            If (pos > -1) Then
                If (lb.TopIndex <> pos) Then
                    lb.TopIndex = pos
                End If
            End If
        End Sub

        Public Shared Function getPath(ByVal strFileName As String) As String
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFileName)

        End Function

        Public Shared Function getSubLine(ByVal line As String, ByVal ch As String) As String
            Dim j As Integer = 0
            Dim len As Integer = line.Length
            ' If ch is absent, IndexOf gives -1 and Substring throws; "ab:cd" with ":" gives "ab".
            Dim n As Integer = line.IndexOf(ch, j, len)
            Return line.Substring(0, n)
        End Function
    End Class
End Namespace
