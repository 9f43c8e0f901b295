' Form for adding a dictionary entry to the SQLite file. Each save opens a fresh connection and
' hands it to the Dict business object. It then checks that the required fields are filled and
' that the code is not already stored before inserting. Reset clears every field, and Close or
' Cancel disposes the form.
Imports System.Data.SQLite
Imports OBTARIX.Business

Namespace HanNomVietDict
Public Class frmUpdate
    Dim _cnn As SQLiteConnection
    Private businessDict As Dict = New Dict()

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The database is the HSdict.dat beside App.exe, whatever the current folder.
        Dim strCnn As String = "Data Source=" & dicUtility.getPath("HSdict.dat") & ";Version=3;New=False;Compress=True;"
        ' The connection is created per click and must be passed to businessDict before GetMaSo or
        ' AddOrUpdate run.
        _cnn = New SQLiteConnection(strCnn)
        _cnn.Open()
        businessDict.setConnection(_cnn)

        Dim ma_so As String = txtMaso.Text.Trim()
        Dim bo_thu As String = txtBothu.Text.Trim()
        Dim so_net As String = txtSonet.Text.Trim()
        Dim am_hanviet As String = txtAmhanviet.Text.Trim()
        Dim am_pinyin As String = txtAmpinyin.Text.Trim()
        Dim am_qdong As String = txtAmqdong.Text.Trim()
        Dim am_nom As String = txtAmnom.Text.Trim()
        Dim cangjie As String = txtCangjie.Text.Trim()
        Dim chu_thich As String = txtChuthich.Text.Trim()
        Dim nghia As String = txtNghia.Text.Trim()

        ' Only the code and the meaning are required. Because of the Trim calls, a field holding
        ' only spaces counts as empty.
        If (ma_so.Equals("") OrElse nghia.Equals("")) Then
            MessageBox.Show("Nhập đủ thông tin trước khi lưu!")
            txtMaso.Focus()
            ' The connection was opened at the start of the handler, so it is closed before the
            ' early exit.
            _cnn.Close()
            Exit Sub
        End If

        Dim dtResult As DataTable = businessDict.GetMaSo(ma_so)
        ' Any existing row with this code blocks the save, so saving from this form never
        ' overwrites an entry.
        If (dtResult.Rows.Count > 0) Then
            MessageBox.Show("Mã số đã tồn tại!")
        Else
            Dim num_rec As Integer = businessDict.AddOrUpdate(ma_so, bo_thu, cangjie, so_net, am_hanviet, am_nom, am_pinyin, am_qdong, chu_thich, nghia)
            ' A positive affected-row count is treated as success, and zero as failure.
            If (num_rec > 0) Then
                MessageBox.Show("Cập nhật thành công!")
            Else
                MessageBox.Show("Cập nhật không thành công!")
            End If
        End If
        ' This closes the connection on both the duplicate and the insert paths.
        _cnn.Close()

    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtMaso.Text = ""
        txtAmhanviet.Text = ""
        txtAmnom.Text = ""
        txtAmpinyin.Text = ""
        txtBothu.Text = ""
        txtAmqdong.Text = ""
        txtCangjie.Text = ""
        txtChuthich.Text = ""
        txtNghia.Text = ""
        txtSonet.Text = ""
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub

    Private Sub txtMaso_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter moves focus on to the next field instead of saving.
        If e.KeyCode = Keys.Enter Then
            txtBothu.Focus()
        End If
    End Sub
End Class
End Namespace
