Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs a test's body on an STA thread, as the program's windows run, and closes each message
''' box the body opens, keeping its text in Messages.
''' </summary>
Friend Class Ui
    Public Shared Messages As New List(Of String)

    Public Shared Sub Run(ByVal body As Action)
        Dim err As Exception = Nothing
        Messages.Clear()
        Dim t As New Thread(Sub()
                                Dim tm As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler tm.Tick, AddressOf CloseMessageBoxes
                                tm.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                End Try
                                tm.Dispose()
                                For Each f As Form In New ArrayList(Application.OpenForms)
                                    f.Dispose()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>The main window as the program opens it: created, then shown.</summary>
    Public Shared Function OpenMain() As HanNomVietDict.frmDict
        Dim f As New HanNomVietDict.frmDict()
        f.Show()
        Return f
    End Function

    ''' <summary>The open window of type T, such as a tool the menu opened.</summary>
    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>A control of a window by its name, for the windows whose controls are Private.</summary>
    Public Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New ArrayList(Application.OpenForms)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub
End Class
