' Stand-in for the FileListBox of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility),
' which is Windows-only. A ListBox that lists the names of the files of Path matching Pattern.
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Class FileListBox
        Inherits System.Windows.Forms.ListBox

        Private m_Path As String = ""
        Private m_Pattern As String = "*.*"

        Public Property Path() As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                m_Path = value
                Items.Clear()
                If Not Directory.Exists(value) Then Exit Property
                Dim names As String() = Directory.GetFiles(value, m_Pattern)
                Array.Sort(names, StringComparer.OrdinalIgnoreCase)
                For Each f As String In names
                    Items.Add(System.IO.Path.GetFileName(f))
                Next
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return m_Pattern
            End Get
            Set(ByVal value As String)
                ' Setting the pattern here does not relist the files until Path is set again,
                ' while the VB6 control refreshes its list at once.
                m_Pattern = value
            End Set
        End Property

        Public ReadOnly Property FileName() As String
            Get
                Return If(SelectedItem Is Nothing, "", SelectedItem.ToString())
            End Get
        End Property
    End Class
End Namespace
