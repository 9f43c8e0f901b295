Namespace HanNomVietDict
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoundCutTool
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
        Me.fileListBox1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'fileListBox1
        '
        Me.fileListBox1.FormattingEnabled = True
        Me.fileListBox1.Location = New System.Drawing.Point(12, 16)
        Me.fileListBox1.Name = "fileListBox1"
        Me.fileListBox1.Pattern = "*.wav"
        Me.fileListBox1.Size = New System.Drawing.Size(133, 303)
        Me.fileListBox1.TabIndex = 0
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(156, 28)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(111, 30)
        Me.button1.TabIndex = 1
        Me.button1.Text = "button1"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, New System.EventHandler(AddressOf Me.button1_Click)
        '
        'SoundCutTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(283, 331)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.fileListBox1)
        Me.Name = "SoundCutTool"
        Me.Text = "SoundCutTool"
        AddHandler Load, New System.EventHandler(AddressOf Me.SoundCutTool_Load)
        Me.ResumeLayout(False)

    End Sub
    Private fileListBox1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Private button1 As System.Windows.Forms.Button
End Class
End Namespace
