Partial Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '******************************************************************************
    'Data used to initialise the program
    '******************************************************************************
    Private Sub Initialise()
        ' Files are looked up in the current working directory, not necessarily the program's
        ' folder. The first missing or unreadable image or cursor stops the rest of the setup and
        ' calls Abort.
        Try
            'Get the root file directory of the program
            RootFileDirectory = System.IO.Directory.GetCurrentDirectory & System.IO.Path.DirectorySeparatorChar
            'Put the icon on the top bar
            Me.Icon = New Icon(RootFileDirectory & "Poker.ico")
            'Load the background picture of the board
            Me.BackgroundImage = System.Drawing.Image.FromFile(RootFileDirectory & "Background.jpg")
            'Put the button pictures on the board
            Me.OrderType.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Ace.jpg")
            Me.ValueType.Image = System.Drawing.Image.FromFile(RootFileDirectory & "King.jpg")
            Me.UpdateLadder.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Queen.jpg")
            Me.Help.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Jack.jpg")
            Me.ExitDoor.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Ten.jpg")
            Me.LeaveDoor.Image = System.Drawing.Image.FromFile(RootFileDirectory & "ExitDoor.jpg")
            'Load the various pictures
            Me.OrderPicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Alphabet.jpg")
            'Load the cursor type for the various functions
            Dim Cursorfilename As String = (RootFileDirectory & "BuyIn.cur")
            Me.ValueType.Cursor = New System.Windows.Forms.Cursor(Cursorfilename)
            Cursorfilename = (RootFileDirectory & "Order.cur")
            Me.OrderType.Cursor = New System.Windows.Forms.Cursor(Cursorfilename)
            Cursorfilename = (RootFileDirectory & "addGame.cur")
            Me.UpdateLadder.Cursor = New System.Windows.Forms.Cursor(Cursorfilename)
            Cursorfilename = (RootFileDirectory & "Help.cur")
            Me.Help.Cursor = New System.Windows.Forms.Cursor(Cursorfilename)
            Cursorfilename = (RootFileDirectory & "Exit.cur")
            Me.ExitDoor.Cursor = New System.Windows.Forms.Cursor(Cursorfilename)
            Cursorfilename = (RootFileDirectory & "Bye.cur")
            Me.LeaveDoor.Cursor = New System.Windows.Forms.Cursor(Cursorfilename)

            'Set the initial Table Value and Ordering.
            TableValue = 1
            AlphabeticalOrder = 1
        Catch
            Abort("A system file is either missing or corrupted.")
        End Try
    End Sub

    'This sub is needed to check the licence agreement of the software
    Private Sub CheckLicence()
        Try
            'Load the player file
            PlayersFileName = (RootFileDirectory & "Players.dat")
            ' Needs RootFileDirectory from Initialise. PlayersFileName set here is used later by
            ' ReadPlayersFile and UpdateLicence. File number 1 is shared by all file code in this
            ' form, so only one file may be open at a time.
            FileOpen(1, PlayersFileName, OpenMode.Input)

            AccessNo = 0
            ' The decrypted header reads "This is the Players file for Poker Performance, version
            ' 1.<n>.". The text between the first and second full stops is the start counter or
            ' the licence marker; for "version 1.7." this leaves "7".
            Dim Version As String = DecryptString(LineInput(1))
            Dim pos As Integer = Version.IndexOf(".") + 1
            Version = Version.Remove(0, pos)
            pos = Version.IndexOf(".")
            Version = Version.Remove(pos, Version.Length - pos)
            validLicence = False
            LicenceButtonPressed = False
            If Version = "h9slb3" Then
                validLicence = True
                Me.Key.Visible = False
            Else
                'Not a valid licence... invisible button to licence script added.
                AccessNo = CInt(Version)
                ' Each start counts once, because UpdateLicence writes the raised value back at
                ' the end of Form1_Load. A stored 20 becomes 21 here, which is the first start
                ' that blocks adding games.
                AccessNo = AccessNo + 1
                If AccessNo > 20 Then
                    AddDisabled = True
                End If
                Me.Key.Visible = True
                Me.Key.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Licence.jpg")
            End If

            'Close the Player file
            FileClose(1)

            'Catch any errors in the above and for various reasons close down program.
        Catch
            Abort("A system file is either missing or corrupted.")
        End Try
    End Sub

    'This sub is needed to sort and print the players ladder according to the settings.
    Private Sub SortPrintLadder(ByVal ValueKey As Integer)
        ' Rebuilds DisplayBox for one view: 1 to 4 are the buy-in tables and 5 is all tables. Only
        ' players with at least one game in that view are listed, sorted by the AlphabeticalOrder
        ' setting.
        Try
            'Create an temporary array to store the players performance records.
            ReDim PlayersLadderDisplay(NoOfPlayers - 1)
            ' Sized for every player, though only those who played at the selected table are
            ' filled; NoInArray counts the filled slots.
            Dim TempPlayerArray(NoOfPlayers - 1) As String
            Dim i As Integer
            'Transfer the players details to the temporary array.
            Dim Temp As String
            Dim Count1, Count2, x, y, z As Integer
            Dim pos As Integer
            Dim p As Integer
            Dim NoInArray As Integer = 0
            'Insert format (with comma's) into the array data for each player.
            For i = 0 To NoOfPlayers - 1
                'Check if the player has played at this table value
                If ValueKey = 1 And PlayersLadder(i).TableValue1.Played > 0 Then
                    ' Each sort string is a key digit (1 name, 2 dollars, 3 games), then the key,
                    ' then the player data. The parse below needs that data to start at a comma.
                    ' It takes the text between the first and second comma as the name, then reads
                    ' 25 numbers, each ended by a comma: played, No1, No2, No3 and dollars for
                    ' tables 1 to 4 and for all tables. A name containing a comma breaks both this
                    ' parse and Players.dat.
                    TempPlayerArray(NoInArray) = ""
                    'Create the alphabetical format
                    If AlphabeticalOrder = 1 Then
                        ' Names are padded with spaces to 15 characters so the key has a fixed
                        ' width; a name of 15 characters or more gets no padding.
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "1" & PlayersLadder(i).Name
                        Temp = PlayersLadder(i).Name
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & " "
                        Next
                        'Create the moneywon format
                    ElseIf AlphabeticalOrder = 2 Then
                        ' Zero-padding to 15 digits makes the string sort agree with numeric
                        ' order. 104 becomes "2000000000000104", which sorts after
                        ' "2000000000000096" for 96. A value of 15 digits or more gets no padding.
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "2"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue1.DollarsWon)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                        'Create the noplayed format.
                    Else
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "3"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue1.Played)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                    End If
                    'Add the dollars won, played, no1, no2, no3 details to the temp array.
                    TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & AddDisplayPlayer(i)
                    NoInArray = NoInArray + 1
                End If
                ' Tables 2 to 4 repeat the table 1 layout with their own counters.
                If ValueKey = 2 And PlayersLadder(i).TableValue2.Played > 0 Then
                    TempPlayerArray(NoInArray) = ""
                    'Create the alphabetical format
                    If AlphabeticalOrder = 1 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "1" & PlayersLadder(i).Name
                        Temp = PlayersLadder(i).Name
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & " "
                        Next
                        'Create the moneywon format
                    ElseIf AlphabeticalOrder = 2 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "2"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue2.DollarsWon)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                        'Create the noplayed format.
                    Else
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "3"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue2.Played)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                    End If
                    'Add the dollars won, played, no1, no2, no3 details to the temp array.
                    TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & AddDisplayPlayer(i)
                    NoInArray = NoInArray + 1
                End If
                If ValueKey = 3 And PlayersLadder(i).TableValue3.Played > 0 Then
                    TempPlayerArray(NoInArray) = ""
                    'Create the alphabetical format
                    If AlphabeticalOrder = 1 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "1" & PlayersLadder(i).Name
                        Temp = PlayersLadder(i).Name
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & " "
                        Next
                        'Create the moneywon format
                    ElseIf AlphabeticalOrder = 2 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "2"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue3.DollarsWon)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                        'Create the noplayed format.
                    Else
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "3"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue3.Played)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                    End If
                    'Add the dollars won, played, no1, no2, no3 details to the temp array.
                    TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & AddDisplayPlayer(i)
                    NoInArray = NoInArray + 1
                End If
                If ValueKey = 4 And PlayersLadder(i).TableValue4.Played > 0 Then
                    TempPlayerArray(NoInArray) = ""
                    'Create the alphabetical format
                    If AlphabeticalOrder = 1 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "1" & PlayersLadder(i).Name
                        Temp = PlayersLadder(i).Name
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & " "
                        Next
                        'Create the moneywon format
                    ElseIf AlphabeticalOrder = 2 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "2"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue4.DollarsWon)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                        'Create the noplayed format.
                    Else
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "3"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValue4.Played)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                    End If
                    'Add the dollars won, played, no1, no2, no3 details to the temp array.
                    TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & AddDisplayPlayer(i)
                    NoInArray = NoInArray + 1
                End If
                ' View 5 keys on the all-tables totals that ReadPlayersFile computes.
                If ValueKey = 5 And PlayersLadder(i).TableValueAll.Played > 0 Then
                    TempPlayerArray(NoInArray) = ""
                    'Create the alphabetical format
                    If AlphabeticalOrder = 1 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "1" & PlayersLadder(i).Name
                        Temp = PlayersLadder(i).Name
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & " "
                        Next
                        'Create the moneywon format
                    ElseIf AlphabeticalOrder = 2 Then
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "2"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValueAll.DollarsWon)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                        'Create the noplayed format.
                    Else
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "3"
                        Temp = System.Convert.ToString(PlayersLadder(i).TableValueAll.Played)
                        For x = 0 To 15 - Temp.Length - 1
                            TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & "0"
                        Next
                        TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & Temp
                    End If
                    'Add the dollars won, played, no1, no2, no3 details to the temp array.
                    TempPlayerArray(NoInArray) = TempPlayerArray(NoInArray) & AddDisplayPlayer(i)
                    NoInArray = NoInArray + 1
                End If
            Next
            'Sort the temp array
            Array.Sort(TempPlayerArray)
            'Unfold the temp array into the permanent PlayersLadderDisplay array
            'Arranging each player's details into their correct structure format.
            p = 0
            ' Names are walked from the end of the sorted array, and dollars or games from the
            ' start. The display loops below then walk PlayersLadderDisplay from the top index
            ' down. The result is names shown A to Z but dollars and games shown largest first.
            ' With dollar keys 40, 96 and 104, p = 0 gets 40 and p = 2 gets 104, which is printed
            ' first.
            If AlphabeticalOrder = 1 Then
                Count1 = NoOfPlayers - 1
                Count2 = 0
                z = -1
            Else
                Count1 = 0
                Count2 = NoOfPlayers - 1
                z = 1
            End If

            For x = Count1 To Count2 Step z

                ' Array.Sort puts the unfilled slots (Nothing) at the front, so the low indices
                ' are empty when fewer than NoOfPlayers people played at this table. An empty slot
                ' has no key digit, so this check skips it without advancing p.
                Dim Char1 As Char = CChar(TempPlayerArray(x))
                If Char1 = "1"c Or Char1 = "2"c Or Char1 = "3"c Then
                    'Find the player's name
                    Temp = TempPlayerArray(x)
                    pos = Temp.IndexOf(",")
                    y = pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).Name = Temp

                    'Find the number played at table 1
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue1.Played = CInt(Temp)

                    'Find the number NO1's at table 1
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue1.No1 = CInt(Temp)

                    'Find the number NO2's at table 1
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue1.No2 = CInt(Temp)

                    'Find the number NO3's at table 1
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue1.No3 = CInt(Temp)

                    'Find the dollars won at table 1
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue1.DollarsWon = CInt(Temp)

                    'Find the number played at table 2
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue2.Played = CInt(Temp)

                    'Find the number NO1's at table 2
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue2.No1 = CInt(Temp)

                    'Find the number NO2's at table 2
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue2.No2 = CInt(Temp)

                    'Find the number NO3's at table 2
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue2.No3 = CInt(Temp)

                    'Find the dollars won at table 2
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue2.DollarsWon = CInt(Temp)

                    'Find the number played at table 3
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue3.Played = CInt(Temp)

                    'Find the number NO1's at table 3
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue3.No1 = CInt(Temp)

                    'Find the number NO2's at table 3
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue3.No2 = CInt(Temp)

                    'Find the number NO3's at table 3
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue3.No3 = CInt(Temp)

                    'Find the dollars won at table 3
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue3.DollarsWon = CInt(Temp)

                    'Find the number played at table 4
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue4.Played = CInt(Temp)

                    'Find the number NO1's at table 4
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue4.No1 = CInt(Temp)

                    'Find the number NO2's at table 4
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue4.No2 = CInt(Temp)

                    'Find the number NO3's at table 4
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue4.No3 = CInt(Temp)

                    'Find the dollars won at table 4
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValue4.DollarsWon = CInt(Temp)

                    'Find the number played at all tables
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValueAll.Played = CInt(Temp)

                    'Find the number NO1's at all tables
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValueAll.No1 = CInt(Temp)

                    'Find the number NO2's at all tables
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValueAll.No2 = CInt(Temp)

                    'Find the number NO3's at all tables
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValueAll.No3 = CInt(Temp)

                    'Find the dollars won at all tables
                    y = y + pos + 1
                    Temp = TempPlayerArray(x)
                    Temp = Temp.Remove(0, y)
                    pos = Temp.IndexOf(",")
                    Temp = Temp.Remove(pos, Temp.Length - pos)
                    PlayersLadderDisplay(p).TableValueAll.DollarsWon = CInt(Temp)

                    y = y + pos + 1
                    p = p + 1
                End If
            Next
            'Highlight the required table
            If ValueKey = 1 Then
                'Load the required buyin table background to the valuepicture
                Me.ValuePicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "BuyIn1.jpg")
                DisplayBox.Items.Clear()
                For x = NoOfPlayers - 1 To 0 Step -1
                    If PlayersLadderDisplay(x).TableValue1.Played > 0 Then
                        ' Columns are tab-separated in the order No3, No2, No1, games played,
                        ' dollars, name.
                        Temp = System.Convert.ToString(PlayersLadderDisplay(x).TableValue1.No3) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue1.No2) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue1.No1) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue1.Played) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue1.DollarsWon) + vbTab + PlayersLadderDisplay(x).Name
                        DisplayBox.Items.Add(Temp)
                    End If
                Next
            End If
            If ValueKey = 2 Then
                'Load the required buyin table background to the valuepicture
                Me.ValuePicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "BuyIn2.jpg")
                DisplayBox.Items.Clear()
                For x = NoOfPlayers - 1 To 0 Step -1
                    If PlayersLadderDisplay(x).TableValue2.Played > 0 Then
                        Temp = System.Convert.ToString(PlayersLadderDisplay(x).TableValue2.No3) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue2.No2) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue2.No1) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue2.Played) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue2.DollarsWon) + vbTab + PlayersLadderDisplay(x).Name
                        DisplayBox.Items.Add(Temp)
                    End If
                Next
            End If
            If ValueKey = 3 Then
                'Load the required buyin table background to the valuepicture
                Me.ValuePicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "BuyIn3.jpg")
                DisplayBox.Items.Clear()
                For x = NoOfPlayers - 1 To 0 Step -1
                    If PlayersLadderDisplay(x).TableValue3.Played > 0 Then
                        Temp = System.Convert.ToString(PlayersLadderDisplay(x).TableValue3.No3) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue3.No2) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue3.No1) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue3.Played) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue3.DollarsWon) + vbTab + PlayersLadderDisplay(x).Name
                        DisplayBox.Items.Add(Temp)
                    End If
                Next
            End If
            If ValueKey = 4 Then
                'Load the required buyin table background to the valuepicture
                Me.ValuePicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "BuyIn4.jpg")
                DisplayBox.Items.Clear()
                For x = NoOfPlayers - 1 To 0 Step -1
                    If PlayersLadderDisplay(x).TableValue4.Played > 0 Then
                        Temp = System.Convert.ToString(PlayersLadderDisplay(x).TableValue4.No3) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue4.No2) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue4.No1) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue4.Played) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValue4.DollarsWon) + vbTab + PlayersLadderDisplay(x).Name
                        DisplayBox.Items.Add(Temp)
                    End If
                Next
            End If
            If ValueKey = 5 Then
                'Load the required buyin table background to the valuepicture
                Me.ValuePicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "BuyInAll.jpg")
                DisplayBox.Items.Clear()
                For x = NoOfPlayers - 1 To 0 Step -1
                    If PlayersLadderDisplay(x).TableValueAll.Played > 0 Then
                        Temp = System.Convert.ToString(PlayersLadderDisplay(x).TableValueAll.No3) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValueAll.No2) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValueAll.No1) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValueAll.Played) + vbTab + System.Convert.ToString(PlayersLadderDisplay(x).TableValueAll.DollarsWon) + vbTab + PlayersLadderDisplay(x).Name
                        DisplayBox.Items.Add(Temp)
                    End If
                Next
            End If
        Catch
            Abort("A system file is either missing or corrupted.")
        End Try
    End Sub

    ''' <summary>
    ''' Reads Players.dat twice, once to count records and once to parse them. The first line is
    ''' always the header and never counts as a player. Each record holds the name, then played,
    ''' No1, No2 and No3 for tables 1 to 4, each followed by a comma. The last number is cut at its
    ''' trailing comma, so a record without it fails here.
    ''' </summary>
    Private Sub ReadPlayersFile()
        Try
            'Load the player file
            FileOpen(1, PlayersFileName, OpenMode.Input)

            'Firstly just count the number of records in the players file
            Dim Record As String
            'Read the first line and make sure it is the header on the file
            Record = DecryptString(LineInput(1))
            NoOfPlayers = 0
            Do While Not EOF(1)
                'Read the next line of the file
                Record = DecryptString(LineInput(1))
                'Add one to the number of player variable "NoOfPlayers"
                NoOfPlayers = NoOfPlayers + 1
            Loop
            'Close the Player file
            FileClose(1)

            'Load the player records from the file into the file array
            Dim i As Integer
            Dim Temp As String
            Dim pos, y As Integer
            i = 0
            'Dimension the permanent Players Ladder Array including allowance for 8 potential new players.
            ReDim PlayersLadder(NoOfPlayers + NewPlayers - 1)
            FileOpen(1, PlayersFileName, OpenMode.Input)
            'Throw away the header line
            Record = DecryptString(LineInput(1))
            Do While Not EOF(1)
                'Read the next line of the file
                Record = DecryptString(LineInput(1))
                'Remove the first character
                Temp = Record
                ' The first character of each record is skipped before the name. y = pos + 2 below
                ' counts that character plus the comma after the name.
                Temp = Temp.Remove(0, 1)
                'Remove everything after the comma and assign it to the player name.
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).Name = Temp
                'Remove everything before the comma as this now relates to the name of the first player.
                y = pos + 2
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue1.Played = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of goes the first player has played in Table 1.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue1.No1 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the player has won in Table 1.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue1.No2 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the player has come third in Table 1.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue1.No3 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has played in Table 2.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue2.Played = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has won in Table 2.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue2.No1 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the firstplayer has come second in Table 2.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue2.No2 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has come third in Table 2.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue2.No3 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has played in Table 3.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue3.Played = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has won in Table 3.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue3.No1 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has come second in Table 3.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue3.No2 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has come third in Table 3.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue3.No3 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has played in Table 4.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue4.Played = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has won in Table 4.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue4.No1 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has come second in Table 4.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue4.No2 = CInt(Temp)
                'Remove everything before the second comma as this now relates to the number of times the first player has come third in Table 4.
                y = y + pos + 1
                Temp = Record
                Temp = Temp.Remove(0, y)
                pos = Temp.IndexOf(",")
                Temp = Temp.Remove(pos, Temp.Length - pos)
                PlayersLadder(i).TableValue4.No3 = CInt(Temp)
                'Increment the record number.
                i = i + 1
            Loop
            'Catch any errors in the above and for various reasons close down program.
        Catch
            Abort("A system file is either missing or corrupted.")
            'Close the Player file
        Finally
            FileClose(1)
        End Try
        ' This runs after the Finally, even when the read stopped part way. It covers only 0 to
        ' NoOfPlayers - 1, so the eight spare slots keep zero winnings.
        Dim m As Integer
        For m = 0 To NoOfPlayers - 1
            ' DollarsWon is an estimate, not read from the file. Each place earns a share of a
            ' pool of eight buy-ins split 50/30/20, written as 4 times half, 30% or 20% of the
            ' buy-in. At the $10 table a first is 4 x 10 = 40, a second 24 and a third 16, and 40
            ' + 24 + 16 = 80 = 8 x 10. Two firsts and one third give 2 x 40 + 16 = 96.
            PlayersLadder(m).TableValue1.DollarsWon = PlayersLadder(m).TableValue1.No1 * 4 * TableDollar1
            PlayersLadder(m).TableValue1.DollarsWon = PlayersLadder(m).TableValue1.No2 * 4 * 6 + PlayersLadder(m).TableValue1.DollarsWon
            PlayersLadder(m).TableValue1.DollarsWon = PlayersLadder(m).TableValue1.No3 * 4 * 4 + PlayersLadder(m).TableValue1.DollarsWon
            PlayersLadder(m).TableValue2.DollarsWon = PlayersLadder(m).TableValue2.No1 * 4 * TableDollar2
            PlayersLadder(m).TableValue2.DollarsWon = PlayersLadder(m).TableValue2.No2 * 4 * 18 + PlayersLadder(m).TableValue2.DollarsWon
            PlayersLadder(m).TableValue2.DollarsWon = PlayersLadder(m).TableValue2.No3 * 4 * 12 + PlayersLadder(m).TableValue2.DollarsWon
            PlayersLadder(m).TableValue3.DollarsWon = PlayersLadder(m).TableValue3.No1 * 4 * TableDollar3
            PlayersLadder(m).TableValue3.DollarsWon = PlayersLadder(m).TableValue3.No2 * 4 * 30 + PlayersLadder(m).TableValue3.DollarsWon
            PlayersLadder(m).TableValue3.DollarsWon = PlayersLadder(m).TableValue3.No3 * 4 * 20 + PlayersLadder(m).TableValue3.DollarsWon
            ' Table 4 is priced as a $100 buy-in: first 400, second 240, third 160.
            ' UpdateLadder_Click files every buy-in other than 10, 30 and 50 under table 4, and
            ' all of them earn at these rates.
            PlayersLadder(m).TableValue4.DollarsWon = PlayersLadder(m).TableValue4.No1 * 4 * TableDollar4
            PlayersLadder(m).TableValue4.DollarsWon = PlayersLadder(m).TableValue4.No2 * 4 * 60 + PlayersLadder(m).TableValue4.DollarsWon
            PlayersLadder(m).TableValue4.DollarsWon = PlayersLadder(m).TableValue4.No3 * 4 * 40 + PlayersLadder(m).TableValue4.DollarsWon
            ' The all-tables totals exist only in memory. They are rebuilt from the four tables on
            ' every read and never written to Players.dat, so a change to a table's counts shows
            ' here only after ReadPlayersFile runs again.
            PlayersLadder(m).TableValueAll.Played = PlayersLadder(m).TableValue1.Played + PlayersLadder(m).TableValue2.Played + PlayersLadder(m).TableValue3.Played + PlayersLadder(m).TableValue4.Played
            PlayersLadder(m).TableValueAll.No1 = PlayersLadder(m).TableValue1.No1 + PlayersLadder(m).TableValue2.No1 + PlayersLadder(m).TableValue3.No1 + PlayersLadder(m).TableValue4.No1
            PlayersLadder(m).TableValueAll.No2 = PlayersLadder(m).TableValue1.No2 + PlayersLadder(m).TableValue2.No2 + PlayersLadder(m).TableValue3.No2 + PlayersLadder(m).TableValue4.No2
            PlayersLadder(m).TableValueAll.No3 = PlayersLadder(m).TableValue1.No3 + PlayersLadder(m).TableValue2.No3 + PlayersLadder(m).TableValue3.No3 + PlayersLadder(m).TableValue4.No3
            PlayersLadder(m).TableValueAll.DollarsWon = PlayersLadder(m).TableValue1.DollarsWon + PlayersLadder(m).TableValue2.DollarsWon + PlayersLadder(m).TableValue3.DollarsWon + PlayersLadder(m).TableValue4.DollarsWon
        Next
    End Sub

    ''' <summary>
    ''' Rewrites all of Players.dat to store the raised counter. Player records go back out in the
    ''' field order ReadPlayersFile parses, with a trailing comma after the last field. With a valid
    ''' licence the file is not rewritten.
    ''' </summary>
    Private Sub UpdateLicence()
        Try
            Dim Temp As String
            If ValidLicence Then
                Temp = "This is the Players file for Poker Performance, version 1.h9slb3."
                Exit Sub
            End If
            'Update the credential number if an invalid user by the following method.

            'Write the players file out again with the new credential number.
            'Load the player file
            FileOpen(1, PlayersFileName, OpenMode.Output)
            'Write the header line
            Temp = "This is the Players file for Poker Performance, version 1." + System.Convert.ToString(AccessNo) + "."
            ' The header must keep the "version 1.<n>." shape, since CheckLicence reads the
            ' counter between the first two full stops.
            WriteLine(1, EncryptString(Temp))
            'Step though the PlayerLadder structure and write each players details to a fresh players file.
            Dim x As Integer
            For x = 0 To NoOfPlayers - 1
                Temp = PlayersLadder(x).Name & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.No3) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.No3) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.No3) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.No3) & ","
                WriteLine(1, EncryptString(Temp))
            Next

            'Catch any errors in the above and for various reasons close down program.
        Catch
            Abort("A system file is either missing or corrupted.")
            'Close the Player file
        Finally
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. Initialise sets RootFileDirectory, and CheckLicence sets PlayersFileName and
    ''' AccessNo. ReadPlayersFile fills PlayersLadder, and only then may the Licence reminder of an
    ''' unregistered copy (whose Submit rewrites Players.dat) and UpdateLicence rewrite Players.dat
    ''' from it; run earlier, they would write an empty player list.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialise
        Initialise()

        'Check the Licence agreement.
        CheckLicence()

        'Read the players file into program.
        ReadPlayersFile()

        'Sort and print depending on the sort setting
        SortPrintLadder(TableValue)

        'Remind an unregistered user of the licence before the main window opens.
        If Not ValidLicence Then
            Dim Reminder As New Licence
            Reminder.ShowDialog()
            If ValidLicence Then
                Me.Key.Visible = False
            End If
        End If

        'Check if the program is a registred version
        'If not add 1 to the credential number
        UpdateLicence()

    End Sub

    Private Sub ValueType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValueType.Click
        'Change the table value and redisplay
        TableValue = TableValue + 1
        ' 1 to 4 are the buy-in tables and 5 is the all-tables view.
        If TableValue > 5 Then
            TableValue = 1
        End If
        SortPrintLadder(TableValue)
    End Sub

    Private Sub OrderType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrderType.Click
        'Change the Order and redisplay
        AlphabeticalOrder = AlphabeticalOrder + 1
        ' 1 sorts by name, 2 by dollars and 3 by games played. The picture is set here because
        ' SortPrintLadder changes only the table picture.
        If AlphabeticalOrder > 3 Then
            AlphabeticalOrder = 1
            Me.OrderPicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Alphabet.jpg")
        ElseIf AlphabeticalOrder = 3 Then
            Me.OrderPicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "NoPlayed.jpg")
        Else
            Me.OrderPicture.Image = System.Drawing.Image.FromFile(RootFileDirectory & "Dollars.jpg")
        End If
        SortPrintLadder(TableValue)
    End Sub

    ''' <summary>
    ''' Reads poker.txt and credits each of the eight seats with a game at the buy-in's table,
    ''' adding unknown names as new players. It then credits the first three places, rewrites
    ''' Players.dat and deletes poker.txt so the same game cannot be counted twice. Any read or
    ''' parse failure in the first part shows one message and changes nothing.
    ''' </summary>
    Private Sub UpdateLadder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateLadder.Click
        'First of all make sure the user has a valid licence for the number of games he has been saving.
        'check to make sure the new game record is valid.
        'update the Players file array with the master player list incorporating the new game.
        'Write the new players file out again.

        Dim FirstPlayer As String
        Dim SecondPlayer As String
        Dim ThirdPlayer As String
        Dim BuyInValue As Integer
        Dim ValueUnit As String
        Dim Record As String
        Dim Seat1 As String
        Dim Seat2 As String
        Dim Seat3 As String
        Dim Seat4 As String
        Dim Seat5 As String
        Dim Seat6 As String
        Dim Seat7 As String
        Dim Seat8 As String
        Dim UpdateOk As Boolean
        Dim idx As Integer
        Try
            UpdateOk = False
            ' Exit Try still runs the Finally. UpdateOk stays False, so nothing is written.
            If AddDisabled = True Then
                MsgBox("You will no longer be able to add any more games until you buy a licence.")
                Exit Try
            End If

            'Check if the latest game is valid and if so store up the games details from the file.
            PokerFileName = (RootFileDirectory & "poker.txt")
            'Open the Poker file
            FileOpen(1, PokerFileName, OpenMode.Input)

            'Read the first line and make sure it is the Buy-In title
            Do Until ValueUnit = "Buy-In"
                ' Skips lines until one starts with "Buy-In"; lines of six characters or fewer
                ' cannot match. Reaching the end of the file first throws and lands in the Catch.
                Record = LineInput(1)
                If Record.Length > 6 Then
                    ValueUnit = Record.Remove(6, Record.Length - 6)
                End If
            Loop
            idx = Record.IndexOf("$")
            ' Everything after the "$" must convert to an integer: "Buy-In: $30" gives 30 and
            ' table 2. A line with no "$" keeps its whole text and fails here.
            BuyInValue = CInt(Record.Remove(0, idx + 1))
            ' Only 10, 30 and 50 have their own table; any other buy-in, such as 20, goes to table
            ' 4.
            If BuyInValue = TableDollar1 Then
                TableValue = 1
            ElseIf BuyInValue = TableDollar2 Then
                TableValue = 2
            ElseIf BuyInValue = TableDollar3 Then
                TableValue = 3
            Else
                TableValue = 4
            End If
            ' BuyInRec is reached with ValueUnit still "Buy-In", so control falls to Input.
            ' Reading resumes on the line after the buy-in line and continues until a line starts
            ' with "1st place".
            GoTo BuyInRec
