''' <summary>
''' Each test starts Form1 as the program does, in a temporary copy of the program's folder, and
''' clicks its buttons. A timer reads and closes every window that opens over it (the licence
''' reminder, MsgBox, Help), as a user would; it never enters a valid key nor ends the program. The
''' Abort window ends the program, so its test runs this assembly as a program of its own.
''' </summary>
<TestFixture>
Public Class JobTests

    ''' <summary>
    ''' Players.dat's first line is this text, then the run counter and a full stop, as WritePlayers
    ''' builds it; counter "3" gives "...version 1.3.".
    ''' </summary>
    Private Const Header As String = "This is the Players file for Poker Performance, version 1."
    ''' <summary>
    ''' One table's four counts in the order games played, first, second and third places; a record
    ''' is a name and four such groups, one per table, and counts 2,1,0,0 show on the ladder as "0 0
    ''' 1 2".
    ''' </summary>
    Private Const NoGames As String = "0,0,0,0,"
    ''' <summary>
    ''' Part of the message expected when UpdateLadder finds no usable game file.
    ''' </summary>
    Private Const NoFile As String = "There is no game file to incorporate."
    Private Folder, OldFolder As String
    Private Main As Form1
    Private WithEvents Closer As Timer
    ' The text of each window that opened over the main window, in order.
    Private Shown As List(Of String)
    ''' <summary>
    ''' Windows Closer_Tick has already dealt with, so one still open at the next tick is not read
    ''' or closed twice.
    ''' </summary>
    Private Handled As List(Of Form)
    ' What a test does in a Licence window before it goes back to the program.
    Private InLicence As Action(Of Licence)

    <SetUp>
    Public Sub CopyProgramFolder()
        OldFolder = Directory.GetCurrentDirectory()
        Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        ' An extension counts if it appears as a substring of the list, so the program finds its
        ' icon, picture, cursor, help and data files in the new folder.
        For Each Name As String In Directory.GetFiles(TestContext.CurrentContext.TestDirectory)
            If ".ico.jpg.cur.hlp.dat".Contains(Path.GetExtension(Name)) Then File.Copy(Name, Path.Combine(Folder, Path.GetFileName(Name)))
        Next
        ' The program and the helpers below open Players.dat, poker.txt and HelpDocument.hlp by
        ' bare name, so the temporary folder must be the current directory; a child process
        ' started later inherits it too.
        Directory.SetCurrentDirectory(Folder)
        ' Each test is a new run of the program, which starts with games allowed.
        AddDisabled = False
        Shown = New List(Of String)
        Handled = New List(Of Form)
        InLicence = Nothing
        ' Windows Forms timers tick through the message loop, so Closer acts while the program
        ' waits on a window it has opened.
        Closer = New Timer With {.Interval = 50}
        Closer.Start()
    End Sub

    <TearDown>
    Public Sub RemoveFolder()
        ' The timer stops first so no tick runs against a form being disposed.
        Closer.Stop()
        If Main IsNot Nothing Then Main.Dispose()
        Main = Nothing
        ' The old directory is restored first so the temporary folder is not the current directory
        ' when it and every file in it are deleted.
        Directory.SetCurrentDirectory(OldFolder)
        Directory.Delete(Folder, True)
    End Sub

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        ' OpenForms is copied to an array because closing a window inside the loop changes that
        ' collection.
        For Each Window As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If TypeOf Window Is Form1 OrElse Handled.Contains(Window) Then Continue For
            Handled.Add(Window)
            If TypeOf Window Is Licence Then
                Dim Reminder As Licence = DirectCast(Window, Licence)
                ' The reminder's text is recorded before the test's hook runs, so Shown holds what
                ' the window first said.
                Shown.Add(Reminder.Instruction2.Text)
                If InLicence IsNot Nothing Then InLicence(Reminder)
                ' Goes back to the program with no key entered.
                Reminder.ReturnBack.PerformClick()
            ElseIf TypeOf Window Is HelpForm Then
                Shown.Add(DirectCast(Window, HelpForm).HelpDocument.Text)
                DirectCast(Window, HelpForm).Finished.PerformClick()
            Else
                ' A MsgBox keeps its text in a field of its own form.
                Shown.Add(String.Join("|", From Field In Window.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                           Where Field.FieldType Is GetType(String) Select CStr(Field.GetValue(Window))))
                ' Closing acts as the user dismissing the message; the reflected fields come
                ' joined in no set order, so the tests match them only with Contains.
                Window.Close()
            End If
        Next
    End Sub

    Private Sub Start()
        ' Disposing the previous Form1 lets a test start the program again as a new run, which
        ' reads Players.dat afresh.
        If Main IsNot Nothing Then Main.Dispose()
        Main = New Form1
        ' Showing Form1 runs its startup: in these tests the counter in Players.dat rises by one
        ' and the licence reminder opens and is closed by Closer before Show returns.
        Main.Show()
    End Sub

    Private Sub WritePlayers(ByVal Counter As String, ByVal ParamArray Records() As String)
        ' Every line, header included, is encrypted and put in double quotes; WritePlayers("1")
        ' writes only the header with counter 1.
        File.WriteAllLines("Players.dat", {Header & Counter & "."}.Concat(Records).Select(Function(Line) """" & EncryptString(Line) & """"))
    End Sub

    Private Function ReadPlayers() As String()
        ' Undoes WritePlayers so assertions compare plain lines, header first.
        Return File.ReadAllLines("Players.dat").Select(Function(Line) DecryptString(Line).Trim(""""c)).ToArray()
    End Function

    ''' <summary>Amy, Bob and Cat-Ann place first to third; Amy to Hal take the seats.</summary>
    Private Sub WriteGame(ByVal BuyIn As String, Optional ByVal Seats As Integer = 8)
        ' The summary claims 8 players whatever Seats is, so a smaller Seats gives a file whose
        ' seat lines fall short of that count.
        Dim Lines As New List(Of String) From {"Tournament 1 summary", "Buy-In: $" & BuyIn, "8 players",
            "1st place - Amy - won", "2nd place - Bob - won", "3rd place - Cat-Ann - won"}
        Dim Names() As String = {"Amy", "Bob", "Cat-Ann", "Dan", "Eve", "Fay", "Gus", "Hal"}
        For Seat As Integer = 1 To Seats
            Lines.Add("Seat " & Seat & ": " & Names(Seat - 1) & " (1500)")
        Next
        File.WriteAllLines("poker.txt", Lines)
    End Sub

    ''' <summary>The ladder's lines as "No3 No2 No1 Played Dollars Name".</summary>
    Private Function Ladder() As String()
        ' Ladder items are tab-separated; tabs become spaces and the ends are trimmed so each line
        ' compares as one string.
        Return Main.DisplayBox.Items.Cast(Of String).Select(Function(Item) Item.Replace(vbTab, " ").Trim()).ToArray()
    End Function

    <Test>
    Public Sub StartListsPlayersByNameAndRaisesTheCounter()
        ' Records are out of name order on disk; the ladder must sort them by name, and the start
        ' must raise the counter from 3 to 4 while leaving the records unchanged.
        Dim Records() As String = {"Zed,1," & NoGames & NoGames & NoGames & "0,0,0,", "Amy,2,1,0,0," & NoGames & NoGames & NoGames}
        WritePlayers("3", Records)
        Start()
        Assert.That(Ladder(), [Is].EqualTo({"0 0 1 2 40 Amy", "0 0 0 1 0 Zed"}))
        Assert.That(ReadPlayers(), [Is].EqualTo({Header & "4."}.Concat(Records)))
        Dim Raw As String = File.ReadAllText("Players.dat")
        ' Neither the header nor a name may appear in the raw file, so the lines are stored
        ' encrypted.
        Assert.That(Raw, Does.Not.Contain("Players").And.Not.Contain("Amy"))
    End Sub

    <Test>
    Public Sub LicenceReminderOpensBeforeTheMainWindow()
        WritePlayers("4")
        Start()
        ' Only the reminder has opened by the time Start returns; counter 4 makes this the 5th
        ' run.
        Assert.That(Shown, Has.Count.EqualTo(1))
        Assert.That(Shown(0), Does.StartWith("You are about to run Poker Performance for the 5th time"))
        WritePlayers("0")
        Start()
        Assert.That(Shown(1), Does.StartWith("This is the first time you have run Poker Performance."))
    End Sub

    <Test>
    Public Sub ReminderCountsWithOrdinalSuffixes()
        ' The timer is stopped so these Licence windows stay open to be read, and the values they
        ' use are set directly before each is made.
        Closer.Stop()
        RootFileDirectory = Folder & Path.DirectorySeparatorChar
        LicenceButtonPressed = False
        For Each Ordinal As String In {"2nd", "3rd", "4th", "11th", "12th", "13th", "21st", "22nd", "111th"}
            ' Val reads the leading digits, so "111th" gives 111 and each case checks the suffix
            ' written back, including 11th to 13th.
            AccessNo = CInt(Val(Ordinal))
            Using Reminder As New Licence
                Reminder.Show()
                Assert.That(Reminder.Instruction2.Text, Does.StartWith("You are about to run Poker Performance for the " & Ordinal & " time."))
            End Using
        Next
    End Sub

    <Test>
    Public Sub KingSwitchesTablesThenAllTablesTogether()
        ' Each record has games at one table only; each ValueType click moves to the next table,
        ' the fifth shows all tables summed and the sixth wraps back to the first.
        WritePlayers("1", "Amy,2,1,0,0," & NoGames & NoGames & "1,0,1,0,",
                     "Bob,0,0,0,0,1,1,0,0," & NoGames & NoGames,
                     "Cat," & NoGames & NoGames & "1,0,0,1," & NoGames)
        Start()
        Assert.That(Ladder(), [Is].EqualTo({"0 0 1 2 40 Amy"}))
        Main.ValueType.PerformClick()
        ' One first place is worth 40 at the first table but 120 at the second; the third table's
        ' single third place gives 80 and the fourth table's second place 240.
        Assert.That(Ladder(), [Is].EqualTo({"0 0 1 1 120 Bob"}))
        Main.ValueType.PerformClick()
        Assert.That(Ladder(), [Is].EqualTo({"1 0 0 1 80 Cat"}))
        Main.ValueType.PerformClick()
        Assert.That(Ladder(), [Is].EqualTo({"0 1 0 1 240 Amy"}))
        Main.ValueType.PerformClick()
        ' Summed, the first record has 3 games, one first and one second place, and 40 + 240 = 280
        ' dollars; a player with no games at a table is absent from that table's ladder.
        Assert.That(Ladder(), [Is].EqualTo({"0 1 1 3 280 Amy", "0 0 1 1 120 Bob", "1 0 0 1 80 Cat"}))
        Main.ValueType.PerformClick()
        Assert.That(Ladder(), [Is].EqualTo({"0 0 1 2 40 Amy"}))
    End Sub

    <Test>
    Public Sub AceOrdersByNameThenDollarsThenGames()
        WritePlayers("1", "Cat,4,0,1,0," & NoGames & NoGames & NoGames,
                     "Amy,2,0,0,1," & NoGames & NoGames & NoGames,
                     "Bob,3,1,0,0," & NoGames & NoGames & NoGames)
        Start()
        Dim Names = Function() Ladder().Select(Function(Line) Line.Split(" "c).Last()).ToArray()
        Assert.That(Names(), [Is].EqualTo({"Amy", "Bob", "Cat"}))
        Main.OrderType.PerformClick()
        ' By dollars the record with a first place leads, then the second place, then the third.
        Assert.That(Names(), [Is].EqualTo({"Bob", "Cat", "Amy"}))
        Main.OrderType.PerformClick()
        ' By games played: 4, then 3, then 2; a fourth click returns to name order.
        Assert.That(Names(), [Is].EqualTo({"Cat", "Bob", "Amy"}))
        Main.OrderType.PerformClick()
        Assert.That(Names(), [Is].EqualTo({"Amy", "Bob", "Cat"}))
    End Sub

    <Test>
    Public Sub QueenAddsAGameFromPokerTxt()
        ' Names read from poker.txt keep the space before the next "-" or "(".
        WritePlayers("2", "Amy ,1,0,0,0," & NoGames & NoGames & NoGames, "Zed ,1,0,0,0," & NoGames & NoGames & NoGames)
        Start()
        ' Buy-in 10 chooses the first table.
        WriteGame("10")
        Main.UpdateLadder.PerformClick()
        Dim Players() As String = ReadPlayers()
        ' Adding a game leaves the counter where Start put it.
        Assert.That(Players(0), [Is].EqualTo(Header & "3."))
        Assert.That(Players(1), [Is].EqualTo("Amy ,2,1,0,0," & NoGames & NoGames & NoGames))
        Assert.That(Players(2), [Is].EqualTo("Zed ,1,0,0,0," & NoGames & NoGames & NoGames))
        ' New players follow the existing records, starting from seat 2, each with one game and
        ' any place taken; one known player out of eight seats gives 7 new lines, plus two old and
        ' the header, 10 in all.
        Assert.That(Players(3), [Is].EqualTo("Bob ,1,0,1,0," & NoGames & NoGames & NoGames))
        Assert.That(Players, Has.Length.EqualTo(10).And.Contains("Hal ,1,0,0,0," & NoGames & NoGames & NoGames))
        Assert.That(File.Exists("poker.txt"), [Is].False)
        ' At the first table first, second and third place give 40, 24 and 16 dollars.
        Assert.That(Ladder().Take(3), [Is].EqualTo({"0 0 1 2 40 Amy", "0 1 0 1 24 Bob", "1 0 0 1 16 Cat-Ann"}))
        Assert.That(Shown, Has.Count.EqualTo(1))
    End Sub

    <Test>
    Public Sub BuyInChoosesTheTable()
        WritePlayers("1")
        Start()
        ' The expected record has one game and one first place in each of tables 2 to 4 and none
        ' in table 1, so none of these buy-ins chooses the first table.
        For Each BuyIn As String In {"30", "50", "20"}
            WriteGame(BuyIn)
            Main.UpdateLadder.PerformClick()
        Next
        Assert.That(ReadPlayers()(1), [Is].EqualTo("Amy ," & NoGames & "1,1,0,0,1,1,0,0,1,1,0,0,"))
        ' The ladder then shows table 4, where one first place is worth 400.
        Assert.That(TableValue, [Is].EqualTo(4))
        Assert.That(Ladder()(0), [Is].EqualTo("0 0 1 1 400 Amy"))
    End Sub

    <Test>
    Public Sub MissingOrShortGameFileChangesNothing()
        WritePlayers("1", "Amy ,1,0,0,0," & NoGames & NoGames & NoGames)
        Start()
        Dim Before As String = File.ReadAllText("Players.dat")
        ' No poker.txt exists at this click.
        Main.UpdateLadder.PerformClick()
        WriteGame("10", 7)
        Main.UpdateLadder.PerformClick()
        ' The reminder plus one no-file message per click, with Players.dat byte for byte the same
        ' and the short poker.txt left in place.
        Assert.That(Shown, Has.Count.EqualTo(3))
        Assert.That(Shown(1), Does.Contain(NoFile))
        Assert.That(Shown(2), Does.Contain(NoFile))
        Assert.That(File.ReadAllText("Players.dat"), [Is].EqualTo(Before))
        Assert.That(File.Exists("poker.txt"), [Is].True)
    End Sub

    <Test>
    Public Sub TwentyFirstStartCannotAddGames()
        ' Start raises 19 to 20 and adding still works on that run: the header and eight players
        ' make 9 lines.
        WritePlayers("19")
        Start()
        WriteGame("10")
        Main.UpdateLadder.PerformClick()
        Assert.That(ReadPlayers(), Has.Length.EqualTo(9))
        ' The 21st run refuses the game, keeping both Players.dat and poker.txt.
        Start()
        Dim Before As String = File.ReadAllText("Players.dat")
        WriteGame("10")
        Main.UpdateLadder.PerformClick()
        Assert.That(Shown.Last(), Does.Contain("You will no longer be able to add any more games until you buy a licence."))
        Assert.That(File.ReadAllText("Players.dat"), [Is].EqualTo(Before))
        Assert.That(File.Exists("poker.txt"), [Is].True)
    End Sub

    <Test>
    Public Sub JackShowsTheHelpDocument()
        WritePlayers("1")
        Start()
        Main.Help.PerformClick()
        ' Carriage returns are removed from both texts so differing newline styles don't matter.
        Assert.That(Shown.Last().Replace(vbCr, ""), [Is].EqualTo(File.ReadAllText("HelpDocument.hlp").Replace(vbCr, "")))
    End Sub

    <Test>
    Public Sub KeyOpensTheLicenceWindowAndRefusesWrongKeys()
        WritePlayers("5")
        Start()
        Dim Errors As New List(Of String)
        ' Set after Start, so it acts only on the window the Key button opens; it tries two wrong
        ' keys and records the error each time the window stays open.
        InLicence = Sub(Window)
                        For Each Key As String In {"", "wrong"}
                            Window.KeyCode.Text = Key
                            Window.SubmitButton.PerformClick()
                            If Window.Visible Then Errors.Add(Window.ErrorLabel.Text)
                        Next
                    End Sub
        Main.Key.PerformClick()
        ' Key reports run 6, which Start raised from 5, and the counter does not rise again.
        Assert.That(Shown.Last(), Does.StartWith("So far you have run Poker Performance 6 times."))
        Assert.That(Errors, [Is].EqualTo({"Sorry, but that is not a valid Licence Key.", "Sorry, but that is not a valid Licence Key."}))
        Assert.That(ReadPlayers()(0), [Is].EqualTo(Header & "6."))
        Assert.That(Main.Key.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub PurchaseOpensTheBrowserAtPayPal()
        WritePlayers("1")
        Dim Output As New StringWriter
        Dim OldOutput As TextWriter = Console.Out
        ' Set before Start, so Purchase is pressed in the startup reminder.
        InLicence = Sub(Window) Window.Purchase.PerformClick()
        ' InternetExplorer.Navigate writes its address to standard output, so that is captured;
        ' Finally restores the old writer even if Start throws.
        Console.SetOut(Output)
        Try
            Start()
        Finally
            Console.SetOut(OldOutput)
        End Try
        Assert.That(Output.ToString(), Does.Contain("http://www.paypal.com/"))
    End Sub

    <Test>
    Public Sub TenShowsAndHidesTheExitDoor()
        WritePlayers("1")
        Start()
        ' Each ExitDoor click toggles whether LeaveDoor is shown.
        Main.ExitDoor.PerformClick()
        Assert.That(Main.LeaveDoor.Visible, [Is].True)
        Main.ExitDoor.PerformClick()
        Assert.That(Main.LeaveDoor.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub MissingPlayersFileOpensTheAbortWindowWhichEndsTheProgram()
        File.Delete("Players.dat")
        ' The child runs this test assembly, with Main in AbortProgram, in the inherited current
        ' directory that lacks Players.dat; its output is redirected to be read.
        Using Child As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(JobTests).Assembly.Location & """") With {
                                                   .UseShellExecute = False, .RedirectStandardOutput = True})
            ' A child that never ends fails the test after 60 seconds instead of hanging it.
            Assert.That(Child.WaitForExit(60000), [Is].True)
            ' Exactly one line: the Abort message written once.
            Assert.That(Child.StandardOutput.ReadToEnd(), [Is].EqualTo("A system file is either missing or corrupted." & Environment.NewLine))
        End Using
        ' Aborting must not create a new Players.dat.
        Assert.That(File.Exists("Players.dat"), [Is].False)
    End Sub

End Class

''' <summary>
''' The program that the Abort window's test runs: Form1 started as the program does, each window
''' over it closed as by its close box, and each Abort message written out.
''' </summary>
Module AbortProgram
    Sub Main()
        ' Unlike the fixture's Closer, every window other than Form1 is closed outright, with no
        ' button pressed.
        Dim Closer As New Timer With {.Interval = 50}
        AddHandler Closer.Tick, Sub()
                                    For Each Window As Form In Application.OpenForms.Cast(Of Form).Where(Function(Open) Not TypeOf Open Is Form1).ToArray()
                                        ' The Abort message goes to standard output before the
                                        ' window closes; the parent test reads it there.
                                        If TypeOf Window Is AbortForm Then Console.WriteLine(DirectCast(Window, AbortForm).Message.Text)
                                        Window.Close()
                                    Next
                                End Sub
        Closer.Start()
        Dim Program As New Form1
        Program.Show()
    End Sub
End Module
