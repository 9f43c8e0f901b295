Namespace HanNomVietDict
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label
        Me.txtMaso = New System.Windows.Forms.TextBox
        Me.txtAmhanviet = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.txtAmpinyin = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.txtCangjie = New System.Windows.Forms.TextBox
        Me.label4 = New System.Windows.Forms.Label
        Me.txtNghia = New System.Windows.Forms.TextBox
        Me.label5 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.txtBothu = New System.Windows.Forms.TextBox
        Me.label6 = New System.Windows.Forms.Label
        Me.txtSonet = New System.Windows.Forms.TextBox
        Me.label7 = New System.Windows.Forms.Label
        Me.txtAmqdong = New System.Windows.Forms.TextBox
        Me.label8 = New System.Windows.Forms.Label
        Me.txtAmnom = New System.Windows.Forms.TextBox
        Me.label9 = New System.Windows.Forms.Label
        Me.txtChuthich = New System.Windows.Forms.TextBox
        Me.label10 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(14, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(36, 13)
        Me.label1.TabIndex = 9
        Me.label1.Text = "Mã số"
        '
        'txtMaso
        '
        Me.txtMaso.Location = New System.Drawing.Point(98, 12)
        Me.txtMaso.Name = "txtMaso"
        Me.txtMaso.Size = New System.Drawing.Size(183, 20)
        Me.txtMaso.TabIndex = 1
        AddHandler Me.txtMaso.KeyDown, AddressOf Me.txtMaso_KeyDown
        '
        'txtAmhanviet
        '
        Me.txtAmhanviet.Location = New System.Drawing.Point(98, 122)
        Me.txtAmhanviet.Name = "txtAmhanviet"
        Me.txtAmhanviet.Size = New System.Drawing.Size(183, 20)
        Me.txtAmhanviet.TabIndex = 4
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(14, 125)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(66, 13)
        Me.label2.TabIndex = 2
        Me.label2.Text = "Âm Hán Việt"
        '
        'txtAmpinyin
        '
        Me.txtAmpinyin.Location = New System.Drawing.Point(399, 12)
        Me.txtAmpinyin.Name = "txtAmpinyin"
        Me.txtAmpinyin.Size = New System.Drawing.Size(170, 20)
        Me.txtAmpinyin.TabIndex = 5
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(315, 15)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(53, 13)
        Me.label3.TabIndex = 4
        Me.label3.Text = "Âm Pinyin"
        '
        'txtCangjie
        '
        Me.txtCangjie.Location = New System.Drawing.Point(399, 126)
        Me.txtCangjie.Name = "txtCangjie"
        Me.txtCangjie.Size = New System.Drawing.Size(170, 20)
        Me.txtCangjie.TabIndex = 8
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(315, 129)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(42, 13)
        Me.label4.TabIndex = 6
        Me.label4.Text = "Cangjie"
        '
        'txtNghia
        '
        Me.txtNghia.Location = New System.Drawing.Point(98, 233)
        Me.txtNghia.Multiline = True
        Me.txtNghia.Name = "txtNghia"
        Me.txtNghia.Size = New System.Drawing.Size(471, 76)
        Me.txtNghia.TabIndex = 10
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(14, 233)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(38, 13)
        Me.label5.TabIndex = 8
        Me.label5.Text = "Nghĩa"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(325, 315)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(67, 23)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Lưu"
        Me.btnSave.UseVisualStyleBackColor = True
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(508, 315)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(61, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Hủy"
        Me.btnCancel.UseVisualStyleBackColor = True
        AddHandler Me.btnCancel.Click, AddressOf Me.btnCancel_Click
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(418, 315)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(68, 23)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Làm lại"
        Me.btnReset.UseVisualStyleBackColor = True
        AddHandler Me.btnReset.Click, AddressOf Me.btnReset_Click
        '
        'txtBothu
        '
        Me.txtBothu.Location = New System.Drawing.Point(98, 47)
        Me.txtBothu.Name = "txtBothu"
        Me.txtBothu.Size = New System.Drawing.Size(183, 20)
        Me.txtBothu.TabIndex = 2
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(14, 50)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(38, 13)
        Me.label6.TabIndex = 13
        Me.label6.Text = "Bộ thủ"
        '
        'txtSonet
        '
        Me.txtSonet.Location = New System.Drawing.Point(98, 85)
        Me.txtSonet.Name = "txtSonet"
        Me.txtSonet.Size = New System.Drawing.Size(183, 20)
        Me.txtSonet.TabIndex = 3
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(14, 88)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(38, 13)
        Me.label7.TabIndex = 15
        Me.label7.Text = "Số nét"
        '
        'txtAmqdong
        '
        Me.txtAmqdong.Location = New System.Drawing.Point(399, 50)
        Me.txtAmqdong.Name = "txtAmqdong"
        Me.txtAmqdong.Size = New System.Drawing.Size(170, 20)
        Me.txtAmqdong.TabIndex = 6
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(315, 53)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(65, 13)
        Me.label8.TabIndex = 17
        Me.label8.Text = "Âm Q. Đông"
        '
        'txtAmnom
        '
        Me.txtAmnom.Location = New System.Drawing.Point(399, 88)
        Me.txtAmnom.Name = "txtAmnom"
        Me.txtAmnom.Size = New System.Drawing.Size(170, 20)
        Me.txtAmnom.TabIndex = 7
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(315, 91)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(47, 13)
        Me.label9.TabIndex = 19
        Me.label9.Text = "Âm Nôm"
        '
        'txtChuthich
        '
        Me.txtChuthich.Location = New System.Drawing.Point(98, 168)
        Me.txtChuthich.Multiline = True
        Me.txtChuthich.Name = "txtChuthich"
        Me.txtChuthich.Size = New System.Drawing.Size(471, 48)
        Me.txtChuthich.TabIndex = 9
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(14, 164)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(54, 13)
        Me.label10.TabIndex = 21
        Me.label10.Text = "Chú thích"
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 345)
        Me.Controls.Add(Me.txtChuthich)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.txtAmnom)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.txtAmqdong)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.txtSonet)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.txtBothu)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtNghia)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.txtCangjie)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.txtAmpinyin)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.txtAmhanviet)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.txtMaso)
        Me.Controls.Add(Me.label1)
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cập nhật từ điển"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private label1 As System.Windows.Forms.Label
    Private txtMaso As System.Windows.Forms.TextBox
    Private txtAmhanviet As System.Windows.Forms.TextBox
    Private label2 As System.Windows.Forms.Label
    Private txtAmpinyin As System.Windows.Forms.TextBox
    Private label3 As System.Windows.Forms.Label
    Private txtCangjie As System.Windows.Forms.TextBox
    Private label4 As System.Windows.Forms.Label
    Private txtNghia As System.Windows.Forms.TextBox
    Private label5 As System.Windows.Forms.Label
    Private btnSave As System.Windows.Forms.Button
    Private btnCancel As System.Windows.Forms.Button
    Private btnReset As System.Windows.Forms.Button
    Private txtBothu As System.Windows.Forms.TextBox
    Private label6 As System.Windows.Forms.Label
    Private txtSonet As System.Windows.Forms.TextBox
    Private label7 As System.Windows.Forms.Label
    Private txtAmqdong As System.Windows.Forms.TextBox
    Private label8 As System.Windows.Forms.Label
    Private txtAmnom As System.Windows.Forms.TextBox
    Private label9 As System.Windows.Forms.Label
    Private txtChuthich As System.Windows.Forms.TextBox
    Private label10 As System.Windows.Forms.Label
End Class
End Namespace
