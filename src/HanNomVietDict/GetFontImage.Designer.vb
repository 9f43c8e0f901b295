Namespace HanNomVietDict
Partial Class GetFontImage
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Private pictureFontBox As System.Windows.Forms.PictureBox
    Private button1 As System.Windows.Forms.Button
    Private textBox1 As System.Windows.Forms.TextBox
    Private label1 As System.Windows.Forms.Label
    Private fontDialog1 As System.Windows.Forms.FontDialog
    Private button2 As System.Windows.Forms.Button
    Private button3 As System.Windows.Forms.Button
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private label2 As System.Windows.Forms.Label
    Private comboBox1 As System.Windows.Forms.ComboBox
    Private textBox2 As System.Windows.Forms.TextBox

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.pictureFontBox = New System.Windows.Forms.PictureBox()
        Me.button1 = New System.Windows.Forms.Button()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.fontDialog1 = New System.Windows.Forms.FontDialog()
        Me.button2 = New System.Windows.Forms.Button()
        Me.button3 = New System.Windows.Forms.Button()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.textBox2 = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.comboBox1 = New System.Windows.Forms.ComboBox()
        CType(Me.pictureFontBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureFontBox
        '
        Me.pictureFontBox.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.pictureFontBox.Location = New System.Drawing.Point(17, 32)
        Me.pictureFontBox.Name = "pictureFontBox"
        Me.pictureFontBox.Size = New System.Drawing.Size(150, 141)
        Me.pictureFontBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictureFontBox.TabIndex = 0
        Me.pictureFontBox.TabStop = False
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(188, 186)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(149, 38)
        Me.button1.TabIndex = 1
        Me.button1.Text = "Ghi ra đĩa"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler button1.Click, AddressOf Me.button1_Click
        '
        'textBox1
        '
        Me.textBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBox1.Location = New System.Drawing.Point(188, 32)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(149, 29)
        Me.textBox1.TabIndex = 2
        AddHandler textBox1.TextChanged, AddressOf Me.textBox1_TextChanged
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(185, 16)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(122, 13)
        Me.label1.TabIndex = 3
        Me.label1.Text = "Nhập ký tự cần lấy hình:"
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(59, 186)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(62, 38)
        Me.button2.TabIndex = 4
        Me.button2.Text = "Exit"
        Me.button2.UseVisualStyleBackColor = True
        AddHandler button2.Click, AddressOf Me.button2_Click
        '
        'button3
        '
        Me.button3.Location = New System.Drawing.Point(188, 142)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(149, 38)
        Me.button3.TabIndex = 5
        Me.button3.Text = "Ghi ra Clipboard"
        Me.button3.UseVisualStyleBackColor = True
        AddHandler button3.Click, AddressOf Me.button3_Click
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.textBox2)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.comboBox1)
        Me.groupBox1.Controls.Add(Me.button2)
        Me.groupBox1.Controls.Add(Me.button3)
        Me.groupBox1.Controls.Add(Me.pictureFontBox)
        Me.groupBox1.Controls.Add(Me.button1)
        Me.groupBox1.Controls.Add(Me.textBox1)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Location = New System.Drawing.Point(22, 12)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(362, 263)
        Me.groupBox1.TabIndex = 7
        Me.groupBox1.TabStop = False
        '
        'textBox2
        '
        Me.textBox2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.textBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBox2.Location = New System.Drawing.Point(17, 235)
        Me.textBox2.Name = "textBox2"
        Me.textBox2.Size = New System.Drawing.Size(320, 22)
        Me.textBox2.TabIndex = 8
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(185, 64)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(56, 13)
        Me.label2.TabIndex = 7
        Me.label2.Text = "Chọn font:"
        '
        'comboBox1
        '
        Me.comboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboBox1.FormattingEnabled = True
        Me.comboBox1.Location = New System.Drawing.Point(188, 83)
        Me.comboBox1.Name = "comboBox1"
        Me.comboBox1.Size = New System.Drawing.Size(146, 24)
        Me.comboBox1.TabIndex = 6
        AddHandler comboBox1.SelectedIndexChanged, AddressOf Me.comboBox1_SelectedIndexChanged
        AddHandler comboBox1.Click, AddressOf Me.comboBox1_Click
        '
        'GetFontImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 287)
        Me.Controls.Add(Me.groupBox1)
        Me.Name = "GetFontImage"
        Me.Text = "GetFontImage"
        AddHandler Load, AddressOf Me.GetFontImage_Load
        CType(Me.pictureFontBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
