Option Strict Off
Option Explicit On

Partial Class AbortForm
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Message As System.Windows.Forms.TextBox
	Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
	Friend WithEvents Terminate As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.PictureBox = New System.Windows.Forms.PictureBox
		Me.Message = New System.Windows.Forms.TextBox
		Me.Terminate = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'PictureBox
		'
		Me.PictureBox.Location = New System.Drawing.Point(0, 0)
		Me.PictureBox.Name = "PictureBox"
		Me.PictureBox.Size = New System.Drawing.Size(600, 432)
		Me.PictureBox.TabIndex = 0
		Me.PictureBox.TabStop = False
		'
		'Message
		'
		Me.Message.Location = New System.Drawing.Point(200, 216)
		Me.Message.Name = "Message"
		Me.Message.Size = New System.Drawing.Size(208, 20)
		Me.Message.TabIndex = 1
		Me.Message.TabStop = False
		Me.Message.Text = ""
		'
		'Terminate
		'
		Me.Terminate.BackColor = System.Drawing.Color.Red
		Me.Terminate.ForeColor = System.Drawing.Color.White
		Me.Terminate.Location = New System.Drawing.Point(240, 288)
		Me.Terminate.Name = "Terminate"
		Me.Terminate.Size = New System.Drawing.Size(120, 40)
		Me.Terminate.TabIndex = 2
		Me.Terminate.Text = "Finished"
		'
		'AbortForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(600, 429)
		Me.Controls.Add(Me.Terminate)
		Me.Controls.Add(Me.Message)
		Me.Controls.Add(Me.PictureBox)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Name = "AbortForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Abort"
		Me.ResumeLayout(False)

	End Sub
End Class
