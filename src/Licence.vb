Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports SHDocVw
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Licence dialog that tells the user how many runs have been used, accepts a licence code and,
''' once the code matches, rewrites the players file and sets the global licence flags before
''' closing.
''' </summary>
Public Class Licence

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Fields "

    ''' <summary>
    ''' Holds the browser window started by Purchase_Click. WithEvents allows handlers to bind to
    ''' its events, and each click replaces the previous reference with a new instance.
    ''' </summary>
    Public WithEvents Explorer As InternetExplorer

#End Region

#Region " Control code "

    ''' <summary>
    ''' All dialog text is built from the globals AccessNo and LicenceButtonPressed. Any failure,
    ''' such as the icon or button image missing from RootFileDirectory, goes to Abort rather than
    ''' showing a half-built form.
    ''' </summary>
    Private Sub LicenceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Set window icon.
            Me.Icon = New Icon(RootFileDirectory + "Licence.ico")
            ' Set the button image
            Purchase.Image = Image.FromFile(RootFileDirectory + "Purchase.jpg")
            ThanksLabel.Text = "Thank you for your interest in the Poker Performance."
            Instruction1.Text = "Poker Performance is shareware which means that you will only be able to add tournaments the first twenty" + ChrW(10) + "times that it is run. After this it needs to be purchased before you will be able to add any more tournaments."
            ' The first run gets its own wording before LicenceButtonPressed is checked. When the
            ' dialog is opened from the button, the count is reported as past runs; otherwise it
            ' is shown as an ordinal for the run about to start.
            If AccessNo = 1 Then
                Instruction2.Text = "This is the first time you have run Poker Performance." + ChrW(10) + ChrW(10) + "Once you have purchased Poker Performance you will be sent a Licence Code, via email, which should be entered below: -"
            ElseIf LicenceButtonPressed = True Then
                Instruction2.Text = "So far you have run Poker Performance " + Convert.ToString(AccessNo) + " times." + ChrW(10) + ChrW(10) + "Once you have purchased Poker Performance you will be sent " + "a Licence Code, via email, which should be entered below: -"
            Else
                Dim TextForAccess As String
                Dim AccessString As String
                ' Numbers ending in 11, 12 or 13 always take "th", so 111 gives "111th" and 112
                ' gives "112th". For all other numbers the last digit decides: 21 gives "21st",
                ' 102 gives "102nd" and 40 gives "40th".
                If AccessNo Mod 100 = 11 Or AccessNo Mod 100 = 12 Or AccessNo Mod 100 = 13 Then
                    AccessString = "th"
                Else
                    AccessString = Convert.ToString(AccessNo)
                    If AccessString.Length > 1 Then
                        ' Removing every character but the last leaves only the final decimal
                        ' digit, for example "1" from "21".
                        AccessString = AccessString.Remove(0, AccessString.Length - 1)
                    End If
                    If AccessString = "1" Then
                        AccessString = "st"
                    ElseIf AccessString = "2" Then
                        AccessString = "nd"
                    ElseIf AccessString = "3" Then
                        AccessString = "rd"
                    Else
                        AccessString = "th"
                    End If
                End If
                TextForAccess = Convert.ToString(AccessNo) + AccessString
                Instruction2.Text = "You are about to run Poker Performance for the " + TextForAccess + " time." + ChrW(10) + ChrW(10) + "Once you have purchased Poker Performance " + "you will be sent a Licence Code, via email, which should be entered below: -"
            End If
            ' ChrW(163) is the pound sign, placed in front of the amount.
            Instruction3.Text = "To purchase Poker Performance you will need a PayPal account, see www.paypal.com for details. From your PayPal account, please pay " + ChrW(163) + "10 to sales@vendor.example."
            Instruction4.Text = "If this is a problem, please email support@vendor.example so that an alternative payment method can be found."
            Instruction5.Text = "Please press the button below to go to Poker Performance: -"

        Catch
            Abort("A system file is either missing or corrupted.")
        End Try

    End Sub

    ''' <summary>
    ''' The typed code is compared with a fixed string. Only a match writes the file and sets the
    ''' flags; anything else just shows an error.
    ''' </summary>
    Private Sub SubmitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubmitButton.Click

        Try

            ' I do not really care if anyone breaks this - fingers are crossed!
            If KeyCode.Text = "h9slb3" Then

                ' Opening file number 1 in Output mode truncates the players file. An encrypted
                ' header line is written first, followed by one encrypted line per player.
                FileOpen(1, PlayersFileName, OpenMode.Output)
                Dim LineText As String = "This is the Players file for Poker Performance, version 1.h9slb3."
                Dim WriteLoop As Integer
                WriteLine(1, EncryptString(LineText))
                For WriteLoop = 0 To NoOfPlayers - 1
                    ' Each player's line holds the name, then Played, No1, No2 and No3 for each of
                    ' the four tables, giving 17 comma-separated fields with a trailing comma.
                    LineText = PlayersLadder(WriteLoop).Name + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue1.Played) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue1.No1) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue1.No2) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue1.No3) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue2.Played) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue2.No1) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue2.No2) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue2.No3) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue3.Played) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue3.No1) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue3.No2) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue3.No3) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue4.Played) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue4.No1) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue4.No2) + "," + Convert.ToString(PlayersLadder(WriteLoop).TableValue4.No3) + ","
                    WriteLine(1, EncryptString(LineText))
                Next
                FileClose(1)

                ' The flags are set only after the file has been written and closed. Setting
                ' DialogResult then closes the modal dialog.
                ValidLicence = True
                AddDisabled = False
                DialogResult = DialogResult.OK

            Else
                ' The dialog stays open, so the user can try another code.
                ErrorLabel.Text = "Sorry, but that is not a valid Licence Key."
            End If

        Catch
            Abort("A system file is either missing or corrupted.")
        End Try


    End Sub

    ''' <summary>
    ''' Each click opens a new, visible browser window on the payment site.
    ''' </summary>
    Private Sub Purchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Purchase.Click

        ' Initialise the web browser
        Explorer = New InternetExplorer
        Explorer.Visible = True
        Explorer.Navigate("http://www.paypal.com/")

    End Sub

    Private Sub ReturnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReturnBack.Click

        ' This closes the dialog with OK as well, so DialogResult alone does not show whether a
        ' code was accepted; ValidLicence is set only by a matching code.
        DialogResult = DialogResult.OK

    End Sub

#End Region

End Class
