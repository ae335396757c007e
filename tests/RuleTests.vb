Imports System.Data.SqlServerCe

''' <summary>
''' The rules the results rest on, driven through cls_Matches as the game screen calls it.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Enters a group's six results, given for the pairings 1-2, 3-4, 1-3, 4-2, 2-3, 4-1 of its places.
    ''' </summary>
    Public Shared Sub PlayGroup(ByVal group As String, ByVal scores As String)
        ' Each pair holds two place numbers, in the same order as the scores string.
        Dim pairs As String() = {"12", "34", "13", "42", "23", "41"}
        Dim score As String() = scores.Split(" "c)
        Dim games As New List(Of String())
        ' Dropping the first character of each team type leaves its place number, so a game
        ' between places 4 and 2 is keyed "42".
        Dim rd As SqlCeDataReader = New SqlCeCommand("SELECT * FROM tblGames WHERE fldYearID = '" & wkCurrCup & "' AND fldGameType = '" & group & "Group'", clsDBase.conDatabase).ExecuteReader
        Do While rd.Read
            games.Add({CStr(rd("fldGameID")), CStr(rd("fldTeam1Type")).Substring(1) & CStr(rd("fldTeam2Type")).Substring(1)})
        Loop
        ' The reader is read to the end and closed before any Result call writes to tblGames.
        rd.Close()
        For Each game As String() In games
            Dim i As Integer = Array.IndexOf(pairs, game(1))
            ' A game stored the other way round, such as "24", takes the score given for "42" with
            ' its goals swapped, so "0:1" is entered as 1:0.
            Dim goals As String() = score(If(i >= 0, i, Array.IndexOf(pairs, StrReverse(game(1))))).Split(":"c)
            If i < 0 Then Array.Reverse(goals)
            Result(CInt(game(0)), CInt(goals(0)), CInt(goals(1)))
        Next
    End Sub

    ''' <summary>
    ''' Each team of the group with its place, in group-number order, e.g. "RSA2 MEX1 URU3 FRA4".
    ''' </summary>
    Public Shared Function Places(ByVal group As String) As String
        Dim list As New List(Of String)
        ' Rows come in group-number order, so the string reads by place number and not by rank.
        Dim rd As SqlCeDataReader = New SqlCeCommand("SELECT fldTeamID, fldGroupRank FROM tblGroups WHERE fldYearID = '" & wkCurrCup & "' AND fldGroupID = '" & group & "' ORDER BY fldGroupNumber", clsDBase.conDatabase).ExecuteReader
        Do While rd.Read
            list.Add(CStr(rd("fldTeamID")) & CStr(rd("fldGroupRank")))
        Loop
        rd.Close()
        Return String.Join(" ", list)
    End Function

    ''' <summary>
    ''' Group A of the 2010 cup copied as a group of the EM2008 cup, which ranks by the EM rules.
    ''' </summary>
    Public Shared Sub UseEmCup()
        ' Copies group A and its games under EM2008 and then switches wkCurrCup, so later
        ' PlayGroup and Places calls work on the copy; it must run before any result is entered.
        Scalar("INSERT INTO tblGroups SELECT 'EM2008', fldGroupID, fldGroupNumber, fldTeamID, fldGameCount, fldGroupRank, fldPoints, fldWon, fldDrawn, fldLost, fldGoalsShot, fldGoalsGot, fldQuerPoints FROM tblGroups WHERE fldYearID = 'WM2010' AND fldGroupID = 'A'")
        Scalar("INSERT INTO tblGames SELECT 'EM2008', fldGameID, fldGameType, fldGameDate, fldGameStadium, fldTeam1Type, fldTeam2Type, fldTeam1ID, fldTeam2ID, fldTeam1Goals, fldTeam2Goals, fldTeam1GoalScorer, fldTeam2GoalScorer, fldAddInfo, fldReadOnly FROM tblGames WHERE fldYearID = 'WM2010' AND fldGameType = 'AGroup'")
        wkCurrCup = "EM2008"
    End Sub

    ''' <summary>
    ''' In the first row, places 1 and 2 both reach 6 points. Place 2 leads on goal difference, +1
    ''' against 0, although it scored 2 goals against 6.
    ''' </summary>
    <Theory>
    <InlineData("WM2010", "1:0 0:0 2:4 0:1 1:0 2:3", "RSA2 MEX1 URU3 FRA4")>
    <InlineData("WM2010", "0:1 0:0 2:1 0:2 0:2 0:1", "RSA2 MEX1 URU3 FRA4")>
    <InlineData("WM2010", "1:0 0:0 0:1 2:3 1:0 0:1", "RSA2 MEX1 URU3 FRA4")>
    <InlineData("EM2008", "1:0 0:0 0:1 2:3 1:0 0:1", "RSA1 MEX2 URU3 FRA4")>
    Public Sub TiesAreBrokenByTheCupsRules(ByVal cup As String, ByVal scores As String, ByVal expected As String)
        ' In order: goal difference, where the leader scored fewer goals; equal goals, head-to-head;
        ' goals scored under WM rules, where the EM rules take the head-to-head result first.
        RunProgram(Sub()
                       ' In the last row, places 1 and 2 both have 6 points and +1 goal
                       ' difference, with 2 goals against 4. The WM rules put place 2 first on
                       ' goals, and the EM rules put place 1 first because it beat place 2 1:0.
                       If cup = "EM2008" Then UseEmCup()
                       PlayGroup("A", scores)
                       Assert.Equal(expected, Places("A"))
                   End Sub, fresh:=True)
    End Sub

    <Theory>
    <InlineData("WM2010")>
    <InlineData("EM2008")>
    Public Sub TeamsNothingSeparatesGetDrawRows(ByVal cup As String)
        RunProgram(Sub()
                       If cup = "EM2008" Then UseEmCup()
                       ' The toss message is answered before the results that raise it.
                       Answer("OK")
                       ' Places 1 and 2 draw 1:1 and each win their other two games 1:0, so
                       ' points, goals and the head-to-head are equal under both rules.
                       PlayGroup("A", "1:1 1:0 1:0 0:1 1:0 0:1")
                       Assert.Equal(clsLang.getMessage("msgInf_NoFirst_Toss"), Messages.Single)
                       ' Both tied teams share rank 1, and the next team is ranked 3, not 2.
                       Assert.Equal("RSA1 MEX1 URU3 FRA4", Places("A"))
                       Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM tblToss WHERE fldYearID = '" & cup & "' AND fldCalcRank = 1 AND fldGroupRank = 1"))
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub CompleteGroupFillsTheRoundOf16()
        RunProgram(Sub()
                       ' With these scores places 1 to 4 finish on 9, 6, 3 and 0 points, so South
                       ' Africa wins group A and Mexico is runner-up.
                       PlayGroup("A", "1:0 1:0 1:0 0:1 1:0 0:1")
                       Assert.Equal("RSA", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldGameID = 49"))
                       Assert.Equal("MEX", Scalar("SELECT fldTeam2ID FROM tblGames WHERE fldGameID = 52"))
                       Assert.Equal("South Africa - Runner-up Group B", Scalar("SELECT fldShortCutName FROM tblShortCuts WHERE fldShortCutTag = '49'"))
                       ' Goals of -1 clear game 1, the group is no longer complete, and game 49
                       ' and its shortcut fall back to the placeholders.
                       Result(1, -1, -1)
                       Assert.Equal("SA", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldGameID = 49"))
                       Assert.Equal("Winner Group A - Runner-up Group B", Scalar("SELECT fldShortCutName FROM tblShortCuts WHERE fldShortCutTag = '49'"))
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub KnockoutWinnersMoveOnAndThePlacingsAreRecorded()
        ' Helpers that read a game's two teams as "team1-team2" and the cup's winner, second and
        ' third joined by commas.
        Dim teams As Func(Of Integer, String) = Function(g) CStr(Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldGameID = " & g)) & "-" & CStr(Scalar("SELECT fldTeam2ID FROM tblGames WHERE fldGameID = " & g))
        Dim placings As Func(Of String) = Function() CStr(Scalar("SELECT fldCupWinner || ',' || fldCupSecond || ',' || fldCupThird FROM tblCupInfo"))
        RunProgram(Sub()
                       ' Every group ends with place 1 first and place 2 second.
                       For Each group As Char In "ABCDEFGH"
                           PlayGroup(group, "1:0 1:0 1:0 0:1 1:0 0:1")
                       Next
                       For game As Integer = 49 To 64
                           If game = 61 Then Result(game, 1, 2) Else Result(game, 2, 1) ' team 2 wins semi-final 61
                       Next
                       ' Semi-final 61 sends its winner, the Netherlands, to final 64 and its
                       ' loser, South Africa, to game 63. The Netherlands and South Africa then
                       ' win those games.
                       Assert.Equal("NED-BRA RSA-ENG RSA-NED RSA-ITA NED-ARG", String.Join(" ", {57, 58, 61, 63, 64}.Select(teams)))
                       Assert.Equal("Netherlands,Argentina,South Africa", placings())
                       Assert.Equal("Netherlands - Argentina", Scalar("SELECT fldShortCutName FROM tblShortCuts WHERE fldShortCutTag = '64'"))
                       ' Clearing the final and then game 61 puts placeholders for game 61's teams
                       ' back into games 63 and 64 and empties winner and second. Third place
                       ' keeps South Africa because game 63's result remains.
                       Result(64, -1, -1)
                       Result(61, -1, -1)
                       Assert.Equal("V61-ITA S61-ARG", String.Join(" ", {63, 64}.Select(teams)))
                       Assert.Equal(",,South Africa", placings())
                       Assert.Equal("Winner Match 61 - Argentina", Scalar("SELECT fldShortCutName FROM tblShortCuts WHERE fldShortCutTag = '64'"))
                   End Sub, fresh:=True)
    End Sub

End Class
