Namespace HanNomVietDict
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDict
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
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuCongCu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFontImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSoundCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClickSee = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuScreenShot = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSysInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbDict = New System.Windows.Forms.ComboBox
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.txtWord = New System.Windows.Forms.TextBox
        Me.lsbWord = New System.Windows.Forms.ListBox
        Me.lsbWordSame = New System.Windows.Forms.ListBox
        Me.label1 = New System.Windows.Forms.Label
        Me.cmbSonet = New System.Windows.Forms.ComboBox
        Me.lsbBoThu = New System.Windows.Forms.ListBox
        Me.lblCharInfo = New System.Windows.Forms.Label
        Me.wbNghia = New System.Windows.Forms.WebBrowser
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCongCu})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(520, 24)
        Me.mnuMain.TabIndex = 0
        '
        'mnuCongCu
        '
        Me.mnuCongCu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpdate, Me.mnuFontImage, Me.mnuSoundCut, Me.mnuClickSee, Me.mnuScreenShot, Me.mnuSysInfo, Me.mnuSetting})
        Me.mnuCongCu.Name = "mnuCongCu"
        Me.mnuCongCu.Text = "Công cụ"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.Text = "Cập nhật từ điển"
        '
        'mnuFontImage
        '
        Me.mnuFontImage.Name = "mnuFontImage"
        Me.mnuFontImage.Text = "Lấy hình chữ"
        '
        'mnuSoundCut
        '
        Me.mnuSoundCut.Name = "mnuSoundCut"
        Me.mnuSoundCut.Text = "Ghi chú bản ghi âm"
        '
        'mnuClickSee
        '
        Me.mnuClickSee.Name = "mnuClickSee"
        Me.mnuClickSee.Text = "ClickSee"
        '
        'mnuScreenShot
        '
        Me.mnuScreenShot.Name = "mnuScreenShot"
        Me.mnuScreenShot.Text = "Chụp cửa sổ"
        '
        'mnuSysInfo
        '
        Me.mnuSysInfo.Name = "mnuSysInfo"
        Me.mnuSysInfo.Text = "Thông tin hệ thống"
        '
        'mnuSetting
        '
        Me.mnuSetting.Name = "mnuSetting"
        Me.mnuSetting.Text = "Cấu hình"
        '
        'cmbDict
        '
        Me.cmbDict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDict.Items.AddRange(New Object() {"Hán Việt", "Chữ Nôm", "Việt-Hán", "Trung-Việt", "td_nqh", "hs_tdhv_nqh"})
        Me.cmbDict.Location = New System.Drawing.Point(12, 32)
        Me.cmbDict.Name = "cmbDict"
        Me.cmbDict.Size = New System.Drawing.Size(117, 21)
        Me.cmbDict.TabIndex = 1
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Items.AddRange(New Object() {"Cangjie", "Hán Việt", "Nôm", "Pinyin"})
        Me.cmbType.Location = New System.Drawing.Point(135, 32)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(117, 21)
        Me.cmbType.TabIndex = 2
        '
        'txtWord
        '
        Me.txtWord.Location = New System.Drawing.Point(12, 59)
        Me.txtWord.Name = "txtWord"
        Me.txtWord.Size = New System.Drawing.Size(240, 20)
        Me.txtWord.TabIndex = 3
        '
        'lsbWord
        '
        Me.lsbWord.Location = New System.Drawing.Point(12, 85)
        Me.lsbWord.Name = "lsbWord"
        Me.lsbWord.Size = New System.Drawing.Size(240, 66)
        Me.lsbWord.TabIndex = 4
        '
        'lsbWordSame
        '
        Me.lsbWordSame.Font = New System.Drawing.Font("HueMinh", 12.0!)
        Me.lsbWordSame.Location = New System.Drawing.Point(152, 85)
        Me.lsbWordSame.Name = "lsbWordSame"
        Me.lsbWordSame.Size = New System.Drawing.Size(100, 66)
        Me.lsbWordSame.TabIndex = 5
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(270, 35)
        Me.label1.Name = "label1"
        Me.label1.Text = "Bộ thủ theo số nét:"
        '
        'cmbSonet
        '
        Me.cmbSonet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSonet.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17"})
        Me.cmbSonet.Location = New System.Drawing.Point(390, 32)
        Me.cmbSonet.Name = "cmbSonet"
        Me.cmbSonet.Size = New System.Drawing.Size(118, 21)
        Me.cmbSonet.TabIndex = 6
        '
        'lsbBoThu
        '
        Me.lsbBoThu.Location = New System.Drawing.Point(273, 59)
        Me.lsbBoThu.Name = "lsbBoThu"
        Me.lsbBoThu.Size = New System.Drawing.Size(235, 92)
        Me.lsbBoThu.TabIndex = 7
        '
        'lblCharInfo
        '
        Me.lblCharInfo.Location = New System.Drawing.Point(12, 157)
        Me.lblCharInfo.Name = "lblCharInfo"
        Me.lblCharInfo.Size = New System.Drawing.Size(496, 20)
        '
        'wbNghia
        '
        Me.wbNghia.Location = New System.Drawing.Point(12, 180)
        Me.wbNghia.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbNghia.Name = "wbNghia"
        Me.wbNghia.Size = New System.Drawing.Size(496, 260)
        Me.wbNghia.TabIndex = 8
        '
        'frmDict
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 452)
        Me.Controls.Add(Me.wbNghia)
        Me.Controls.Add(Me.lblCharInfo)
        Me.Controls.Add(Me.lsbBoThu)
        Me.Controls.Add(Me.cmbSonet)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.lsbWordSame)
        Me.Controls.Add(Me.lsbWord)
        Me.Controls.Add(Me.txtWord)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.cmbDict)
        Me.Controls.Add(Me.mnuMain)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmDict"
        Me.Text = "Từ điển Hán Nôm Việt"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuCongCu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFontImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSoundCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClickSee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScreenShot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSysInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbDict As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents txtWord As System.Windows.Forms.TextBox
    Friend WithEvents lsbWord As System.Windows.Forms.ListBox
    Friend WithEvents lsbWordSame As System.Windows.Forms.ListBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSonet As System.Windows.Forms.ComboBox
    Friend WithEvents lsbBoThu As System.Windows.Forms.ListBox
    Friend WithEvents lblCharInfo As System.Windows.Forms.Label
    Friend WithEvents wbNghia As System.Windows.Forms.WebBrowser
End Class
End Namespace
