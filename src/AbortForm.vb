Option Strict Off
Option Explicit On

Public Class AbortForm
    Inherits System.Windows.Forms.Form
    Private Sub AbortForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' RootFileDirectory must end with a path separator, since file names are appended
            ' directly.
            Me.Icon = New Icon(RootFileDirectory & "Abort.ico")
            Me.PictureBox.Image = Image.FromFile(RootFileDirectory & "Abort.jpg")
            ' Set last, so a missing file ends the program before this message appears.
            Me.Message.Text = AbortMessage
        Catch ex As Exception
            'Trap any errors that may occur when the form loads
            MsgBox("A system file is either missing or corrupted. The Poker Performance is having to stop.")
            End
        End Try
    End Sub

    Private Sub Terminate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Terminate.Click
        'Terminates program when user clicks on Terminate button
        End
    End Sub
End Class
