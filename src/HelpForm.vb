Imports System
Imports System.IO
Imports System.Windows.Forms

Public Class HelpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Control code "

    Private Sub HelpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Set window icon.
            Me.Icon = New Icon(RootFileDirectory + "Help.ico")

            Dim HelpFileRead As StreamReader = New StreamReader(RootFileDirectory + "HelpDocument.hlp")
            HelpDocument.Text = HelpFileRead.ReadToEnd
            HelpFileRead.Close()
            HelpBox.Select(0, 0)

        Catch
            Abort("A system file is either missing or corrupted.")
        End Try

    End Sub

    Private Sub Finished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Finished.Click

        ' Send close message.
        DialogResult = DialogResult.OK

    End Sub

#End Region

End Class
