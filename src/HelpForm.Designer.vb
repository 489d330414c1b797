Partial Class HelpForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Finished As System.Windows.Forms.Button
    Friend WithEvents HelpBox As System.Windows.Forms.RichTextBox
    Friend WithEvents HelpDocument As System.Windows.Forms.RichTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Finished = New System.Windows.Forms.Button
        Me.HelpBox = New System.Windows.Forms.RichTextBox
        Me.HelpDocument = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'Finished
        '
        Me.Finished.BackColor = System.Drawing.Color.Red
        Me.Finished.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Finished.ForeColor = System.Drawing.Color.White
        Me.Finished.Location = New System.Drawing.Point(272, 480)
        Me.Finished.Name = "Finished"
        Me.Finished.Size = New System.Drawing.Size(80, 40)
        Me.Finished.TabIndex = 6
        Me.Finished.Text = "Finished"
        '
        'HelpBox
        '
        Me.HelpBox.Location = New System.Drawing.Point(16, -40)
        Me.HelpBox.Name = "HelpBox"
        Me.HelpBox.Size = New System.Drawing.Size(440, 492)
        Me.HelpBox.TabIndex = 0
        Me.HelpBox.Text = ""
        '
        'HelpDocument
        '
        Me.HelpDocument.Location = New System.Drawing.Point(48, 32)
        Me.HelpDocument.Name = "HelpDocument"
        Me.HelpDocument.Size = New System.Drawing.Size(512, 416)
        Me.HelpDocument.TabIndex = 8
        Me.HelpDocument.Text = ""
        '
        'HelpForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(128, Byte))
        Me.ClientSize = New System.Drawing.Size(610, 543)
        Me.Controls.Add(Me.HelpDocument)
        Me.Controls.Add(Me.Finished)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "HelpForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Help"
        Me.ResumeLayout(False)

    End Sub

End Class
