' Stand-in for the SHDocVw COM web browser (Internet Explorer), which cannot be had here.
' It opens no browser: Navigate only writes the address it was asked to show to standard output.
' Namespace SHDocVw comes from the project's root namespace.
Public Class InternetExplorer

    Public Property Visible As Boolean

    Public Sub Navigate(ByVal URL As String)
        Console.WriteLine(URL)
    End Sub

End Class
