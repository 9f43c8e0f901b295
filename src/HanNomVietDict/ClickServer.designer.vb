Namespace HanNomVietDict
Partial Class ClickServer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Private WithEvents popupBrowser As System.Windows.Forms.WebBrowser
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents toolStripClk As System.Windows.Forms.ToolStrip
    Private WithEvents toolStripButton2 As System.Windows.Forms.ToolStripButton
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClickServer))
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.popupBrowser = New System.Windows.Forms.WebBrowser
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.toolStripClk = New System.Windows.Forms.ToolStrip
        Me.toolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.groupBox1.SuspendLayout()
        Me.toolStripClk.SuspendLayout()
        Me.SuspendLayout()
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(6, 6)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(283, 20)
        Me.Text1.TabIndex = 0
        Me.Text1.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Chu Nom Minh U", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(10, 57)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(252, 32)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        '
        'popupBrowser
        '
        Me.popupBrowser.Location = New System.Drawing.Point(5, 13)
        Me.popupBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.popupBrowser.Name = "popupBrowser"
        Me.popupBrowser.Size = New System.Drawing.Size(282, 330)
        Me.popupBrowser.TabIndex = 2
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.popupBrowser)
        Me.groupBox1.Controls.Add(Me.RichTextBox1)
        Me.groupBox1.Location = New System.Drawing.Point(2, 18)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(293, 348)
        Me.groupBox1.TabIndex = 4
        Me.groupBox1.TabStop = False
        '
        'toolStripClk
        '
        Me.toolStripClk.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripButton2})
        Me.toolStripClk.Location = New System.Drawing.Point(0, 0)
        Me.toolStripClk.Name = "toolStripClk"
        Me.toolStripClk.Size = New System.Drawing.Size(296, 25)
        Me.toolStripClk.TabIndex = 5
        Me.toolStripClk.Text = "toolStrip2"
        '
        'toolStripButton2
        '
        Me.toolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButton2.Image = Global.HanNomVietDict.Properties.Resources.Close
        Me.toolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButton2.Name = "toolStripButton2"
        Me.toolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.toolStripButton2.Text = "toolStripButton1"
        '
        'ClickServer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(296, 367)
        Me.Controls.Add(Me.toolStripClk)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.Text1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(152, 117)
        Me.Name = "ClickServer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Hue ClickSee Server"
        Me.TopMost = True
        Me.groupBox1.ResumeLayout(False)
        Me.toolStripClk.ResumeLayout(False)
        Me.toolStripClk.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