Input:
            'This is for reading the input records after the buy-in record
            Record = LineInput(1)
            ' Lines of nine characters or fewer keep the previous ValueUnit, so a short line never
            ' ends the search.
            If Record.Length > 9 Then
                ValueUnit = Record.Remove(9, Record.Length - 9)
            End If
BuyInRec:
            'Get the firstplayers name
            If ValueUnit <> "1st place" Then
                GoTo Input
            End If
            ' The name runs from two characters past the first "-" up to the next "- ", so a
            ' hyphen inside a name stays. For "1st place - Name - x" this gives "Name " with its
            ' trailing space. The seat lines must yield exactly the same text, because names are
            ' matched by plain equality.
            idx = Record.IndexOf("-")
            Record = Record.Remove(0, idx + 2)
            idx = Record.IndexOf("- ")
            FirstPlayer = Record.Remove(idx, Record.Length - idx)

            'Find the next player
            Do Until ValueUnit = "2nd place"
                Record = LineInput(1)
                If Record.Length > 9 Then
                    ValueUnit = Record.Remove(9, Record.Length - 9)
                End If
            Loop
            'Get the second players name
            idx = Record.IndexOf("-")
            Record = Record.Remove(0, idx + 2)
            idx = Record.IndexOf("- ")
            SecondPlayer = Record.Remove(idx, Record.Length - idx)

            'Find the next player
            Do Until ValueUnit = "3rd place"
                Record = LineInput(1)
                If Record.Length > 9 Then
                    ValueUnit = Record.Remove(9, Record.Length - 9)
                End If
            Loop
            'Get the third players name
            idx = Record.IndexOf("-")
            Record = Record.Remove(0, idx + 2)
            idx = Record.IndexOf("- ")
            ThirdPlayer = Record.Remove(idx, Record.Length - idx)

            'Find the next player
            Do Until ValueUnit = "Seat"
                Record = LineInput(1)
                If Record.Length > 3 Then
                    ValueUnit = Record.Remove(4, Record.Length - 4)
                End If
            Loop
            'Seat 1 player
            idx = Record.IndexOf(":")
            ' Seat names run from two characters past the ":" up to the "(", so "Seat 1: Name
            ' (1500)" also gives "Name ". Exactly eight seat lines must follow in a row. Fewer
            ' lines, or a line without ":" or "(", throws and rejects the game.
            Seat1 = Record.Remove(0, idx + 2)
            idx = Seat1.IndexOf("(")
            Seat1 = Seat1.Remove(idx, Seat1.Length - idx)
            'Seat 2 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat2 = Record.Remove(0, idx + 2)
            idx = Seat2.IndexOf("(")
            Seat2 = Seat2.Remove(idx, Seat2.Length - idx)
            'Seat 3 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat3 = Record.Remove(0, idx + 2)
            idx = Seat3.IndexOf("(")
            Seat3 = Seat3.Remove(idx, Seat3.Length - idx)
            'Seat 4 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat4 = Record.Remove(0, idx + 2)
            idx = Seat4.IndexOf("(")
            Seat4 = Seat4.Remove(idx, Seat4.Length - idx)
            'Seat 5 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat5 = Record.Remove(0, idx + 2)
            idx = Seat5.IndexOf("(")
            Seat5 = Seat5.Remove(idx, Seat5.Length - idx)
            'Seat 6 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat6 = Record.Remove(0, idx + 2)
            idx = Seat6.IndexOf("(")
            Seat6 = Seat6.Remove(idx, Seat6.Length - idx)
            'Seat 7 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat7 = Record.Remove(0, idx + 2)
            idx = Seat7.IndexOf("(")
            Seat7 = Seat7.Remove(idx, Seat7.Length - idx)
            'Seat 8 player
            Record = LineInput(1)
            idx = Record.IndexOf(":")
            Seat8 = Record.Remove(0, idx + 2)
            idx = Seat8.IndexOf("(")
            Seat8 = Seat8.Remove(idx, Seat8.Length - idx)

            'Successful update of record data.
            UpdateOk = True
            Exit Try

            'Catch any errors in the above and for various reasons close down program.
        Catch
            ' Every failure while reading poker.txt lands here, a malformed file as well as a
            ' missing one.
            MsgBox("There is no game file to incorporate.")
            'Close the Players file
        Finally
            FileClose(1)
        End Try

        'If the update didn't work then simply get out of this procedure.
        If UpdateOk Then

            'Check if each seated player is already in the master list.
            Dim Seat1New As Boolean = True
            Dim Seat2New As Boolean = True
            Dim Seat3New As Boolean = True
            Dim Seat4New As Boolean = True
            Dim Seat5New As Boolean = True
            Dim Seat6New As Boolean = True
            Dim Seat7New As Boolean = True
            Dim Seat8New As Boolean = True
            ' Reloading from disk re-dimensions PlayersLadder with eight free slots, enough for
            ' all eight seats being new. It also recomputes counts from the file.
            ReadPlayersFile()
            If NoOfPlayers > 0 Then
                Dim x As Integer
                For x = 0 To NoOfPlayers - 1
                    If PlayersLadder(x).Name = Seat1 Then
                        Seat1New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat2 Then
                        Seat2New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat3 Then
                        Seat3New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat4 Then
                        Seat4New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat5 Then
                        Seat5New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat6 Then
                        Seat6New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat7 Then
                        Seat7New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                    If PlayersLadder(x).Name = Seat8 Then
                        Seat8New = False
                        If BuyInValue = TableDollar1 Then
                            PlayersLadder(x).TableValue1.Played = PlayersLadder(x).TableValue1.Played + 1
                        ElseIf BuyInValue = TableDollar2 Then
                            PlayersLadder(x).TableValue2.Played = PlayersLadder(x).TableValue2.Played + 1
                        ElseIf BuyInValue = TableDollar3 Then
                            PlayersLadder(x).TableValue3.Played = PlayersLadder(x).TableValue3.Played + 1
                        Else
                            PlayersLadder(x).TableValue4.Played = PlayersLadder(x).TableValue4.Played + 1
                        End If
                    End If
                Next
            End If

            ' A new player takes the next spare slot, whose counts are still zero from the ReDim,
            ' so the increment leaves 1.
            If Seat1New Then
                PlayersLadder(NoOfPlayers).Name = Seat1
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat2New Then
                PlayersLadder(NoOfPlayers).Name = Seat2
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat3New Then
                PlayersLadder(NoOfPlayers).Name = Seat3
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat4New Then
                PlayersLadder(NoOfPlayers).Name = Seat4
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat5New Then
                PlayersLadder(NoOfPlayers).Name = Seat5
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat6New Then
                PlayersLadder(NoOfPlayers).Name = Seat6
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat7New Then
                PlayersLadder(NoOfPlayers).Name = Seat7
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If
            If Seat8New Then
                PlayersLadder(NoOfPlayers).Name = Seat8
                If BuyInValue = TableDollar1 Then
                    PlayersLadder(NoOfPlayers).TableValue1.Played = PlayersLadder(NoOfPlayers).TableValue1.Played + 1
                ElseIf BuyInValue = TableDollar2 Then
                    PlayersLadder(NoOfPlayers).TableValue2.Played = PlayersLadder(NoOfPlayers).TableValue2.Played + 1
                ElseIf BuyInValue = TableDollar3 Then
                    PlayersLadder(NoOfPlayers).TableValue3.Played = PlayersLadder(NoOfPlayers).TableValue3.Played + 1
                Else
                    PlayersLadder(NoOfPlayers).TableValue4.Played = PlayersLadder(NoOfPlayers).TableValue4.Played + 1
                End If
                NoOfPlayers = NoOfPlayers + 1
            End If

            ' Places are credited after the new seats are added, so a placed player who is new
            ' this game is found. A placed name that matches no stored or seated name gets no
            ' credit.
            Dim l As Integer
            For l = 0 To NoOfPlayers - 1
                If PlayersLadder(l).Name = FirstPlayer Then
                    If BuyInValue = TableDollar1 Then
                        PlayersLadder(l).TableValue1.No1 = PlayersLadder(l).TableValue1.No1 + 1
                    ElseIf BuyInValue = TableDollar2 Then
                        PlayersLadder(l).TableValue2.No1 = PlayersLadder(l).TableValue2.No1 + 1
                    ElseIf BuyInValue = TableDollar3 Then
                        PlayersLadder(l).TableValue3.No1 = PlayersLadder(l).TableValue3.No1 + 1
                    Else
                        PlayersLadder(l).TableValue4.No1 = PlayersLadder(l).TableValue4.No1 + 1
                    End If
                End If
                If PlayersLadder(l).Name = SecondPlayer Then
                    If BuyInValue = TableDollar1 Then
                        PlayersLadder(l).TableValue1.No2 = PlayersLadder(l).TableValue1.No2 + 1
                    ElseIf BuyInValue = TableDollar2 Then
                        PlayersLadder(l).TableValue2.No2 = PlayersLadder(l).TableValue2.No2 + 1
                    ElseIf BuyInValue = TableDollar3 Then
                        PlayersLadder(l).TableValue3.No2 = PlayersLadder(l).TableValue3.No2 + 1
                    Else
                        PlayersLadder(l).TableValue4.No2 = PlayersLadder(l).TableValue4.No2 + 1
                    End If
                End If
                If PlayersLadder(l).Name = ThirdPlayer Then
                    If BuyInValue = TableDollar1 Then
                        PlayersLadder(l).TableValue1.No3 = PlayersLadder(l).TableValue1.No3 + 1
                    ElseIf BuyInValue = TableDollar2 Then
                        PlayersLadder(l).TableValue2.No3 = PlayersLadder(l).TableValue2.No3 + 1
                    ElseIf BuyInValue = TableDollar3 Then
                        PlayersLadder(l).TableValue3.No3 = PlayersLadder(l).TableValue3.No3 + 1
                    Else
                        PlayersLadder(l).TableValue4.No3 = PlayersLadder(l).TableValue4.No3 + 1
                    End If
                End If
            Next

            'Write the new players file out again.
            Try
                'Load the player file
                PlayersFileName = (RootFileDirectory & "Players.dat")
                FileOpen(1, PlayersFileName, OpenMode.Output)
                'Write the header line
                If ValidLicence Then
                    Record = "This is the Players file for Poker Performance, version 1.h9slb3."
                Else
                    Record = "This is the Players file for Poker Performance, version 1." + System.Convert.ToString(AccessNo) + "."
                End If
                WriteLine(1, EncryptString(Record))
                'Step though the PlayerLadder structure and write each players details to a fresh players file.
                Dim x As Integer
                For x = 0 To NoOfPlayers - 1
                    Record = PlayersLadder(x).Name & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue1.No3) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue2.No3) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue3.No3) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.Played) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.No1) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.No2) & "," & System.Convert.ToString(PlayersLadder(x).TableValue4.No3) & ","
                    WriteLine(1, EncryptString(Record))
                Next
                'Close the Players file and delete the poker record.
                FileClose(1)
                ' poker.txt is deleted only after Players.dat is fully written. If writing fails,
                ' the Catch is reached first and the game file stays.
                Dim PokerFile As New System.IO.FileInfo(PokerFileName)
                PokerFile.Delete()

                'And reload the players file to be displayed.
                ReadPlayersFile()
                SortPrintLadder(TableValue)
            Catch
                Abort("A system file is either missing or corrupted.")
            End Try
        End If
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click
        Try
            Dim helpform As New HelpForm
            helpform.ShowDialog()
        Catch
            Abort("A system file is either missing or corrupted.")
        End Try
    End Sub

    Private Sub Key_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key.Click
        Try
            LicenceButtonPressed = True
            Dim Licence As New Licence
            Licence.ShowDialog()
            ' The key is hidden only if validLicence is set once the dialog closes; otherwise it
            ' stays for another try.
            If validLicence Then
                Me.Key.Visible = False
            End If
        Catch
            Abort("A system file is either missing or corrupted.")
        End Try
    End Sub

    Private Sub ExitDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitDoor.Click
        'A double click to exit?
        If Not LeaveDoor.Visible Then
            LeaveDoor.Visible = True
        Else
            LeaveDoor.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' End stops the program at once without the usual closing events. All saving happens in
    ''' Form1_Load and UpdateLadder_Click.
    ''' </summary>
    Private Sub LeaveDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeaveDoor.Click
        'Exit the program
        End
    End Sub
End Class
