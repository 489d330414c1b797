Partial Class Form1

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
    Friend WithEvents ExitDoor As System.Windows.Forms.Button
    Friend WithEvents LeaveDoor As System.Windows.Forms.Button
    Friend WithEvents OrderPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ValuePicture As System.Windows.Forms.PictureBox
    Friend WithEvents DisplayBox As System.Windows.Forms.ListBox
    Friend WithEvents OrderType As System.Windows.Forms.Button
    Friend WithEvents ValueType As System.Windows.Forms.Button
    Friend WithEvents Help As System.Windows.Forms.Button
    Friend WithEvents UpdateLadder As System.Windows.Forms.Button
    Friend WithEvents Key As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.OrderType = New System.Windows.Forms.Button
        Me.ValueType = New System.Windows.Forms.Button
        Me.UpdateLadder = New System.Windows.Forms.Button
        Me.Help = New System.Windows.Forms.Button
        Me.ExitDoor = New System.Windows.Forms.Button
        Me.LeaveDoor = New System.Windows.Forms.Button
        Me.OrderPicture = New System.Windows.Forms.PictureBox
        Me.ValuePicture = New System.Windows.Forms.PictureBox
        Me.DisplayBox = New System.Windows.Forms.ListBox
        Me.Key = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'OrderType
        '
        Me.OrderType.Location = New System.Drawing.Point(200, 440)
        Me.OrderType.Name = "OrderType"
        Me.OrderType.Size = New System.Drawing.Size(72, 96)
        Me.OrderType.TabIndex = 0
        '
        'ValueType
        '
        Me.ValueType.Location = New System.Drawing.Point(280, 440)
        Me.ValueType.Name = "ValueType"
        Me.ValueType.Size = New System.Drawing.Size(72, 96)
        Me.ValueType.TabIndex = 1
        '
        'UpdateLadder
        '
        Me.UpdateLadder.Location = New System.Drawing.Point(360, 440)
        Me.UpdateLadder.Name = "UpdateLadder"
        Me.UpdateLadder.Size = New System.Drawing.Size(72, 96)
        Me.UpdateLadder.TabIndex = 2
        '
        'Help
        '
        Me.Help.Location = New System.Drawing.Point(440, 440)
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(72, 96)
        Me.Help.TabIndex = 3
        '
        'ExitDoor
        '
        Me.ExitDoor.Location = New System.Drawing.Point(520, 440)
        Me.ExitDoor.Name = "ExitDoor"
        Me.ExitDoor.Size = New System.Drawing.Size(64, 96)
        Me.ExitDoor.TabIndex = 4
        '
        'LeaveDoor
        '
        Me.LeaveDoor.Location = New System.Drawing.Point(704, 392)
        Me.LeaveDoor.Name = "LeaveDoor"
        Me.LeaveDoor.Size = New System.Drawing.Size(64, 152)
        Me.LeaveDoor.TabIndex = 5
        Me.LeaveDoor.Visible = False
        '
        'OrderPicture
        '
        Me.OrderPicture.Location = New System.Drawing.Point(608, 200)
        Me.OrderPicture.Name = "OrderPicture"
        Me.OrderPicture.Size = New System.Drawing.Size(40, 40)
        Me.OrderPicture.TabIndex = 7
        Me.OrderPicture.TabStop = False
        '
        'ValuePicture
        '
        Me.ValuePicture.Location = New System.Drawing.Point(616, 248)
        Me.ValuePicture.Name = "ValuePicture"
        Me.ValuePicture.Size = New System.Drawing.Size(24, 24)
        Me.ValuePicture.TabIndex = 10
        Me.ValuePicture.TabStop = False
        '
        'DisplayBox
        '
        Me.DisplayBox.BackColor = System.Drawing.Color.SeaGreen
        Me.DisplayBox.ForeColor = System.Drawing.Color.Gold
        Me.DisplayBox.Location = New System.Drawing.Point(248, 152)
        Me.DisplayBox.Name = "DisplayBox"
        Me.DisplayBox.Size = New System.Drawing.Size(336, 160)
        Me.DisplayBox.TabIndex = 11
        '
        'Key
        '
        Me.Key.BackColor = System.Drawing.Color.Black
        Me.Key.Location = New System.Drawing.Point(24, 512)
        Me.Key.Name = "Key"
        Me.Key.Size = New System.Drawing.Size(64, 24)
        Me.Key.TabIndex = 665
        Me.Key.Visible = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 551)
        Me.Controls.Add(Me.Key)
        Me.Controls.Add(Me.DisplayBox)
        Me.Controls.Add(Me.ValuePicture)
        Me.Controls.Add(Me.OrderPicture)
        Me.Controls.Add(Me.LeaveDoor)
        Me.Controls.Add(Me.ExitDoor)
        Me.Controls.Add(Me.Help)
        Me.Controls.Add(Me.UpdateLadder)
        Me.Controls.Add(Me.ValueType)
        Me.Controls.Add(Me.OrderType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poker Performance"
        Me.ResumeLayout(False)

    End Sub

End Class
