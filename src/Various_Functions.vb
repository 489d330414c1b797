' Keeps the program's shared state and a few helpers in one module: the player ladder arrays, file
' and folder names, and licence and abort flags. Abort stores its message in a shared field, shows
' a modal form and then ends the process. AddDisplayPlayer flattens one ladder row into a
' comma-delimited line. EncryptString and DecryptString rotate printable characters in opposite
' directions, so each undoes the other.
Option Strict On
Option Explicit On

Module Various_Functions

    ''' <summary>
    ''' Holds one name and five TableDetails blocks. AddDisplayPlayer writes them in the order 1, 2,
    ''' 3, 4, All.
    ''' </summary>
    Public Structure PlayerDetails
        Dim Name As String
        Dim TableValue1 As TableDetails
        Dim TableValue2 As TableDetails
        Dim TableValue3 As TableDetails
        Dim TableValue4 As TableDetails
        Dim TableValueAll As TableDetails
    End Structure

    ''' <summary>
    ''' Holds five counters for one table. AddDisplayPlayer writes them in the order Played, No1,
    ''' No2, No3, DollarsWon.
    ''' </summary>
    Public Structure TableDetails
        Dim Played As Int32
        Dim No1 As Int32
        Dim No2 As Int32
        Dim No3 As Int32
        Dim DollarsWon As Int32
    End Structure

    ''' <summary>
    ''' Must be dimensioned before AddDisplayPlayer is called. A FromRow outside its bounds throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public PlayersLadder() As PlayerDetails
    Public PlayersLadderDisplay() As PlayerDetails

    Public AccessNo As Integer
    Public AlphabeticalOrder As Integer
    Public NoOfPlayers As Integer
    Public PlayersFileName As String
    Public PokerFileName As String
    Public RootFileDirectory As String
    Public AbortMessage As String
    Public AddDisabled As Boolean
    Public ValidLicence As Boolean 'If licence code is correct you will = true
    Public LicenceButtonPressed As Boolean
    Public Const ValidLicenceKey As String = "h9slb3"

    Public TableValue As Integer
    Public Const NewPlayers As Integer = 8
    Public Const TableDollar1 As Integer = 10
    Public Const TableDollar2 As Integer = 30
    Public Const TableDollar3 As Integer = 50
    Public Const TableDollar4 As Integer = 100

    Public Sub Abort(ByVal ErrorMessage As String)
        'Closes the whole program.
        Try
            ' The text goes into the shared field before the dialog opens, because AbortForm is
            ' built with no argument and ShowDialog blocks until it closes.
            AbortMessage = ErrorMessage
            Dim AbortFormPresent As New AbortForm
            AbortFormPresent.ShowDialog()
            ' The window's close box ends the program too, not only its Finished button.
            End
        Catch
            ' Any exception while building or showing the form lands here, and the process still
            ' stops after the message box.
            MsgBox("A system file is either missing or corrupted. The Poker Performance is having to stop.")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Writes a comma before the name and after every field, so 26 fields give 27 commas. For
    ''' example, "Ann" with all counters zero gives ",Ann,0,0,…,0," with 25 zeros.
    ''' </summary>
    Public Function AddDisplayPlayer(ByVal FromRow As Integer) As String
        'This concats all the players details into a string.
        Dim AddDis As String = ","
        AddDis = AddDis & PlayersLadder(FromRow).Name & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue1.Played) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue1.No1) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue1.No2) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue1.No3) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue1.DollarsWon) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue2.Played) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue2.No1) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue2.No2) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue2.No3) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue2.DollarsWon) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue3.Played) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue3.No1) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue3.No2) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue3.No3) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue3.DollarsWon) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue4.Played) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue4.No1) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue4.No2) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue4.No3) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValue4.DollarsWon) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValueAll.Played) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValueAll.No1) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValueAll.No2) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValueAll.No3) & ","
        AddDis = AddDis & System.Convert.ToString(PlayersLadder(FromRow).TableValueAll.DollarsWon) & ","
        Return AddDis
    End Function

    ''' <summary>
    ''' The Players.dat encoding, so the file does not read as plain text. Each character of
    ''' FileCharacters (the printable ones but the double quote) moves FileShift places round
    ''' them; any other character stays. The length and every position stay, so the quotes that
    ''' WriteLine puts round a line come back as quotes, and none are written inside it.
    ''' </summary>
    Private Const FileCharacters As String = " !#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"
    ''' <summary>
    ''' FileCharacters holds 94 characters (printable ASCII without the double quote), so each index
    ''' wraps modulo 94.
    ''' </summary>
    Private Const FileShift As Integer = 13

    ''' <summary>
    ''' For example, 'A' at index 32 moves to index 45, which is 'N'. '~' at index 93 gives 106 Mod
    ''' 94 = 12, which is '-'.
    ''' </summary>
    Public Function EncryptString(ByVal PlainText As String) As String
        Return ShiftString(PlainText, FileShift)
    End Function

    Public Function DecryptString(ByVal CipherText As String) As String
        ' Shifting forward by 94 − 13 = 81 completes a full turn with the 13 from encryption. For
        ' example, 'N' at 45 gives 126 Mod 94 = 32, which is 'A'.
        Return ShiftString(CipherText, FileCharacters.Length - FileShift)
    End Function

    ''' <summary>
    ''' Both callers pass a non-negative Shift, so Place + Shift is never negative and VB's Mod,
    ''' which keeps the dividend's sign, stays inside the table. An empty Text returns an empty
    ''' string.
    ''' </summary>
    Private Function ShiftString(ByVal Text As String, ByVal Shift As Integer) As String
        Dim Shifted As Char() = Text.ToCharArray()
        Dim i, Place As Integer
        For i = 0 To Shifted.Length - 1
            ' IndexOf gives −1 for the double quote, tabs, line breaks and non-ASCII characters,
            ' so those pass through unchanged.
            Place = FileCharacters.IndexOf(Shifted(i))
            If Place >= 0 Then
                Shifted(i) = FileCharacters.Chars((Place + Shift) Mod FileCharacters.Length)
            End If
        Next
        Return New String(Shifted)
    End Function

End Module
