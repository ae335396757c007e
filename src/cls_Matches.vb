' Records a match result and carries its effects through the database. UpdateGame stores the
' goals. For a group match it then has CalcRank rebuild and rank the group table; for a knockout
' match it has UpdateFinals move the winner and loser into the matches they feed, or ClearGames
' reset those slots after a level score. Finally it scores the current tip player's prediction.
' CalcRankWM and CalcRankEM count each team's totals, rank by points, break ties at places 1 to 3
' with criteria from GetGrpTableDiff and GetDirectTable, and fall back to lots kept in tblToss;
' once the number of played group matches reaches the round-robin count, FillRoundsOfSixteen seeds
' the next round. Most paths end in UpdateRegisters, which rewrites the shortcut captions of the
' matches concerned. All methods share the ssql, cmdIns, cmdRead and dr fields, so a caller must
' close any reader it holds in dr before calling a helper that opens its own.
Imports System.Data.SqlServerCe

''' <summary>
''' Keeps nothing between calls except the SQL text, the commands and the reader left in its fields.
''' Each public method re-reads what it needs from tblGames, tblGroups, tblToss, tblTipp and
''' tblCupInfo. Its results therefore depend on the database and on the shared values wkCurrCup,
''' wkTippPlayer and LanguageID at the time of the call.
''' </summary>
Public Class cls_Matches
    ''' <summary>
    ''' SQL text buffer shared by every method. Each statement is built here just before its command
    ''' is created or its CommandText replaced, so the content is only meaningful right after that
    ''' assignment. A nested call overwrites it freely.
    ''' </summary>
    Private ssql As String
    ''' <summary>
    ''' Command field reassigned by almost every method. After a nested call such as CalcRank,
    ''' UpdateFinals or ClearGames it holds whatever command that call created last. UpdateGame
    ''' relies on this when it only swaps the CommandText; every assignment in the class binds the
    ''' command to clsDBase.conDatabase.
    ''' </summary>
    Private cmdIns As SqlCeCommand
    ''' <summary>
    ''' Second shared command field, used mostly for queries and reassigned just as freely. The
    ''' ranking code replaces it many times while a reader opened from an earlier cmdRead is still
    ''' being read; the open reader keeps working, because only the field changes, not the command
    ''' object it came from.
    ''' </summary>
    Private cmdRead As SqlCeCommand
    ''' <summary>
    ''' Reader field reassigned by UpdateGame, both CalcRank variants, GetDirectTable,
    ''' GetGrpTableDiff, FillRoundsOfSixteen, UpdateRegisters and UpdateFinals. It can hold only one
    ''' reader at a time. A caller therefore has to close its own reader in dr before invoking any
    ''' of these methods, and must not read from dr after such a call returns.
    ''' </summary>
    Private dr As SqlCeDataReader
    ''' <summary>
    ''' Tournament stages, with GroupGame as the catch-all for anything that is not a knockout code.
    ''' The values 0 to 5 follow the stages in order. The code only compares them in Select Case
    ''' statements and never calculates with them.
    ''' </summary>
    Public Enum GameType
        GroupGame = 0
        RSixteen = 1
        QuarterFinals = 2
        SemiFinals = 3
        ThirdPlace = 4
        Final = 5
    End Enum
    ''' <summary>
    ''' Compares the code with five fixed strings, one per knockout stage. Every other value,
    ''' including the codes of group matches, yields GroupGame. UpdateGame, ClearGames,
    ''' UpdateRegisters and UpdateFinals all branch on this result. A new knockout code must be
    ''' added here; otherwise it is handled as a group match, and CalcRank reads its first character
    ''' as a group letter.
    ''' </summary>
    Public Function GetGameEnumType(ByVal sGameType As String) As GameType
        If sGameType = "Fin" Then
            Return GameType.Final
        ElseIf sGameType = "3rd" Then
            Return GameType.ThirdPlace
        ElseIf sGameType = "2F" Then
            Return GameType.SemiFinals
        ElseIf sGameType = "4F" Then
            Return GameType.QuarterFinals
        ElseIf sGameType = "8F" Then
            Return GameType.RSixteen
        Else
            Return GameType.GroupGame
        End If
    End Function
    ''' <summary>
    ''' Team1ID and Team2ID only serve to name the winner and loser of a knockout match; the group
    ''' path reads its teams from tblGames. The Boolean returned is the outcome of the stage step
    ''' (CalcRank, UpdateFinals or ClearGames). The tip scoring that follows does not affect it.
    ''' Goals of -1 are accepted and stored like any other value.
    ''' </summary>
    Public Function UpdateGame(ByVal sGameType As String, ByVal GameID As Integer, ByVal Team1ID As String, ByVal Team1Goals As Integer, ByVal Team2ID As String, ByVal Team2Goals As Integer) As Boolean
        ' The goals are written first because everything after this depends on them. CalcRank,
        ' GetGrpTableDiff and GetDirectTable read results back from tblGames. The row is chosen by
        ' game ID and cup, so a game with the same ID in another cup is not touched.
        ssql = "UPDATE tblGames SET fldTeam1Goals = " & Team1Goals
        ssql = ssql & ", fldTeam2Goals = " & Team2Goals
        ssql = ssql & " WHERE fldGameID = " & GameID
        ssql = ssql & " AND fldYearID = '" & wkCurrCup & "'"
        cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmdIns.ExecuteNonQuery()

        Dim result As Boolean
        Dim i As Integer
        Dim sptsofpartdif As Integer
        Dim sptsoftoto As Integer
        Dim tT1Goals As Integer
        Dim tT2Goals As Integer
        Dim sT1Goals As Integer
        Dim sT2Goals As Integer
        ' Group matches re-rank the whole group; knockout matches move teams on by the winner. For
        ' 2:1 the first branch passes Team1ID as winner and Team2ID as loser. For 1:3 the second
        ' branch swaps them. A level score, including -1:-1, takes the ClearGames branch, so the
        ' slots fed by this match revert to their codes.
        Select Case GetGameEnumType(sGameType)
            Case GameType.GroupGame
                If CalcRank(sGameType) = True Then
                    result = True
                Else
                    result = False
                End If
            Case Else
                If Team1Goals > Team2Goals Then
                    If UpdateFinals(sGameType, GameID, Team1ID, Team2ID) = True Then
                        result = True
                    Else
                        result = False
                    End If
                ElseIf Team1Goals < Team2Goals Then
                    If UpdateFinals(sGameType, GameID, Team2ID, Team1ID) = True Then
                        result = True
                    Else
                        result = False
                    End If
                Else
                    If ClearGames(GameID, sGameType) Then
                        result = True
                    Else
                        result = False
                    End If
                End If
        End Select

        ' Tip scoring covers only wkTippPlayer, and only that player's tblTipp rows for this cup
        ' and this match. Single quotes in the name are doubled so they stay inside the SQL
        ' literal. The same doubling is repeated in every statement below that contains the name.
        ssql = "SELECT * FROM tblTipp WHERE fldYearID = '"
        ssql = ssql & wkCurrCup & "' AND fldName = '"
        ssql = ssql & wkTippPlayer.Replace("'", "''") & "' AND fldGameID = "
        ssql &= GameID
        ' Reuses the cmdIns field, which at this point may hold a command created inside CalcRank,
        ' UpdateFinals or ClearGames; only its text is replaced. The reader opened here stays in
        ' dr for the whole loop. Nothing called inside the loop touches dr; the loop only uses
        ' ExecuteScalar and ExecuteNonQuery.
        cmdIns.CommandText = ssql
        dr = cmdIns.ExecuteReader()
        While dr.Read()
            'punkte vom spieler
            ssql = "SELECT fldPtsMatch FROM tblTippSettings WHERE fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldName = '"
            ssql = ssql & wkTippPlayer.Replace("'", "''") & "'"
            cmdIns.CommandText = ssql
            sptsoftoto = cmdIns.ExecuteScalar

            'punkte vom spieler
            ssql = "SELECT fldPtsDiff FROM tblTippSettings WHERE fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldName = '"
            ssql = ssql & wkTippPlayer.Replace("'", "''") & "'"
            cmdIns.CommandText = ssql
            sptsofpartdif = cmdIns.ExecuteScalar

            'punkte aus der db
            tT1Goals = dr("fldTeam1Tipp")
            tT2Goals = dr("fldTeam2Tipp")

            i = 0 'punkte vom spieler

            ' The actual score comes from the arguments rather than from tblGames, so it is
            ' exactly what was written at the start of this call.
            sT1Goals = Team1Goals
            sT2Goals = Team2Goals

            'keine ergebnistipp
            If tT1Goals = -1 Or tT2Goals = -1 Then
                GoTo archiv_tip
            End If

            ' A -1 on either side of the tip or of the result jumps straight to the update with i
            ' still 0. Entering -1:-1 as the result therefore sets this player's stored points for
            ' the match back to 0, and an incomplete tip earns nothing.
            If sT1Goals = -1 Or sT2Goals = -1 Then
                GoTo archiv_tip
            End If

            ' The exact-score test comes first, so a 1:1 tip on a 1:1 result earns the exact-score
            ' points, not those of the draw branch. Example with result 2:1: a 2:1 tip earns
            ' sptsoftoto; a 3:0 tip earns sptsofpartdif because both are home wins; a 1:1 or 0:2
            ' tip earns 0.
            If sT1Goals = tT1Goals And sT2Goals = tT2Goals Then
                'richtig Ergebnis
                i = sptsoftoto
            ElseIf sT1Goals > sT2Goals And tT1Goals > tT2Goals Then
                'punktediff
                i = sptsofpartdif
            ElseIf sT1Goals < sT2Goals And tT1Goals < tT2Goals Then
                'punktediff
                i = sptsofpartdif
            ElseIf sT1Goals = sT2Goals And tT1Goals = tT2Goals Then
                'punktediff
                i = sptsofpartdif
            End If
archiv_tip:
            ' The update is keyed on player, cup and game, so every row of the outer reader writes
            ' to the same tblTipp rows, and the last row processed decides the stored value. A
            ' fresh command goes into cmdIns here, and the CommandText assignments in later
            ' iterations change that new command.
            ssql = "UPDATE tblTipp SET fldPoints = "
            ssql = ssql & i & " WHERE fldName = '"
            ssql = ssql & wkTippPlayer.Replace("'", "''") & "' AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGameID = "
            ssql &= GameID
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            cmdIns.ExecuteNonQuery()

        End While
        ' Closes the tip reader. The value returned is the one set by the stage step, however many
        ' tip rows were scored, including none.
        dr.Close()
        dr.Dispose()
        Return result
    End Function
    ''' <summary>
    ''' Chooses the tie-break rules by cup. Only the exact wkCurrCup value "EM2008" goes to
    ''' CalcRankEM; every other cup goes to CalcRankWM. Both take the same group game type, update
    ''' the same tables and return in the same way.
    ''' </summary>
    Public Function CalcRank(ByVal sGameType As String) As Boolean
        If wkCurrCup = "EM2008" Then
            Return CalcRankEM(sGameType)
        End If
        Return CalcRankWM(sGameType)
    End Function
    ''' <summary>
    ''' Rebuilds the group whose letter is the first character of sGameType, in five phases: reset
    ''' the slots fed by the group, recount each team's totals, rank by points, break ties at places
    ''' 1, 2 and 3, and seed the next round if the group is complete. Ties here go to overall goal
    ''' difference, then overall goals, then points, difference and goals among the tied teams, then
    ''' lots. Returns False only when FillRoundsOfSixteen does.
    ''' </summary>
    Public Function CalcRankWM(ByVal sGameType As String) As Boolean
        Dim cmd As SqlCeCommand
        Dim dr2 As SqlCeDataReader
        Dim iMatchCount As Integer
        Dim AllMatchesDone As Boolean
        Dim i As Integer
        Dim iSum As Integer
        Dim DirResultTable As DataTable
        Dim Rank As Integer
        Dim idx As Integer = 0
        Dim DView As DataView
        Dim DrowsAfter As Integer
        Dim tmpCount As Integer
        Dim tmpRank As Integer

        'T1ID SETZEN
        ssql = "UPDATE tblGames SET fldTeam1ID = fldTeam1Type WHERE (fldTeam1Type = '" & _
              "S" & sGameType.Substring(0, 1) & "' OR fldTeam1Type = '" & _
              "Z" & sGameType.Substring(0, 1) & "') AND fldYearID = '" & _
              wkCurrCup & "'"
        ' Puts the slot code back into fldTeam1ID for every match of this cup whose first slot is
        ' typed 'S' or 'Z' plus the group letter. These are the slots FillRoundsOfSixteen fills
        ' with the teams at rank 1 and rank 2. After every group result they show the code again,
        ' until the end of this method seeds them once the group is complete.
        cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmd.ExecuteNonQuery()

        'T2ID SETZEN
        ssql = "UPDATE tblGames SET fldTeam2ID = fldTeam2Type WHERE (fldTeam2Type = '" & _
              "S" & sGameType.Substring(0, 1) & "' OR fldTeam2Type = '" & _
         "Z" & sGameType.Substring(0, 1) & "') AND fldYearID = '" & wkCurrCup & "'"
        ' Same reset for second slots. Both resets run before the recount, so even a corrected
        ' result in a finished group first removes the seeded teams. The current ranking then
        ' decides who is written back.
        cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmd.ExecuteNonQuery()

        'group nehmen und punkte update/aktualisieren
        ssql = "SELECT * FROM tblGroups WHERE fldGroupID = '" & sGameType.Substring(0, 1) & "'"
        ssql = ssql & " AND fldYearID = '" & wkCurrCup & "'"
        ' The reader over the group's team rows stays open in dr for the whole recount. Each
        ' team's matches are read through dr2, and its totals are written through cmdIns, so
        ' nothing called inside this loop may reassign dr.
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        dr = cmdRead.ExecuteReader
        idx = 0
        Dim Drawn As Integer
        Dim PlayedGames As Integer
        Dim GoalsShot As Integer
        Dim GoalsGot As Integer
        Dim Won As Integer
        Dim Lost As Integer
        Dim Points As Integer

        ' One pass per team row of the group. fldGroupNumber holds the value that this team's
        ' group matches store in fldTeam1Type or fldTeam2Type; it is also the key used to write
        ' the totals back.
        While dr.Read

            ' -1 marks the totals of a team without a played match. The counters switch to 0 on
            ' its first played match, so a team with no result keeps -1 in every column. The
            ' ranking step later turns that into rank -1.
            PlayedGames = -1
            Points = -1
            Won = -1
            Drawn = -1
            Lost = -1
            GoalsShot = -1
            GoalsGot = -1

            'spiele nehmen
            ssql = "SELECT * FROM tblGames WHERE fldGameType = '" & sGameType
            ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "' AND " & _
                  "(fldTeam1Type = '" & CStr(dr("fldGroupNumber"))
            ssql = ssql & "' OR fldTeam2Type = '" & CStr(dr("fldGroupNumber")) & "')"
            ' Only matches whose fldGameType equals sGameType exactly are read, with the team on
            ' either side. The completeness count further down matches only on the first character
            ' of fldGameType.
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            dr2 = cmdRead.ExecuteReader

            'ausauswerten
            While dr2.Read

                'Game without result, not played
                If CInt(dr2("fldTeam1Goals")) = -1 And CInt(dr2("fldTeam2Goals")) = -1 Then
                    ' A match counts as unplayed only when both goal fields are -1. It is then
                    ' skipped without touching any counter, so it neither adds a played match nor
                    ' switches the counters from -1 to 0.
                    GoTo NoResult
                End If

                'Initialize
                If PlayedGames = -1 Then
                    ' The seven counters switch from -1 to 0 one by one on the first played match.
                    ' After that these checks do nothing, because the counters only grow.
                    PlayedGames = 0
                End If
                If Points = -1 Then
                    Points = 0
                End If
                If Won = -1 Then
                    Won = 0
                End If
                If Lost = -1 Then
                    Lost = 0
                End If
                If Drawn = -1 Then
                    Drawn = 0
                End If
                If GoalsShot = -1 Then
                    GoalsShot = 0
                End If
                If GoalsGot = -1 Then
                    GoalsGot = 0
                End If

                'played games add one
                PlayedGames = PlayedGames + 1
                ' The team's own side decides which goal field counts as scored: if its group
                ' number is in fldTeam1Type it is the first team, otherwise the second. A win
                ' gives 3 points, a draw 1, a loss 0. Example: a 2:0 win and a 1:1 draw give 2
                ' played, 4 points, 1 won, 1 drawn, 0 lost, 3 scored, 1 conceded.
                If CStr(dr2("fldTeam1Type")) = CStr(dr("fldGroupNumber")) Then
                    'team1
                    If CInt(dr2("fldTeam1Goals")) = CInt(dr2("fldTeam2Goals")) Then
                        'remis
                        Points = Points + 1
                        Drawn = Drawn + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam1Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam2Goals"))
                    ElseIf CInt(dr2("fldTeam1Goals")) > CInt(dr2("fldTeam2Goals")) Then
                        'win
                        Points = Points + 3
                        Won = Won + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam1Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam2Goals"))
                    Else
                        'lost
                        Lost = Lost + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam1Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam2Goals"))
                    End If
                Else
                    'team2
                    If CInt(dr2("fldTeam2Goals")) = CInt(dr2("fldTeam1Goals")) Then
                        'remis
                        Points = Points + 1
                        Drawn = Drawn + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam2Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam1Goals"))
                    ElseIf CInt(dr2("fldTeam2Goals")) > CInt(dr2("fldTeam1Goals")) Then
                        'win
                        Points = Points + 3
                        Won = Won + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam2Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam1Goals"))
                    Else
                        'lost
                        Lost = Lost + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam2Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam1Goals"))
                    End If
                End If
NoResult:
            End While
            ' The match reader for this team is closed before the update and before the next
            ' team's query opens a new one; the team reader in dr stays open.
            dr2.Close()
            dr2.Dispose()

            'punkte schreiben
            ssql = "UPDATE tblGroups SET "
            ' Every team row of the group is rewritten, including a row without a played match,
            ' which gets -1 in all seven columns. The WHERE clause uses only the group number and
            ' the cup, so group numbers must be unique within a cup.
            ssql = ssql & "fldGameCount = " & PlayedGames
            ssql = ssql & ", fldPoints = " & Points
            ssql = ssql & ", fldWon = " & Won
            ssql = ssql & ", fldDrawn = " & Drawn
            ssql = ssql & ", fldLost = " & Lost
            ssql = ssql & ", fldGoalsShot = " & GoalsShot
            ssql = ssql & ", fldGoalsGot = " & GoalsGot
            ssql = ssql & " WHERE fldYearID = '" & wkCurrCup
            ssql = ssql & "' AND fldGroupNumber = '" & CStr(dr("fldGroupNumber")) & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            cmdIns.ExecuteNonQuery()
            ' After the loop idx equals the number of team rows in the group; the completeness
            ' check derives the expected number of matches from it.
            idx = idx + 1
        End While

        ' The team reader is closed before the ranking query reopens dr, since the field can hold
        ' only one reader.
        dr.Close()
        dr.Dispose()

        'RANK RECHNEN
        'fldQuerPoints ASC
        'fldDirDiff DESC
        'fldGShot DESC 
        'toss compulsion if necessary
        i = 0
        ' Standard competition ranking by points: teams with equal points share a rank, and the
        ' next team's rank equals its position. i holds the previous points and starts at 0; Rank
        ' starts at 1, so a leader with 0 points still gets rank 1. Example: points 7, 4, 4, 1
        ' give ranks 1, 2, 2, 4.
        iMatchCount = 0
        Rank = 1

        ' Only teams with at least one played match take part. Teams whose fldGameCount is still
        ' -1 are set to rank -1 right after this loop instead of getting a position.
        ssql = "SELECT fldPoints, fldGroupNumber FROM tblGroups WHERE fldGroupID = '" & sGameType.Substring(0, 1)
        ssql = ssql & "' AND fldGameCount > 0 AND fldYearID = '"
        ssql = ssql & wkCurrCup & "' ORDER BY fldPoints DESC"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        dr = cmdRead.ExecuteReader
        While dr.Read
            'rank abgleich nach punkte
            If i = CInt(dr("fldPoints")) Then
                iMatchCount = iMatchCount + 1
            Else
                iMatchCount = iMatchCount + 1
                Rank = iMatchCount
            End If
            ' i keeps the points of the previous row; comparing against it is what lets equal
            ' points share a rank.
            i = dr("fldPoints")
            ssql = "UPDATE tblGroups SET fldGroupRank = " & Rank & " WHERE fldYearID = '"
            ssql &= wkCurrCup & "' AND fldGroupNumber = '" & CStr(dr("fldGroupNumber")) & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            cmdIns.ExecuteNonQuery()
        End While

        'entferne eigtl rank -1 machen
        ssql = "UPDATE tblGroups SET fldGroupRank = -1 WHERE fldYearID = '"
        ' Rank -1 keeps teams without a played match out of the counts at places 1 to 3 below and
        ' out of FillRoundsOfSixteen, which reads only ranks 1 and 2. The update runs while the
        ' ranking reader is still open, but it touches only rows that reader excluded.
        ssql = ssql & wkCurrCup & "' AND fldGameCount < 0 AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
        cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmdIns.ExecuteNonQuery()

        dr.Close()
        dr.Dispose()

        'pruefen, ob alle in gruppe gespielt
        ssql = "SELECT COUNT(*) FROM tblGames WHERE SUBSTRING(fldGameType,1,1) = '"
        ssql = ssql & sGameType.Substring(0, 1) & "' AND fldYearID = '"
        ssql = ssql & wkCurrCup & "' AND NOT fldTeam1Goals = -1"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        ' For n team rows the loop adds n-1, n-2, ... 1, the number of matches in a single round
        ' robin; 4 teams give 3+2+1 = 6. The group counts as complete when the number of its
        ' matches with a first-team goal other than -1 equals that sum.
        idx = idx - 1
        While idx <> 0
            iSum = iSum + idx
            idx = idx - 1
        End While
        ' tmpCount is the number of group matches with a first-team goal other than -1.
        ' AllMatchesDone is True only if this equals iSum exactly, so one match too many or too
        ' few leaves it False and postpones both lots and seeding.
        tmpCount = cmdRead.ExecuteScalar
        If tmpCount = iSum Then
            AllMatchesDone = True
        Else
            AllMatchesDone = False
        End If

        'pruefen, ob platz 1 nur eine mannschaft
        If tmpCount > 1 Then
            ' Tie-breaking starts only once the group has more than one played match. With one or
            ' none, the method goes straight to the caption update at the end.
            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            ' tmpRank is the number of teams sharing place 1. Each step of the loop applies one
            ' more criterion only while that number stays the same. When a criterion changes it,
            ' the new count is taken and the loop starts again from the first criterion for the
            ' teams still at rank 1. A tie split 1, 1, 3, for example, continues with two teams.
            tmpRank = cmdRead.ExecuteScalar
            If tmpRank > 1 Then
                'Rank 1 mehr als 1 Mannschaft
                'Mini Tabelle erstellen
                While tmpRank > 1
                    ' GetGrpTableDiff returns the teams at rank 1 with their group-wide totals,
                    ' and overall goal difference is the first criterion. i starts at -300, so the
                    ' first row opens a new rank unless its difference is itself -300; iMatchCount
                    ' starts at 0 because place 1 has no position above it. Example: differences
                    ' 4, 4, 1 give ranks 1, 1, 3.
                    DirResultTable = Me.GetGrpTableDiff(1, sGameType)
                    Rank = 1
                    DView = New DataView
                    DView.Table = DirResultTable
                    DView.Sort = "fldDirDiff DESC"
                    ' DrowsAfter is the last index of the view. All tied teams are re-ranked, not
                    ' just the leaders, so teams pushed down get their group position directly,
                    ' such as rank 3 in the example.
                    DrowsAfter = DView.Count - 1

                    i = -300
                    iMatchCount = 0
                    For idx = 0 To DrowsAfter
                        'rank abgleich nach punkte
                        If i = CInt(DView(idx)("fldDirDiff")) Then
                            iMatchCount = iMatchCount + 1
                        Else
                            iMatchCount = iMatchCount + 1
                            Rank = iMatchCount
                        End If
                        i = DView(idx)("fldDirDiff")
                        'punkte schreiben
                        DView(idx)("fldRank") = Rank
                        ' The new rank is stored in the view's row and written to tblGroups by
                        ' team ID and cup. The view is sorted on a different column than the one
                        ' written, so writing during the loop does not reorder the rows being
                        ' iterated.
                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        cmdRead.ExecuteNonQuery()
                    Next
                    'pruefen, ob platz 1 nur eine mannschaft
                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    ' An unchanged count means every team in the view is still at place 1.
                    ' Re-ranking the whole view by the next criterion alone is therefore
                    ' consistent with the result of this one.
                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                        ' Second criterion: overall goals scored, ranked on the same view, which
                        ' still holds the group-wide totals from GetGrpTableDiff; only the sort
                        ' order changes.
                        Rank = 1
                        DView.Sort = "fldGShot DESC"
                        DrowsAfter = DView.Count - 1

                        i = -300
                        iMatchCount = 0
                        For idx = 0 To DrowsAfter
                            If i = CInt(DView(idx)("fldGShot")) Then
                                iMatchCount = iMatchCount + 1
                            Else
                                iMatchCount = iMatchCount + 1
                                Rank = iMatchCount
                            End If
                            i = DView(idx)("fldGShot")
                            'punkte schreiben
                            DView(idx)("fldRank") = Rank
                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            cmdRead.ExecuteNonQuery()
                        Next
                        'pruefen, ob platz 1 nur eine mannschaft
                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                            'Tabelle neu erstellen nach Begegnung
                            DirResultTable = Me.GetDirectTable(1, sGameType)
                            ' The third criterion moves to matches among the tied teams.
                            ' GetDirectTable(1) builds a mini table from the results between the
                            ' teams now at rank 1, ranked by points. i starts at -1 here instead
                            ' of -300 because mini-table points start at 0 and only grow, so the
                            ' first row always opens rank 1.
                            Rank = 1
                            DView = New DataView
                            DView.Table = DirResultTable
                            DView.Sort = "fldPoints DESC"
                            DrowsAfter = DView.Count - 1

                            i = -1
                            iMatchCount = 0
                            For idx = 0 To DrowsAfter
                                If i = CInt(DView(idx)("fldPoints")) Then
                                    iMatchCount = iMatchCount + 1
                                Else
                                    iMatchCount = iMatchCount + 1
                                    Rank = iMatchCount
                                End If
                                i = DView(idx)("fldPoints")
                                'punkte schreiben
                                DView(idx)("fldDirRank") = Rank
                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                cmdRead.ExecuteNonQuery()
                            Next
                            'pruefen, ob platz 1 nur eine mannschaft
                            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                ' Fourth criterion: goal difference within the mini table, on the
                                ' same view re-sorted. Equal differences keep sharing the rank,
                                ' exactly as in the earlier steps.
                                Rank = 1
                                DView.Sort = "fldDirDiff DESC"
                                DrowsAfter = DView.Count - 1

                                i = -300
                                iMatchCount = 0
                                For idx = 0 To DrowsAfter
                                    If i = CInt(DView(idx)("fldDirDiff")) Then
                                        iMatchCount = iMatchCount + 1
                                    Else
                                        iMatchCount = iMatchCount + 1
                                        Rank = iMatchCount
                                    End If
                                    i = DView(idx)("fldDirDiff")
                                    'punkte schreiben
                                    DView(idx)("fldDirRank") = Rank
                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    cmdRead.ExecuteNonQuery()
                                Next
                                'pruefen, ob platz 1 nur eine mannschaft
                                ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                    ' Fifth criterion: goals scored within the mini table. This is
                                    ' the last computed step for place 1 in this method; if it
                                    ' changes nothing, the tie goes to lots.
                                    Rank = 1
                                    DView.Sort = "fldGShot DESC"
                                    DrowsAfter = DView.Count - 1

                                    i = -300
                                    iMatchCount = 0
                                    For idx = 0 To DrowsAfter
                                        If i = CInt(DView(idx)("fldGShot")) Then
                                            iMatchCount = iMatchCount + 1
                                        Else
                                            iMatchCount = iMatchCount + 1
                                            Rank = iMatchCount
                                        End If
                                        i = DView(idx)("fldGShot")
                                        'punkte schreiben
                                        DView(idx)("fldDirRank") = Rank
                                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                    Next
                                    'pruefen, ob platz 1 nur eine mannschaft
                                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    ' Lots are used only when the fifth criterion left the tie
                                    ' unchanged and AllMatchesDone is True. In every other case,
                                    ' including a count that did change in this step or matches
                                    ' still open, the else branch clears the group's tblToss rows
                                    ' and leaves the loop.
                                    If CInt(cmdRead.ExecuteScalar) = tmpRank And AllMatchesDone = True Then
                                        'Hier kann erst gelost werden
                                        ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        ' Reads the teams still at rank 1 into the dr field. This
                                        ' works only because the ranking reader was closed earlier
                                        ' and GetDirectTable and GetGrpTableDiff, which also use
                                        ' dr, are not called while this reader is open.
                                        dr = cmdRead.ExecuteReader
                                        Dim UpdatedTossTable As Boolean = False
                                        ' For each tied team, a tblToss row with its group ID and
                                        ' group number is looked up through the separate cmd and
                                        ' dr2. A row found overrides the computed rank with its
                                        ' stored fldGroupRank; if several rows match, the last one
                                        ' read is applied.
                                        While dr.Read
                                            Dim fullin As Boolean = False
                                            'überprüfen, ob schon gelost
                                            ssql = "SELECT * FROM tblToss WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & CStr(dr("fldGroupID")) & "' AND fldGroupNumber = '"
                                            ssql = ssql & CStr(dr("fldGroupNumber")) & "'"
                                            cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            dr2 = cmd.ExecuteReader
                                            While dr2.Read
                                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(dr2("fldGroupRank")) & " WHERE fldYearID = '"
                                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(dr("fldTeamID")) & "'"
                                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                cmdRead.ExecuteNonQuery()
                                                fullin = True
                                            End While
                                            dr2.Close()
                                            dr2.Dispose()
                                            'wenn noch kein eintrag drin, dann füllen
                                            If fullin = False Then
                                                ' A team without a tblToss row gets one, with its
                                                ' current rank stored as both fldCalcRank and
                                                ' fldGroupRank. On insertion both columns are equal
                                                ' and the team stays at rank 1 for now; a later call
                                                ' applies whatever fldGroupRank then holds.
                                                ssql = "INSERT INTO tblToss (fldYearID, fldGroupID, fldGroupNumber, fldTeamID, fldCalcRank, fldGroupRank) VALUES ('"
                                                ssql = ssql & CStr(dr("fldYearID")) & "', '"
                                                ssql = ssql & CStr(dr("fldGroupID")) & "', '"
                                                ssql = ssql & CStr(dr("fldGroupNumber")) & "', '"
                                                ssql = ssql & CStr(dr("fldTeamID")) & "', "
                                                ssql = ssql & CStr(dr("fldGroupRank")) & ", "
                                                ssql = ssql & CStr(dr("fldGroupRank")) & ")"
                                                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                cmdIns.ExecuteNonQuery()
                                                UpdatedTossTable = True
                                            End If
                                        End While
                                        dr.Close()
                                        dr.Dispose()
                                        ' The message appears only when at least one row was
                                        ' inserted. The captions are then refreshed and the method
                                        ' returns without checking places 2 and 3 or seeding. If
                                        ' every team already had a stored row, nothing returns and
                                        ' the loop runs again with tmpRank unchanged, now over the
                                        ' ranks taken from tblToss.
                                        If UpdatedTossTable Then
                                            MessageBox.Show(clsLang.getMessage("msgInf_NoFirst_Toss"), clsLang.getMessage("msgCapt_Toss"))
                                            If UpdateRegisters(sGameType) Then
                                                Return True
                                            End If
                                        End If
                                    Else
                                        ' Clearing the group's tblToss rows discards lots stored
                                        ' by an earlier call. If the tie still stands once the
                                        ' group is complete, new rows are inserted and the message
                                        ' is shown again.
                                        ssql = "DELETE FROM tblToss WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                        ' Exit While leaves only the place-1 loop; the checks for
                                        ' places 2 and 3 still run afterwards.
                                        Exit While
                                    End If
                                Else
                                    ' The criterion changed how many teams share rank 1. The new
                                    ' count becomes tmpRank, and the loop condition ends the loop
                                    ' once it is 1 or less.
                                    tmpRank = cmdRead.ExecuteScalar
                                End If
                            Else
                                tmpRank = cmdRead.ExecuteScalar
                            End If
                        Else
                            tmpRank = cmdRead.ExecuteScalar
                        End If
                    Else
                        tmpRank = cmdRead.ExecuteScalar
                    End If
                End While
            End If
            'pruefen ob rank 2 nur 1 mannschaft,wenn nicht dann los 
            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            ' Place 2 is counted only after the place-1 loop, so teams that lost a tie for first
            ' place and now share rank 2 are included in this check.
            tmpRank = cmdRead.ExecuteScalar

            If tmpRank > 1 Then
                'Rank 2 mehr als 1 Mannschaft
                'Mini Tabelle erstellen
                While tmpRank > 1
                    ' Same cascade as for place 1, on the teams at rank 2: overall goal
                    ' difference, overall goals, then points, goal difference and goals in the
                    ' mini table, then lots.
                    DirResultTable = Me.GetGrpTableDiff(2, sGameType)
                    Rank = 2
                    DView = New DataView
                    DView.Table = DirResultTable
                    DView.Sort = "fldDirDiff DESC"
                    DrowsAfter = DView.Count - 1

                    i = -300
                    ' iMatchCount starts at 1 in every place-2 step because one position lies
                    ' above the tie. With i starting at -300, the first row gets rank 2. Example:
                    ' differences 3, 1, 1 give ranks 2, 3, 3.
                    iMatchCount = 1
                    For idx = 0 To DrowsAfter
                        If i = CInt(DView(idx)("fldDirDiff")) Then
                            iMatchCount = iMatchCount + 1
                        Else
                            iMatchCount = iMatchCount + 1
                            Rank = iMatchCount
                        End If
                        i = DView(idx)("fldDirDiff")
                        'punkte schreiben
                        DView(idx)("fldRank") = Rank
                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        cmdRead.ExecuteNonQuery()
                    Next
                    'pruefen, ob platz 2 nur eine mannschaft
                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                        ' Overall goals scored for the teams still at rank 2, with iMatchCount
                        ' again starting at 1 so the first row keeps rank 2.
                        Rank = 2
                        DView.Sort = "fldGShot DESC"
                        DrowsAfter = DView.Count - 1

                        i = -300
                        iMatchCount = 1
                        For idx = 0 To DrowsAfter
                            If i = CInt(DView(idx)("fldGShot")) Then
                                iMatchCount = iMatchCount + 1
                            Else
                                iMatchCount = iMatchCount + 1
                                Rank = iMatchCount
                            End If
                            i = DView(idx)("fldGShot")
                            'punkte schreiben
                            DView(idx)("fldRank") = Rank
                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            cmdRead.ExecuteNonQuery()
                        Next
                        'pruefen, ob platz 2 nur eine mannschaft
                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                            'Tabelle neu erstellen nach Begegnung
                            DirResultTable = Me.GetDirectTable(2, sGameType)
                            ' GetDirectTable(2) builds the mini table from the matches among the
                            ' teams at rank 2, ranked by points with i starting at -1. Example:
                            ' mini points 4, 4, 1 give ranks 2, 2, 4.
                            Rank = 2
                            DView = New DataView
                            DView.Table = DirResultTable
                            DView.Sort = "fldPoints DESC"
                            DrowsAfter = DView.Count - 1

                            i = -1
                            iMatchCount = 1
                            For idx = 0 To DrowsAfter
                                If i = CInt(DView(idx)("fldPoints")) Then
                                    iMatchCount = iMatchCount + 1
                                Else
                                    iMatchCount = iMatchCount + 1
                                    Rank = iMatchCount
                                End If
                                i = DView(idx)("fldPoints")
                                'punkte schreiben
                                DView(idx)("fldDirRank") = Rank
                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                cmdRead.ExecuteNonQuery()
                            Next
                            'pruefen, ob platz 2 nur eine mannschaft
                            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                ' Mini-table goal difference, then in the next step mini-table
                                ' goals scored, both on the same re-sorted view.
                                Rank = 2
                                DView.Sort = "fldDirDiff DESC"
                                DrowsAfter = DView.Count - 1

                                i = -300
                                iMatchCount = 1
                                For idx = 0 To DrowsAfter
                                    If i = CInt(DView(idx)("fldDirDiff")) Then
                                        iMatchCount = iMatchCount + 1
                                    Else
                                        iMatchCount = iMatchCount + 1
                                        Rank = iMatchCount
                                    End If
                                    i = DView(idx)("fldDirDiff")
                                    'punkte schreiben
                                    DView(idx)("fldDirRank") = Rank
                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    cmdRead.ExecuteNonQuery()
                                Next
                                'pruefen, ob platz 2 nur eine mannschaft
                                ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                    ' Last computed criterion for place 2; an unchanged count
                                    ' after it leads to the lots check.
                                    Rank = 2
                                    DView.Sort = "fldGShot DESC"
                                    DrowsAfter = DView.Count - 1

                                    i = -300
                                    iMatchCount = 1
                                    For idx = 0 To DrowsAfter
                                        If i = CInt(DView(idx)("fldGShot")) Then
                                            iMatchCount = iMatchCount + 1
                                        Else
                                            iMatchCount = iMatchCount + 1
                                            Rank = iMatchCount
                                        End If
                                        i = DView(idx)("fldGShot")
                                        'punkte schreiben
                                        DView(idx)("fldDirRank") = Rank
                                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                    Next
                                    'pruefen, ob platz 2 nur eine mannschaft
                                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    ' Lots for place 2 need the same two conditions as for place
                                    ' 1: the tie unchanged after the last criterion, and
                                    ' AllMatchesDone True.
                                    If CInt(cmdRead.ExecuteScalar) = tmpRank And AllMatchesDone = True Then
                                        'Hier kann erst gelost werden
                                        ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        dr = cmdRead.ExecuteReader
                                        Dim UpdatedTossTable As Boolean = False
                                        While dr.Read
                                            Dim fullin As Boolean = False
                                            'überprüfen, ob schon gelost
                                            ssql = "SELECT * FROM tblToss WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & CStr(dr("fldGroupID")) & "' AND fldGroupNumber = '"
                                            ssql = ssql & CStr(dr("fldGroupNumber")) & "'"
                                            cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            dr2 = cmd.ExecuteReader
                                            While dr2.Read
                                                ' Stored lots at place 2 override the computed rank
                                                ' just as at place 1. The lookup is again by group
                                                ' ID and group number, and the update is by team ID.
                                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(dr2("fldGroupRank")) & " WHERE fldYearID = '"
                                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(dr("fldTeamID")) & "'"
                                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                cmdRead.ExecuteNonQuery()
                                                fullin = True
                                            End While
                                            dr2.Close()
                                            dr2.Dispose()
                                            'wenn noch kein eintrag drin, dann füllen
                                            If fullin = False Then
                                                ssql = "INSERT INTO tblToss (fldYearID, fldGroupID, fldGroupNumber, fldTeamID, fldCalcRank, fldGroupRank) VALUES ('"
                                                ssql = ssql & CStr(dr("fldYearID")) & "', '"
                                                ssql = ssql & CStr(dr("fldGroupID")) & "', '"
                                                ssql = ssql & CStr(dr("fldGroupNumber")) & "', '"
                                                ssql = ssql & CStr(dr("fldTeamID")) & "', "
                                                ssql = ssql & CStr(dr("fldGroupRank")) & ", "
                                                ssql = ssql & CStr(dr("fldGroupRank")) & ")"
                                                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                cmdIns.ExecuteNonQuery()
                                                UpdatedTossTable = True
                                            End If
                                        End While
                                        dr.Close()
                                        dr.Dispose()
                                        ' A different message key marks a tie at place 2. The
                                        ' method returns here, so place 3 and seeding wait for a
                                        ' later call.
                                        If UpdatedTossTable Then
                                            MessageBox.Show(clsLang.getMessage("msgInf_NoSecond_Toss"), clsLang.getMessage("msgCapt_Toss"))
                                            If UpdateRegisters(sGameType) Then
                                                Return True
                                            End If
                                        End If
                                    Else
                                        ' The else branch clears the tblToss rows of the whole
                                        ' group, not only those for place 2, and then leaves the
                                        ' place-2 loop.
                                        ssql = "DELETE FROM tblToss WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                        Exit While
                                    End If
                                Else
                                    tmpRank = cmdRead.ExecuteScalar
                                End If
                            Else
                                tmpRank = cmdRead.ExecuteScalar
                            End If
                        Else
                            tmpRank = cmdRead.ExecuteScalar
                        End If
                    Else
                        tmpRank = cmdRead.ExecuteScalar
                    End If
                End While
            End If
            'pruefen ob rank 3 nur 1 mannschaft,wenn nicht dann los
            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            ' Place 3 is checked after places 1 and 2 are settled, using the ranks those loops
            ' wrote.
            tmpRank = cmdRead.ExecuteScalar

            If tmpRank > 1 Then
                'Rank 3 mehr als 1 Mannschaft
                'Mini Tabelle erstellen
                While tmpRank > 1
                    ' Same cascade once more for the teams at rank 3. Example: differences 2, 2
                    ' give ranks 3, 3 and leave tmpRank unchanged for the next criterion;
                    ' differences 2, 0 give ranks 3, 4 and end the tie.
                    DirResultTable = Me.GetGrpTableDiff(3, sGameType)
                    Rank = 3
                    DView = New DataView
                    DView.Table = DirResultTable
                    DView.Sort = "fldDirDiff DESC"
                    DrowsAfter = DView.Count - 1

                    i = -300
                    ' iMatchCount starts at 2 in each place-3 step because two positions lie above
                    ' the tie.
                    iMatchCount = 2
                    For idx = 0 To DrowsAfter
                        If i = CInt(DView(idx)("fldDirDiff")) Then
                            iMatchCount = iMatchCount + 1
                        Else
                            iMatchCount = iMatchCount + 1
                            Rank = iMatchCount
                        End If
                        i = DView(idx)("fldDirDiff")
                        'punkte schreiben
                        DView(idx)("fldRank") = Rank
                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        cmdRead.ExecuteNonQuery()
                    Next
                    'pruefen, ob platz 3 nur eine mannschaft
                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                        ' Overall goals scored for the teams still at rank 3.
                        Rank = 3
                        DView.Sort = "fldGShot DESC"
                        DrowsAfter = DView.Count - 1

                        i = -300
                        iMatchCount = 2
                        For idx = 0 To DrowsAfter
                            If i = CInt(DView(idx)("fldGShot")) Then
                                iMatchCount = iMatchCount + 1
                            Else
                                iMatchCount = iMatchCount + 1
                                Rank = iMatchCount
                            End If
                            i = DView(idx)("fldGShot")
                            'punkte schreiben
                            DView(idx)("fldRank") = Rank
                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            cmdRead.ExecuteNonQuery()
                        Next
                        'pruefen, ob platz 3 nur eine mannschaft
                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                            'Tabelle neu erstellen nach Begegnung
                            DirResultTable = Me.GetDirectTable(3, sGameType)
                            ' Mini table for the teams at rank 3, ranked by points with i starting
                            ' at -1. Example: mini points 3, 1 give ranks 3, 4.
                            Rank = 3
                            DView = New DataView
                            DView.Table = DirResultTable
                            DView.Sort = "fldPoints DESC"
                            DrowsAfter = DView.Count - 1

                            i = -1
                            iMatchCount = 2
                            For idx = 0 To DrowsAfter
                                If i = CInt(DView(idx)("fldPoints")) Then
                                    iMatchCount = iMatchCount + 1
                                Else
                                    iMatchCount = iMatchCount + 1
                                    Rank = iMatchCount
                                End If
                                i = DView(idx)("fldPoints")
                                'punkte schreiben
                                DView(idx)("fldDirRank") = Rank
                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                cmdRead.ExecuteNonQuery()
                            Next
                            'pruefen, ob platz 3 nur eine mannschaft
                            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                ' Mini-table goal difference, followed in the next step by
                                ' mini-table goals.
                                Rank = 3
                                DView.Sort = "fldDirDiff DESC"
                                DrowsAfter = DView.Count - 1

                                i = -300
                                iMatchCount = 2
                                For idx = 0 To DrowsAfter
                                    If i = CInt(DView(idx)("fldDirDiff")) Then
                                        iMatchCount = iMatchCount + 1
                                    Else
                                        iMatchCount = iMatchCount + 1
                                        Rank = iMatchCount
                                    End If
                                    i = DView(idx)("fldDirDiff")
                                    'punkte schreiben
                                    DView(idx)("fldDirRank") = Rank
                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    cmdRead.ExecuteNonQuery()
                                Next
                                'pruefen, ob platz 3 nur eine mannschaft
                                ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                    Rank = 3
                                    DView.Sort = "fldGShot DESC"
                                    DrowsAfter = DView.Count - 1

                                    i = -300
                                    iMatchCount = 2
                                    For idx = 0 To DrowsAfter
                                        If i = CInt(DView(idx)("fldGShot")) Then
                                            iMatchCount = iMatchCount + 1
                                        Else
                                            iMatchCount = iMatchCount + 1
                                            Rank = iMatchCount
                                        End If
                                        i = DView(idx)("fldGShot")
                                        'punkte schreiben
                                        DView(idx)("fldDirRank") = Rank
                                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                    Next
                                    'pruefen, ob platz 3 nur eine mannschaft
                                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    ' Lots at place 3 need the unchanged tie and AllMatchesDone,
                                    ' as at the higher places.
                                    If CInt(cmdRead.ExecuteScalar) = tmpRank And AllMatchesDone = True Then
                                        'Hier kann erst gelost werden
                                        ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        dr = cmdRead.ExecuteReader
                                        Dim UpdatedTossTable As Boolean = False
                                        While dr.Read
                                            Dim fullin As Boolean = False
                                            'überprüfen, ob schon gelost
                                            ssql = "SELECT * FROM tblToss WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & CStr(dr("fldGroupID")) & "' AND fldGroupNumber = '"
                                            ssql = ssql & CStr(dr("fldGroupNumber")) & "'"
                                            cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            dr2 = cmd.ExecuteReader
                                            While dr2.Read
                                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(dr2("fldGroupRank")) & " WHERE fldYearID = '"
                                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(dr("fldTeamID")) & "'"
                                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                cmdRead.ExecuteNonQuery()
                                                fullin = True
                                            End While
                                            dr2.Close()
                                            dr2.Dispose()
                                            'wenn noch kein eintrag drin, dann füllen
                                            If fullin = False Then
                                                ssql = "INSERT INTO tblToss (fldYearID, fldGroupID, fldGroupNumber, fldTeamID, fldCalcRank, fldGroupRank) VALUES ('"
                                                ssql = ssql & CStr(dr("fldYearID")) & "', '"
                                                ssql = ssql & CStr(dr("fldGroupID")) & "', '"
                                                ssql = ssql & CStr(dr("fldGroupNumber")) & "', '"
                                                ssql = ssql & CStr(dr("fldTeamID")) & "', "
                                                ssql = ssql & CStr(dr("fldGroupRank")) & ", "
                                                ssql = ssql & CStr(dr("fldGroupRank")) & ")"
                                                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                cmdIns.ExecuteNonQuery()
                                                UpdatedTossTable = True
                                            End If
                                        End While
                                        dr.Close()
                                        dr.Dispose()
                                        If UpdatedTossTable Then
                                            ' After a new toss at place 3 the method returns
                                            ' before seeding; FillRoundsOfSixteen reads only ranks
                                            ' 1 and 2.
                                            MessageBox.Show(clsLang.getMessage("msgInf_NoThird_Toss"), clsLang.getMessage("msgCapt_Toss"))
                                            If UpdateRegisters(sGameType) Then
                                                Return True
                                            End If
                                        End If
                                    Else
                                        ssql = "DELETE FROM tblToss WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                        ' Unlike places 1 and 2, this branch returns at once, so
                                        ' neither FillRoundsOfSixteen nor UpdateRegisters below
                                        ' runs in this case.
                                        Return True
                                    End If
                                Else
                                    tmpRank = cmdRead.ExecuteScalar
                                End If
                            Else
                                tmpRank = cmdRead.ExecuteScalar
                            End If
                        Else
                            tmpRank = cmdRead.ExecuteScalar
                        End If
                    Else
                        tmpRank = cmdRead.ExecuteScalar
                    End If
                End While
            End If

            ' The next round is seeded only for a complete group, and FillRoundsOfSixteen receives
            ' just the group letter. An incomplete group only gets its captions refreshed.
            If AllMatchesDone Then
                'update fixtures
                If FillRoundsOfSixteen(sGameType.Substring(0, 1)) Then
                    If UpdateRegisters(sGameType) Then
                        Return True
                    End If
                Else
                    ' False is returned only here; UpdateGame passes it on as the result of the
                    ' group path.
                    Return False
                End If
            Else
                If UpdateRegisters(sGameType) Then
                    Return True
                End If
            End If
        Else
            'game does not end now
            If UpdateRegisters(sGameType) Then
                ' Reached when at most one group match has a result; only the captions are
                ' refreshed, and no ranks are checked for ties.
                Return True
            End If
        End If
        ' Reached when UpdateRegisters does not return True on one of the paths above; the method
        ' still reports success.
        Return True

    End Function
    ''' <summary>
    ''' Same phases as CalcRankWM, used only for the cup "EM2008". The tie-break chain differs:
    ''' after overall goal difference it turns to matches among the tied teams before overall goals
    ''' scored, and a last criterion sorts fldQuerPoints ascending before lots are drawn. Place 2
    ''' applies the mini-table criteria in the order difference, points, goals. iSum is reset
    ''' explicitly before the completeness count.
    ''' </summary>
    Public Function CalcRankEM(ByVal sGameType As String) As Boolean
        Dim cmd As SqlCeCommand
        Dim dr2 As SqlCeDataReader
        Dim iMatchCount As Integer
        Dim AllMatchesDone As Boolean
        Dim i As Integer
        Dim iSum As Integer
        Dim DirResultTable As DataTable
        Dim Rank As Integer
        Dim idx As Integer = 0
        Dim DView As DataView
        Dim DrowsAfter As Integer
        Dim tmpCount As Integer
        Dim tmpRank As Integer

        'T1ID SETZEN
        ssql = "UPDATE tblGames SET fldTeam1ID = fldTeam1Type WHERE (fldTeam1Type = '" & _
              "S" & sGameType.Substring(0, 1) & "' OR fldTeam1Type = '" & _
              "Z" & sGameType.Substring(0, 1) & "') AND fldYearID = '" & _
              wkCurrCup & "'"
        ' First-slot reset for the group's rank-1 and rank-2 slots, identical to CalcRankWM, so
        ' undoing the seeding does not depend on the cup.
        cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmd.ExecuteNonQuery()

        'T2ID SETZEN
        ssql = "UPDATE tblGames SET fldTeam2ID = fldTeam2Type WHERE (fldTeam2Type = '" & _
              "S" & sGameType.Substring(0, 1) & "' OR fldTeam2Type = '" & _
         "Z" & sGameType.Substring(0, 1) & "') AND fldYearID = '" & wkCurrCup & "'"
        ' Second-slot reset. Both resets must run before the recount, so that seeding at the end
        ' starts from the slot codes.
        cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmd.ExecuteNonQuery()

        'group nehmen und punkte update/aktualisieren
        ssql = "SELECT * FROM tblGroups WHERE fldGroupID = '" & sGameType.Substring(0, 1) & "'"
        ssql = ssql & " AND fldYearID = '" & wkCurrCup & "'"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        ' dr holds the team rows for the whole recount, and dr2 holds each team's matches, as in
        ' CalcRankWM.
        dr = cmdRead.ExecuteReader
        idx = 0
        Dim Drawn As Integer
        Dim PlayedGames As Integer
        Dim GoalsShot As Integer
        Dim GoalsGot As Integer
        Dim Won As Integer
        Dim Lost As Integer
        Dim Points As Integer

        While dr.Read

            ' The counters start at -1, so a team without a played match is written with -1
            ' everywhere and is later ranked -1.
            PlayedGames = -1
            Points = -1
            Won = -1
            Drawn = -1
            Lost = -1
            GoalsShot = -1
            GoalsGot = -1

            'spiele nehmen
            ssql = "SELECT * FROM tblGames WHERE fldGameType = '" & sGameType
            ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "' AND " & _
                  "(fldTeam1Type = '" & CStr(dr("fldGroupNumber"))
            ssql = ssql & "' OR fldTeam2Type = '" & CStr(dr("fldGroupNumber")) & "')"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            dr2 = cmdRead.ExecuteReader

            'ausauswerten
            While dr2.Read

                'Game without result, not played
                If CInt(dr2("fldTeam1Goals")) = -1 And CInt(dr2("fldTeam2Goals")) = -1 Then
                    ' A match with -1 on both sides is skipped and leaves the counters untouched.
                    GoTo NoResult
                End If

                'Initialize
                If PlayedGames = -1 Then
                    PlayedGames = 0
                End If
                If Points = -1 Then
                    Points = 0
                End If
                If Won = -1 Then
                    Won = 0
                End If
                If Lost = -1 Then
                    Lost = 0
                End If
                If Drawn = -1 Then
                    Drawn = 0
                End If
                If GoalsShot = -1 Then
                    GoalsShot = 0
                End If
                If GoalsGot = -1 Then
                    GoalsGot = 0
                End If

                'played games add one
                PlayedGames = PlayedGames + 1
                ' Example for a team listed second: a 0:3 match counts as a win, with 3 scored and
                ' 0 conceded, because scored goals are read from fldTeam2Goals on this side.
                If CStr(dr2("fldTeam1Type")) = CStr(dr("fldGroupNumber")) Then
                    'team1
                    If CInt(dr2("fldTeam1Goals")) = CInt(dr2("fldTeam2Goals")) Then
                        'remis
                        Points = Points + 1
                        Drawn = Drawn + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam1Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam2Goals"))
                    ElseIf CInt(dr2("fldTeam1Goals")) > CInt(dr2("fldTeam2Goals")) Then
                        'win
                        Points = Points + 3
                        Won = Won + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam1Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam2Goals"))
                    Else
                        'lost
                        Lost = Lost + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam1Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam2Goals"))
                    End If
                Else
                    'team2
                    If CInt(dr2("fldTeam2Goals")) = CInt(dr2("fldTeam1Goals")) Then
                        'remis
                        Points = Points + 1
                        Drawn = Drawn + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam2Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam1Goals"))
                    ElseIf CInt(dr2("fldTeam2Goals")) > CInt(dr2("fldTeam1Goals")) Then
                        'win
                        Points = Points + 3
                        Won = Won + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam2Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam1Goals"))
                    Else
                        'lost
                        Lost = Lost + 1
                        GoalsShot = GoalsShot + CInt(dr2("fldTeam2Goals"))
                        GoalsGot = GoalsGot + CInt(dr2("fldTeam1Goals"))
                    End If
                End If
NoResult:
            End While
            ' The match reader for this team is closed before the next team's query.
            dr2.Close()
            dr2.Dispose()

            'punkte schreiben
            ssql = "UPDATE tblGroups SET "
            ' Writes all seven totals by group number and cup, overwriting the previous values.
            ' The recount starts from scratch on every call, so corrected results are picked up.
            ssql = ssql & "fldGameCount = " & PlayedGames
            ssql = ssql & ", fldPoints = " & Points
            ssql = ssql & ", fldWon = " & Won
            ssql = ssql & ", fldDrawn = " & Drawn
            ssql = ssql & ", fldLost = " & Lost
            ssql = ssql & ", fldGoalsShot = " & GoalsShot
            ssql = ssql & ", fldGoalsGot = " & GoalsGot
            ssql = ssql & " WHERE fldYearID = '" & wkCurrCup
            ssql = ssql & "' AND fldGroupNumber = '" & CStr(dr("fldGroupNumber")) & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            cmdIns.ExecuteNonQuery()
            ' idx counts the team rows for the completeness check.
            idx = idx + 1
        End While

        dr.Close()
        dr.Dispose()

        'RANK RECHNEN
        'fldQuerPoints ASC
        'fldDirDiff DESC
        'fldGShot DESC 
        'toss compulsion if necessary
        i = 0
        ' Points ranking as in CalcRankWM. Example: points 5, 5, 5, 0 give ranks 1, 1, 1, 4,
        ' leaving a three-way tie at place 1 for the cascade below.
        iMatchCount = 0
        Rank = 1

        ssql = "SELECT fldPoints, fldGroupNumber FROM tblGroups WHERE fldGroupID = '" & sGameType.Substring(0, 1)
        ssql = ssql & "' AND fldGameCount > 0 AND fldYearID = '"
        ssql = ssql & wkCurrCup & "' ORDER BY fldPoints DESC"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        ' Only teams with a played match are read; the others are set to rank -1 after this loop.
        dr = cmdRead.ExecuteReader
        While dr.Read
            'rank abgleich nach punkte
            If i = CInt(dr("fldPoints")) Then
                iMatchCount = iMatchCount + 1
            Else
                iMatchCount = iMatchCount + 1
                Rank = iMatchCount
            End If
            i = dr("fldPoints")
            ssql = "UPDATE tblGroups SET fldGroupRank = " & Rank & " WHERE fldYearID = '"
            ssql &= wkCurrCup & "' AND fldGroupNumber = '" & CStr(dr("fldGroupNumber")) & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            cmdIns.ExecuteNonQuery()
        End While

        'entferne eigtl rank -1 machen
        ssql = "UPDATE tblGroups SET fldGroupRank = -1 WHERE fldYearID = '"
        ' Rank -1 keeps teams without a played match out of the tie counts at places 1 to 3.
        ssql = ssql & wkCurrCup & "' AND fldGameCount < 0 AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
        cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
        cmdIns.ExecuteNonQuery()

        dr.Close()
        dr.Dispose()

        'pruefen, ob alle in gruppe gespielt
        ssql = "SELECT COUNT(*) FROM tblGames WHERE SUBSTRING(fldGameType,1,1) = '"
        ssql = ssql & sGameType.Substring(0, 1) & "' AND fldYearID = '"
        ssql = ssql & wkCurrCup & "' AND NOT fldTeam1Goals = -1"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        ' With three team rows, for example, the loop adds 2+1 = 3 expected group matches.
        iSum = 0
        idx = idx - 1
        While idx <> 0
            iSum = iSum + idx
            idx = idx - 1
        End While
        ' AllMatchesDone compares the number of played matches with iSum exactly, as in
        ' CalcRankWM.
        tmpCount = cmdRead.ExecuteScalar
        If tmpCount = iSum Then
            AllMatchesDone = True
        Else
            AllMatchesDone = False
        End If

        'pruefen, ob platz 1 nur eine mannschaft
        If tmpCount > 1 Then
            ' Counts the teams at place 1 only if more than one group match has been played.
            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            tmpRank = cmdRead.ExecuteScalar
            If tmpRank > 1 Then
                'Rank 1 mehr als 1 Mannschaft
                'Mini Tabelle erstellen
                While tmpRank > 1
                    ' The first criterion at place 1 is overall goal difference, as in CalcRankWM;
                    ' from the next step on, the order differs.
                    DirResultTable = Me.GetGrpTableDiff(1, sGameType)
                    Rank = 1
                    DView = New DataView
                    DView.Table = DirResultTable
                    DView.Sort = "fldDirDiff DESC"
                    DrowsAfter = DView.Count - 1

                    i = -300
                    iMatchCount = 0
                    For idx = 0 To DrowsAfter
                        'rank abgleich nach punkte
                        If i = CInt(DView(idx)("fldDirDiff")) Then
                            iMatchCount = iMatchCount + 1
                        Else
                            iMatchCount = iMatchCount + 1
                            Rank = iMatchCount
                        End If
                        i = DView(idx)("fldDirDiff")
                        'punkte schreiben
                        DView(idx)("fldRank") = Rank
                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        cmdRead.ExecuteNonQuery()
                    Next
                    'pruefen, ob platz 1 nur eine mannschaft
                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                        'Tabelle neu erstellen nach Begegnung
                        DirResultTable = Me.GetDirectTable(1, sGameType)
                        ' Second criterion in this method: points in the mini table of the teams
                        ' still at rank 1, built by GetDirectTable(1). It comes before overall
                        ' goals scored, unlike in CalcRankWM.
                        Rank = 1
                        DView = New DataView
                        DView.Table = DirResultTable
                        DView.Sort = "fldPoints DESC"
                        DrowsAfter = DView.Count - 1

                        i = -1
                        iMatchCount = 0
                        For idx = 0 To DrowsAfter
                            If i = CInt(DView(idx)("fldPoints")) Then
                                iMatchCount = iMatchCount + 1
                            Else
                                iMatchCount = iMatchCount + 1
                                Rank = iMatchCount
                            End If
                            i = DView(idx)("fldPoints")
                            'punkte schreiben
                            DView(idx)("fldDirRank") = Rank
                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            cmdRead.ExecuteNonQuery()
                        Next
                        'pruefen, ob platz 1 nur eine mannschaft
                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                            ' Third criterion: mini-table goal difference on the same view.
                            Rank = 1
                            DView.Sort = "fldDirDiff DESC"
                            DrowsAfter = DView.Count - 1

                            i = -300
                            iMatchCount = 0
                            For idx = 0 To DrowsAfter
                                If i = CInt(DView(idx)("fldDirDiff")) Then
                                    iMatchCount = iMatchCount + 1
                                Else
                                    iMatchCount = iMatchCount + 1
                                    Rank = iMatchCount
                                End If
                                i = DView(idx)("fldDirDiff")
                                'punkte schreiben
                                DView(idx)("fldDirRank") = Rank
                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                cmdRead.ExecuteNonQuery()
                            Next
                            'pruefen, ob platz 1 nur eine mannschaft
                            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                ' Fourth criterion: goals scored in the mini table.
                                Rank = 1
                                DView.Sort = "fldGShot DESC"
                                DrowsAfter = DView.Count - 1

                                i = -300
                                iMatchCount = 0
                                For idx = 0 To DrowsAfter
                                    If i = CInt(DView(idx)("fldGShot")) Then
                                        iMatchCount = iMatchCount + 1
                                    Else
                                        iMatchCount = iMatchCount + 1
                                        Rank = iMatchCount
                                    End If
                                    i = DView(idx)("fldGShot")
                                    'punkte schreiben
                                    DView(idx)("fldDirRank") = Rank
                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    cmdRead.ExecuteNonQuery()
                                Next
                                'pruefen, ob platz 1 nur eine mannschaft
                                ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                    'Teams nach Toren in der Gruppe
                                    DView = New DataView
                                    ' The fifth criterion returns to overall goals scored. A fresh
                                    ' GetGrpTableDiff(1) is needed because the view currently
                                    ' holds the mini table, whose fldGShot counts only goals
                                    ' between the tied teams.
                                    DirResultTable = Me.GetGrpTableDiff(1, sGameType)
                                    DView.Table = DirResultTable
                                    Rank = 1
                                    DView.Sort = "fldGShot DESC"
                                    DrowsAfter = DView.Count - 1

                                    i = -300
                                    iMatchCount = 0
                                    For idx = 0 To DrowsAfter
                                        If i = CInt(DView(idx)("fldGShot")) Then
                                            iMatchCount = iMatchCount + 1
                                        Else
                                            iMatchCount = iMatchCount + 1
                                            Rank = iMatchCount
                                        End If
                                        i = DView(idx)("fldGShot")
                                        'punkte schreiben
                                        DView(idx)("fldRank") = Rank
                                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                    Next
                                    'pruefen, ob platz 1 nur eine mannschaft
                                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                        DView = New DataView
                                        DirResultTable = Me.GetGrpTableDiff(1, sGameType)
                                        DView.Table = DirResultTable
                                        Rank = 1
                                        ' Sixth criterion: fldQuerPoints as copied from tblGroups,
                                        ' sorted ascending so the lowest value gets the better
                                        ' rank. Example: values 2, 5, 5 give ranks 1, 2, 2. With
                                        ' all values equal, the tie remains.
                                        DView.Sort = "fldQuerPoints ASC"
                                        DrowsAfter = DView.Count - 1

                                        i = -300
                                        iMatchCount = 0
                                        For idx = 0 To DrowsAfter
                                            If i = CInt(DView(idx)("fldQuerPoints")) Then
                                                iMatchCount = iMatchCount + 1
                                            Else
                                                iMatchCount = iMatchCount + 1
                                                Rank = iMatchCount
                                            End If
                                            i = DView(idx)("fldQuerPoints")
                                            'punkte schreiben
                                            DView(idx)("fldRank") = Rank
                                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            cmdRead.ExecuteNonQuery()
                                        Next
                                        'pruefen, ob platz 1 nur eine mannschaft
                                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        ' Three outcomes. A single team left at rank 1 ends the
                                        ' loop. An unchanged tie with AllMatchesDone leads to
                                        ' lots. Anything else, including a partial split that
                                        ' leaves more than one team at rank 1, or matches still
                                        ' open, clears the group's tblToss rows and leaves the
                                        ' loop. Each CInt(cmdRead.ExecuteScalar) runs the count
                                        ' query again.
                                        If CInt(cmdRead.ExecuteScalar) = 1 Then
                                            tmpRank = cmdRead.ExecuteScalar
                                        ElseIf CInt(cmdRead.ExecuteScalar) > 1 And CInt(cmdRead.ExecuteScalar) = tmpRank And AllMatchesDone = True Then
                                            'Hier kann erst gelost werden, original rein
                                            ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = 1 AND fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            ' Lots work as in CalcRankWM: stored tblToss ranks
                                            ' override the computed ones, and missing rows are
                                            ' inserted with the current rank.
                                            dr = cmdRead.ExecuteReader
                                            Dim UpdatedTossTable As Boolean = False
                                            While dr.Read
                                                Dim fullin As Boolean = False
                                                'überprüfen, ob schon gelost
                                                ssql = "SELECT * FROM tblToss WHERE fldYearID = '"
                                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & CStr(dr("fldGroupID")) & "' AND fldGroupNumber = '"
                                                ssql = ssql & CStr(dr("fldGroupNumber")) & "'"
                                                cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                dr2 = cmd.ExecuteReader
                                                While dr2.Read
                                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(dr2("fldGroupRank")) & " WHERE fldYearID = '"
                                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(dr("fldTeamID")) & "'"
                                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                    cmdRead.ExecuteNonQuery()
                                                    fullin = True
                                                End While
                                                dr2.Close()
                                                dr2.Dispose()
                                                'wenn noch kein eintrag drin, dann füllen
                                                If fullin = False Then
                                                    ssql = "INSERT INTO tblToss (fldYearID, fldGroupID, fldGroupNumber, fldTeamID, fldCalcRank, fldGroupRank) VALUES ('"
                                                    ssql = ssql & CStr(dr("fldYearID")) & "', '"
                                                    ssql = ssql & CStr(dr("fldGroupID")) & "', '"
                                                    ssql = ssql & CStr(dr("fldGroupNumber")) & "', '"
                                                    ssql = ssql & CStr(dr("fldTeamID")) & "', "
                                                    ssql = ssql & CStr(dr("fldGroupRank")) & ", "
                                                    ssql = ssql & CStr(dr("fldGroupRank")) & ")"
                                                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                    cmdIns.ExecuteNonQuery()
                                                    UpdatedTossTable = True
                                                End If
                                            End While
                                            dr.Close()
                                            dr.Dispose()
                                            ' The message is shown only when lots were newly
                                            ' required; the method then returns before places 2
                                            ' and 3.
                                            If UpdatedTossTable Then
                                                MessageBox.Show(clsLang.getMessage("msgInf_NoFirst_Toss"), clsLang.getMessage("msgCapt_Toss"))
                                                If UpdateRegisters(sGameType) Then
                                                    Return True
                                                End If
                                            End If
                                        Else
                                            ' Clears stored lots for the whole group, so they are
                                            ' drawn anew if the tie is still there once all
                                            ' matches are in.
                                            ssql = "DELETE FROM tblToss WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            cmdRead.ExecuteNonQuery()
                                            Exit While
                                        End If
                                    Else
                                        tmpRank = cmdRead.ExecuteScalar
                                    End If
                                Else
                                    tmpRank = cmdRead.ExecuteScalar
                                End If
                            Else
                                tmpRank = cmdRead.ExecuteScalar
                            End If
                        Else
                            tmpRank = cmdRead.ExecuteScalar
                        End If
                    Else
                        tmpRank = cmdRead.ExecuteScalar
                    End If
                End While
            End If
            'pruefen ob rank 2 nur 1 mannschaft,wenn nicht dann los 
            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            ' Place 2 is checked after the place-1 loop, so it includes teams pushed down from a
            ' tie for first.
            tmpRank = cmdRead.ExecuteScalar

            If tmpRank > 1 Then
                'Rank 2 mehr als 1 Mannschaft
                'Mini Tabelle erstellen
                While tmpRank > 1
                    ' Place 2 starts with overall goal difference; iMatchCount starts at 1, so the
                    ' first row is rank 2.
                    DirResultTable = Me.GetGrpTableDiff(2, sGameType)
                    Rank = 2
                    DView = New DataView
                    DView.Table = DirResultTable
                    DView.Sort = "fldDirDiff DESC"
                    DrowsAfter = DView.Count - 1

                    i = -300
                    iMatchCount = 1
                    For idx = 0 To DrowsAfter
                        If i = CInt(DView(idx)("fldDirDiff")) Then
                            iMatchCount = iMatchCount + 1
                        Else
                            iMatchCount = iMatchCount + 1
                            Rank = iMatchCount
                        End If
                        i = DView(idx)("fldDirDiff")
                        'punkte schreiben
                        DView(idx)("fldRank") = Rank
                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        cmdRead.ExecuteNonQuery()
                    Next
                    'pruefen, ob platz 2 nur eine mannschaft
                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                        'Tabelle neu erstellen nach Begegnung
                        DirResultTable = Me.GetDirectTable(2, sGameType)
                        ' At place 2 the mini table is placed on the existing view and ranked
                        ' first by mini-table goal difference. Points among the tied teams come in
                        ' the next step, the reverse of the order at places 1 and 3.
                        DView.Table = DirResultTable
                        Rank = 2
                        DView.Sort = "fldDirDiff DESC"
                        DrowsAfter = DView.Count - 1

                        i = -300
                        iMatchCount = 1
                        For idx = 0 To DrowsAfter
                            If i = CInt(DView(idx)("fldDirDiff")) Then
                                iMatchCount = iMatchCount + 1
                            Else
                                iMatchCount = iMatchCount + 1
                                Rank = iMatchCount
                            End If
                            i = DView(idx)("fldDirDiff")
                            'punkte schreiben
                            DView(idx)("fldDirRank") = Rank
                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            cmdRead.ExecuteNonQuery()
                        Next
                        'pruefen, ob platz 2 nur eine mannschaft
                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                            'Tabelle neu erstellen nach Begegnung
                            DirResultTable = Me.GetDirectTable(2, sGameType)
                            ' The mini table is rebuilt from the teams now at rank 2 and ranked by
                            ' points, the second mini-table criterion at this place.
                            Rank = 2
                            DView = New DataView
                            DView.Table = DirResultTable
                            DView.Sort = "fldPoints DESC"
                            DrowsAfter = DView.Count - 1

                            i = -1
                            iMatchCount = 1
                            For idx = 0 To DrowsAfter
                                If i = CInt(DView(idx)("fldPoints")) Then
                                    iMatchCount = iMatchCount + 1
                                Else
                                    iMatchCount = iMatchCount + 1
                                    Rank = iMatchCount
                                End If
                                i = DView(idx)("fldPoints")
                                'punkte schreiben
                                DView(idx)("fldDirRank") = Rank
                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                cmdRead.ExecuteNonQuery()
                            Next
                            'pruefen, ob platz 2 nur eine mannschaft
                            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                'Tabelle neu erstellen nach Begegnung
                                DirResultTable = Me.GetDirectTable(2, sGameType)
                                Rank = 2
                                ' Rebuilt once more and ranked by goals scored in the mini table,
                                ' so the order at place 2 is difference, points, goals.
                                DView = New DataView
                                DView.Table = DirResultTable
                                DView.Sort = "fldGShot DESC"
                                DrowsAfter = DView.Count - 1

                                i = -300
                                iMatchCount = 1
                                For idx = 0 To DrowsAfter
                                    If i = CInt(DView(idx)("fldGShot")) Then
                                        iMatchCount = iMatchCount + 1
                                    Else
                                        iMatchCount = iMatchCount + 1
                                        Rank = iMatchCount
                                    End If
                                    i = DView(idx)("fldGShot")
                                    'punkte schreiben
                                    DView(idx)("fldDirRank") = Rank
                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    cmdRead.ExecuteNonQuery()
                                Next
                                'pruefen, ob platz 2 nur eine mannschaft
                                ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                    'Teams nach Toren in der Gruppe
                                    DView = New DataView
                                    ' Overall goals scored, from a fresh GetGrpTableDiff(2),
                                    ' because the view held the mini table until now.
                                    DirResultTable = Me.GetGrpTableDiff(2, sGameType)
                                    DView.Table = DirResultTable
                                    Rank = 2
                                    DView.Sort = "fldGShot DESC"
                                    DrowsAfter = DView.Count - 1

                                    i = -300
                                    iMatchCount = 1
                                    For idx = 0 To DrowsAfter
                                        If i = CInt(DView(idx)("fldGShot")) Then
                                            iMatchCount = iMatchCount + 1
                                        Else
                                            iMatchCount = iMatchCount + 1
                                            Rank = iMatchCount
                                        End If
                                        i = DView(idx)("fldGShot")
                                        'punkte schreiben
                                        DView(idx)("fldRank") = Rank
                                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                    Next
                                    'pruefen, ob platz 2 nur eine mannschaft
                                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                        DView = New DataView
                                        ' fldQuerPoints ascending, the last criterion before lots
                                        ' at place 2.
                                        DirResultTable = Me.GetGrpTableDiff(2, sGameType)
                                        DView.Table = DirResultTable
                                        Rank = 2
                                        DView.Sort = "fldQuerPoints ASC"
                                        DrowsAfter = DView.Count - 1

                                        i = -300
                                        iMatchCount = 1
                                        For idx = 0 To DrowsAfter
                                            If i = CInt(DView(idx)("fldQuerPoints")) Then
                                                iMatchCount = iMatchCount + 1
                                            Else
                                                iMatchCount = iMatchCount + 1
                                                Rank = iMatchCount
                                            End If
                                            i = DView(idx)("fldQuerPoints")
                                            'punkte schreiben
                                            DView(idx)("fldRank") = Rank
                                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            cmdRead.ExecuteNonQuery()
                                        Next
                                        'pruefen, ob platz 2 nur eine mannschaft
                                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        ' Same three outcomes as at place 1: one team left ends
                                        ' the loop; an unchanged tie with AllMatchesDone leads to
                                        ' lots; anything else clears the group's tblToss rows and
                                        ' leaves the loop.
                                        If CInt(cmdRead.ExecuteScalar) = 1 Then
                                            tmpRank = cmdRead.ExecuteScalar
                                        ElseIf CInt(cmdRead.ExecuteScalar) > 1 And CInt(cmdRead.ExecuteScalar) = tmpRank And AllMatchesDone = True Then
                                            'Hier kann erst gelost werden, original rein
                                            ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = 2 AND fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            dr = cmdRead.ExecuteReader
                                            Dim UpdatedTossTable As Boolean = False
                                            While dr.Read
                                                Dim fullin As Boolean = False
                                                'überprüfen, ob schon gelost
                                                ssql = "SELECT * FROM tblToss WHERE fldYearID = '"
                                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & CStr(dr("fldGroupID")) & "' AND fldGroupNumber = '"
                                                ssql = ssql & CStr(dr("fldGroupNumber")) & "'"
                                                cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                dr2 = cmd.ExecuteReader
                                                While dr2.Read
                                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(dr2("fldGroupRank")) & " WHERE fldYearID = '"
                                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(dr("fldTeamID")) & "'"
                                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                    cmdRead.ExecuteNonQuery()
                                                    fullin = True
                                                End While
                                                dr2.Close()
                                                dr2.Dispose()
                                                'wenn noch kein eintrag drin, dann füllen
                                                If fullin = False Then
                                                    ssql = "INSERT INTO tblToss (fldYearID, fldGroupID, fldGroupNumber, fldTeamID, fldCalcRank, fldGroupRank) VALUES ('"
                                                    ssql = ssql & CStr(dr("fldYearID")) & "', '"
                                                    ssql = ssql & CStr(dr("fldGroupID")) & "', '"
                                                    ssql = ssql & CStr(dr("fldGroupNumber")) & "', '"
                                                    ssql = ssql & CStr(dr("fldTeamID")) & "', "
                                                    ssql = ssql & CStr(dr("fldGroupRank")) & ", "
                                                    ssql = ssql & CStr(dr("fldGroupRank")) & ")"
                                                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                    cmdIns.ExecuteNonQuery()
                                                    UpdatedTossTable = True
                                                End If
                                            End While
                                            dr.Close()
                                            dr.Dispose()
                                            If UpdatedTossTable Then
                                                MessageBox.Show(clsLang.getMessage("msgInf_NoSecond_Toss"), clsLang.getMessage("msgCapt_Toss"))
                                                If UpdateRegisters(sGameType) Then
                                                    Return True
                                                End If
                                            End If
                                        Else
                                            ssql = "DELETE FROM tblToss WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            cmdRead.ExecuteNonQuery()
                                            Exit While
                                        End If
                                    Else
                                        tmpRank = cmdRead.ExecuteScalar
                                    End If
                                Else
                                    tmpRank = cmdRead.ExecuteScalar
                                End If
                            Else
                                tmpRank = cmdRead.ExecuteScalar
                            End If
                        Else
                            tmpRank = cmdRead.ExecuteScalar
                        End If
                    Else
                        tmpRank = cmdRead.ExecuteScalar
                    End If
                End While
            End If
            'pruefen ob rank 3 nur 1 mannschaft,wenn nicht dann los
            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            ' Place 3 is counted after places 1 and 2 are settled.
            tmpRank = cmdRead.ExecuteScalar

            If tmpRank > 1 Then
                'Rank 3 mehr als 1 Mannschaft
                'Mini Tabelle erstellen
                While tmpRank > 1
                    ' Place 3 follows the place-1 order: overall goal difference, then mini-table
                    ' points, difference and goals, then overall goals and fldQuerPoints.
                    ' iMatchCount starts at 2 in each step.
                    DirResultTable = Me.GetGrpTableDiff(3, sGameType)
                    Rank = 3
                    DView = New DataView
                    DView.Table = DirResultTable
                    DView.Sort = "fldDirDiff DESC"
                    DrowsAfter = DView.Count - 1

                    i = -300
                    iMatchCount = 2
                    For idx = 0 To DrowsAfter
                        If i = CInt(DView(idx)("fldDirDiff")) Then
                            iMatchCount = iMatchCount + 1
                        Else
                            iMatchCount = iMatchCount + 1
                            Rank = iMatchCount
                        End If
                        i = DView(idx)("fldDirDiff")
                        'punkte schreiben
                        DView(idx)("fldRank") = Rank
                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        cmdRead.ExecuteNonQuery()
                    Next
                    'pruefen, ob platz 3 nur eine mannschaft
                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                        'Tabelle neu erstellen nach Begegnung
                        DirResultTable = Me.GetDirectTable(3, sGameType)
                        ' Mini table for the teams at rank 3, ranked by points. Example: mini
                        ' points 3, 1 give ranks 3, 4.
                        Rank = 3
                        DView = New DataView
                        DView.Table = DirResultTable
                        DView.Sort = "fldPoints DESC"
                        DrowsAfter = DView.Count - 1

                        i = -1
                        iMatchCount = 2
                        For idx = 0 To DrowsAfter
                            If i = CInt(DView(idx)("fldPoints")) Then
                                iMatchCount = iMatchCount + 1
                            Else
                                iMatchCount = iMatchCount + 1
                                Rank = iMatchCount
                            End If
                            i = DView(idx)("fldPoints")
                            'punkte schreiben
                            DView(idx)("fldDirRank") = Rank
                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            cmdRead.ExecuteNonQuery()
                        Next
                        'pruefen, ob platz 3 nur eine mannschaft
                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                        If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                            ' Mini-table goal difference at place 3.
                            Rank = 3
                            DView.Sort = "fldDirDiff DESC"
                            DrowsAfter = DView.Count - 1

                            i = -300
                            iMatchCount = 2
                            For idx = 0 To DrowsAfter
                                If i = CInt(DView(idx)("fldDirDiff")) Then
                                    iMatchCount = iMatchCount + 1
                                Else
                                    iMatchCount = iMatchCount + 1
                                    Rank = iMatchCount
                                End If
                                i = DView(idx)("fldDirDiff")
                                'punkte schreiben
                                DView(idx)("fldDirRank") = Rank
                                ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                cmdRead.ExecuteNonQuery()
                            Next
                            'pruefen, ob platz 3 nur eine mannschaft
                            ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                            If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                ' Mini-table goals scored at place 3.
                                Rank = 3
                                DView.Sort = "fldGShot DESC"
                                DrowsAfter = DView.Count - 1

                                i = -300
                                iMatchCount = 2
                                For idx = 0 To DrowsAfter
                                    If i = CInt(DView(idx)("fldGShot")) Then
                                        iMatchCount = iMatchCount + 1
                                    Else
                                        iMatchCount = iMatchCount + 1
                                        Rank = iMatchCount
                                    End If
                                    i = DView(idx)("fldGShot")
                                    'punkte schreiben
                                    DView(idx)("fldDirRank") = Rank
                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldDirRank")) & " WHERE fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    cmdRead.ExecuteNonQuery()
                                Next
                                'pruefen, ob platz 3 nur eine mannschaft
                                ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                    'Teams nach Toren in der Gruppe
                                    DView = New DataView
                                    ' Overall goals scored, from a fresh GetGrpTableDiff(3).
                                    DirResultTable = Me.GetGrpTableDiff(3, sGameType)
                                    DView.Table = DirResultTable
                                    Rank = 3
                                    DView.Sort = "fldGShot DESC"
                                    DrowsAfter = DView.Count - 1

                                    i = -300
                                    iMatchCount = 2
                                    For idx = 0 To DrowsAfter
                                        If i = CInt(DView(idx)("fldGShot")) Then
                                            iMatchCount = iMatchCount + 1
                                        Else
                                            iMatchCount = iMatchCount + 1
                                            Rank = iMatchCount
                                        End If
                                        i = DView(idx)("fldGShot")
                                        'punkte schreiben
                                        DView(idx)("fldRank") = Rank
                                        ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        cmdRead.ExecuteNonQuery()
                                    Next
                                    'pruefen, ob platz 3 nur eine mannschaft
                                    ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                    ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                    If CInt(cmdRead.ExecuteScalar) = tmpRank Then
                                        DView = New DataView
                                        ' fldQuerPoints ascending at place 3.
                                        DirResultTable = Me.GetGrpTableDiff(3, sGameType)
                                        DView.Table = DirResultTable
                                        Rank = 3
                                        DView.Sort = "fldQuerPoints ASC"
                                        DrowsAfter = DView.Count - 1

                                        i = -300
                                        iMatchCount = 2
                                        For idx = 0 To DrowsAfter
                                            If i = CInt(DView(idx)("fldQuerPoints")) Then
                                                iMatchCount = iMatchCount + 1
                                            Else
                                                iMatchCount = iMatchCount + 1
                                                Rank = iMatchCount
                                            End If
                                            i = DView(idx)("fldQuerPoints")
                                            'punkte schreiben
                                            DView(idx)("fldRank") = Rank
                                            ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(DView(idx)("fldRank")) & " WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(DView(idx)("fldTeamID")) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            cmdRead.ExecuteNonQuery()
                                        Next
                                        'pruefen, ob platz 3 nur eine mannschaft
                                        ssql = "SELECT COUNT(*) FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                        ' As at places 1 and 2, except that the clearing branch
                                        ' returns from the method instead of leaving the loop.
                                        If CInt(cmdRead.ExecuteScalar) = 1 Then
                                            tmpRank = cmdRead.ExecuteScalar
                                        ElseIf CInt(cmdRead.ExecuteScalar) > 1 And CInt(cmdRead.ExecuteScalar) = tmpRank And AllMatchesDone = True Then
                                            'Hier kann erst gelost werden, original rein
                                            ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = 3 AND fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            dr = cmdRead.ExecuteReader
                                            Dim UpdatedTossTable As Boolean = False
                                            While dr.Read
                                                Dim fullin As Boolean = False
                                                'überprüfen, ob schon gelost
                                                ssql = "SELECT * FROM tblToss WHERE fldYearID = '"
                                                ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & CStr(dr("fldGroupID")) & "' AND fldGroupNumber = '"
                                                ssql = ssql & CStr(dr("fldGroupNumber")) & "'"
                                                cmd = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                dr2 = cmd.ExecuteReader
                                                While dr2.Read
                                                    ssql = "UPDATE tblGroups SET fldGroupRank = " & CStr(dr2("fldGroupRank")) & " WHERE fldYearID = '"
                                                    ssql = ssql & wkCurrCup & "' AND fldTeamID = '" & CStr(dr("fldTeamID")) & "'"
                                                    cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                    cmdRead.ExecuteNonQuery()
                                                    fullin = True
                                                End While
                                                dr2.Close()
                                                dr2.Dispose()
                                                'wenn noch kein eintrag drin, dann füllen
                                                If fullin = False Then
                                                    ssql = "INSERT INTO tblToss (fldYearID, fldGroupID, fldGroupNumber, fldTeamID, fldCalcRank, fldGroupRank) VALUES ('"
                                                    ssql = ssql & CStr(dr("fldYearID")) & "', '"
                                                    ssql = ssql & CStr(dr("fldGroupID")) & "', '"
                                                    ssql = ssql & CStr(dr("fldGroupNumber")) & "', '"
                                                    ssql = ssql & CStr(dr("fldTeamID")) & "', "
                                                    ssql = ssql & CStr(dr("fldGroupRank")) & ", "
                                                    ssql = ssql & CStr(dr("fldGroupRank")) & ")"
                                                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                                    cmdIns.ExecuteNonQuery()
                                                    UpdatedTossTable = True
                                                End If
                                            End While
                                            dr.Close()
                                            dr.Dispose()
                                            If UpdatedTossTable Then
                                                MessageBox.Show(clsLang.getMessage("msgInf_NoThird_Toss"), clsLang.getMessage("msgCapt_Toss"))
                                                If UpdateRegisters(sGameType) Then
                                                    Return True
                                                End If
                                            End If
                                        Else
                                            ssql = "DELETE FROM tblToss WHERE fldYearID = '"
                                            ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
                                            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                                            cmdRead.ExecuteNonQuery()
                                            ' Returning here skips seeding and the caption update,
                                            ' as in CalcRankWM.
                                            Return True
                                        End If
                                    Else
                                        tmpRank = cmdRead.ExecuteScalar
                                    End If
                                Else
                                    tmpRank = cmdRead.ExecuteScalar
                                End If
                            Else
                                tmpRank = cmdRead.ExecuteScalar
                            End If
                        Else
                            tmpRank = cmdRead.ExecuteScalar
                        End If
                    Else
                        tmpRank = cmdRead.ExecuteScalar
                    End If
                End While
            End If

            ' Seeding and the caption update mirror CalcRankWM: a complete group is seeded, an
            ' incomplete one only gets its captions refreshed.
            If AllMatchesDone Then
                'update fixtures
                If FillRoundsOfSixteen(sGameType.Substring(0, 1)) Then
                    If UpdateRegisters(sGameType) Then
                        Return True
                    End If
                Else
                    Return False
                End If
            Else
                If UpdateRegisters(sGameType) Then
                    Return True
                End If
            End If
        Else
            'game does not end now
            If UpdateRegisters(sGameType) Then
                Return True
            End If
        End If
        ' Reached when UpdateRegisters does not return True on one of the paths above; the method
        ' still reports success.
        Return True

    End Function

    ''' <summary>
    ''' Builds a mini table for the teams currently at rank rnk in the group, from the matches they
    ''' played against each other; the ranking cascades sort it by points, difference or goals.
    ''' fldTeamID and fldQuerPoints come from tblGroups, and points, goals and difference are
    ''' computed here.
    ''' </summary>
    Private Function GetDirectTable(ByVal rnk As Integer, ByVal sGameType As String) As DataTable
        ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = " & rnk & " AND fldYearID = '"
        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        dr = cmdRead.ExecuteReader
        ' fldTeamID, fldDirRank and fldPoints are added without a DataType, while the goal
        ' columns, the difference and fldQuerPoints are Integer. The counters start at 0 for every
        ' tied team, so a team that has not yet played any of the others stays at 0 points and 0
        ' goals.
        Dim DirResultTable As New DataTable
        Dim r As DataRow
        Dim rr As DataRow
        Dim idx As Integer
        Dim DrowsAfter As Integer
        DirResultTable.TableName = "tmpDirRanking"
        DirResultTable.Columns.Add("fldTeamID")
        DirResultTable.Columns.Add("fldDirRank")
        DirResultTable.Columns.Add("fldPoints")
        With DirResultTable.Columns.Add()
            .ColumnName = "fldGShot"
            .DataType = GetType(Integer)
        End With
        With DirResultTable.Columns.Add()
            .ColumnName = "fldGGot"
            .DataType = GetType(Integer)
        End With
        With DirResultTable.Columns.Add()
            .ColumnName = "fldDirDiff"
            .DataType = GetType(Integer)
        End With
        With DirResultTable.Columns.Add()
            .ColumnName = "fldQuerPoints"
            .DataType = GetType(Integer)
        End With

        While dr.Read
            r = DirResultTable.NewRow
            r.BeginEdit()
            r.Item("fldTeamID") = dr("fldTeamID")
            r.Item("fldDirRank") = 0
            r.Item("fldPoints") = 0
            r.Item("fldGShot") = 0
            r.Item("fldGGot") = 0
            r.Item("fldDirDiff") = 0
            ' fldQuerPoints is copied unchanged; the cascades sort fldQuerPoints only on tables
            ' from GetGrpTableDiff.
            r.Item("fldQuerPoints") = dr("fldQuerPoints")
            r.EndEdit()
            DirResultTable.Rows.Add(r)
        End While
        dr.Close()
        dr.Dispose()
        ' DrowsAfter is fixed before the pair loop; the loop adds no rows, so it stays valid.
        DrowsAfter = DirResultTable.Rows.Count - 1

        ' Visits every ordered pair of tied teams, including a team with itself, and looks for
        ' played matches with r as first team and rr as second. Because each pairing is queried in
        ' both orders, a match is found whichever side each team was entered on. Example: A 2:0 B
        ' and C 0:1 A give A 6 points, 3 scored, 0 conceded, difference 3; B -2 and C -1.
        For Each r In DirResultTable.Rows
            For idx = 0 To DrowsAfter
                rr = DirResultTable.Rows(idx)
                ' The match must be of exactly sGameType and have a first-team goal other than -1,
                ' so only played matches of this group type count.
                ssql = "SELECT * FROM tblGames WHERE fldTeam1ID = '"
                ssql &= r.Item("fldTeamID")
                ssql &= "' AND fldTeam2ID = '"
                ssql &= rr.Item("fldTeamID")
                ssql &= "' AND fldYearID = '"
                ssql &= wkCurrCup
                ssql &= "' AND fldGameType = '" & sGameType & "' AND NOT fldTeam1Goals = -1"
                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                dr = cmdRead.ExecuteReader
                ' A draw gives 1 point to each team and a win 3 to the winner; goals are added to
                ' both sides from each team's perspective.
                While dr.Read
                    'punkte
                    If dr("fldTeam1Goals") = dr("fldTeam2Goals") Then
                        'Remis
                        r("fldPoints") += 1
                        rr("fldPoints") += 1
                    ElseIf dr("fldTeam1Goals") > dr("fldTeam2Goals") Then
                        r("fldPoints") += 3
                    ElseIf dr("fldTeam1Goals") < dr("fldTeam2Goals") Then
                        rr("fldPoints") += 3
                    End If

                    'tore
                    r("fldGShot") += dr("fldTeam1Goals")
                    r("fldGGot") += dr("fldTeam2Goals")
                    rr("fldGShot") += dr("fldTeam2Goals")
                    rr("fldGGot") += dr("fldTeam1Goals")
                    'tordiff
                    r("fldDirDiff") = r("fldGShot") - r("fldGGot")
                    ' The difference is recomputed from the running totals after each match rather
                    ' than accumulated, so it always equals scored minus conceded.
                    rr("fldDirDiff") = rr("fldGShot") - rr("fldGGot")

                End While
                ' Each pair's reader is closed before the next query reassigns dr.
                dr.Close()
                dr.Dispose()
            Next
        Next

        ' Rows come back in reader order; the callers sort them through a DataView.
        Return DirResultTable
    End Function
    ''' <summary>
    ''' Builds a table of the teams currently at rank rnk in the group, carrying their group-wide
    ''' totals from tblGroups rather than their results against each other. The cascades use it for
    ''' overall goal difference, overall goals scored and fldQuerPoints.
    ''' </summary>
    Private Function GetGrpTableDiff(ByVal rnk As Integer, ByVal sGameType As String) As DataTable
        ssql = "SELECT * FROM tblGroups WHERE fldGroupRank = " & rnk & " AND fldYearID = '"
        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & sGameType.Substring(0, 1) & "'"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        dr = cmdRead.ExecuteReader
        Dim DirResultTable As New DataTable
        Dim r As DataRow
        ' Same table name as GetDirectTable, but with fldRank instead of fldDirRank and no
        ' fldPoints column; the cascades write the new rank into fldRank.
        DirResultTable.TableName = "tmpDirRanking"
        DirResultTable.Columns.Add("fldTeamID")
        DirResultTable.Columns.Add("fldRank")
        With DirResultTable.Columns.Add()
            .ColumnName = "fldGShot"
            .DataType = GetType(Integer)
        End With
        With DirResultTable.Columns.Add()
            .ColumnName = "fldGGot"
            .DataType = GetType(Integer)
        End With
        With DirResultTable.Columns.Add()
            .ColumnName = "fldDirDiff"
            .DataType = GetType(Integer)
        End With
        With DirResultTable.Columns.Add()
            .ColumnName = "fldQuerPoints"
            .DataType = GetType(Integer)
        End With

        ' The first pass only collects the tied teams with zeroed goals. The totals are filled in
        ' by the second pass after this reader is closed, because the second pass reopens dr.
        While dr.Read
            r = DirResultTable.NewRow
            r.BeginEdit()
            r.Item("fldTeamID") = dr("fldTeamID")
            r.Item("fldRank") = 0
            r.Item("fldGShot") = 0
            r.Item("fldGGot") = 0
            r.Item("fldDirDiff") = 0
            r.Item("fldQuerPoints") = dr("fldQuerPoints")
            r.EndEdit()
            DirResultTable.Rows.Add(r)
        End While
        dr.Close()
        dr.Dispose()

        ' The second pass looks up each team by team ID and cup, without the group letter, and
        ' copies the totals written by the recount earlier in CalcRankWM or CalcRankEM. If several
        ' rows match, the last one read wins.
        For Each r In DirResultTable.Rows
            ssql = "SELECT * FROM tblGroups WHERE fldTeamID = '"
            ssql &= r.Item("fldTeamID")
            ssql &= "' AND fldYearID = '"
            ssql &= wkCurrCup
            ssql &= "'"
            cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
            dr = cmdRead.ExecuteReader
            While dr.Read
                r("fldGShot") = dr("fldGoalsShot")
                r("fldGGot") = dr("fldGoalsGot")
                ' Example: 5 scored and 2 conceded give a difference of 3.
                r("fldDirDiff") = r("fldGShot") - r("fldGGot")
                r("fldQuerPoints") = dr("fldQuerPoints")
            End While
            dr.Close()
            dr.Dispose()
        Next

        ' The table holds one row per team at rank rnk; with no such team it is empty, and the
        ' callers' For loops do not run.
        Return DirResultTable
    End Function

    ''' <summary>
    ''' Seeds the next round from one group. The team at rank 1 goes into every slot typed 'S' plus
    ''' the group letter, and the team at rank 2 into every slot typed 'Z' plus the letter, on both
    ''' sides of the match. A failing update is reported in a message box and the remaining updates
    ''' still run.
    ''' </summary>
    Private Function FillRoundsOfSixteen(ByVal GroupID As String) As Boolean

        Dim TeamSpot As String
        ' FirstSpot records whether the reader returned any row; the first row clears it.
        Dim FirstSpot As Boolean = True

        'check group ranks
        ssql = "SELECT fldTeamID, fldGroupRank FROM tblGroups WHERE fldYearID = '"
        ssql = ssql & wkCurrCup & "' AND fldGroupID = '" & GroupID & "'"
        ' Reads only teams at rank 1 or 2, so TeamSpot is set on every row.
        ssql &= " AND (fldGroupRank = 1 OR fldGroupRank = 2)"
        cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
        dr = cmdRead.ExecuteReader
        ' If two teams still share rank 1 or 2, both rows are applied in reader order, and the
        ' later one overwrites the slot.
        While dr.Read
            FirstSpot = False
            If CInt(dr("fldGroupRank")) = 1 Then
                TeamSpot = "S"
            ElseIf CInt(dr("fldGroupRank")) = 2 Then
                TeamSpot = "Z"
            End If
            ' Both slot sides are updated because a seeded team may appear as first or as second
            ' team in the following match.
            ssql = "UPDATE tblGames SET fldTeam1ID = '" & CStr(dr("fldTeamID"))
            ssql = ssql & "' WHERE fldTeam1Type = '" & TeamSpot & GroupID
            ssql = ssql & "' AND tblGames.fldYearID = '" & wkCurrCup & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            ' A failing update shows the exception message and processing continues with the next
            ' slot and the next team.
            Try
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ssql = "UPDATE tblGames SET fldTeam2ID = '" & CStr(dr("fldTeamID"))
            ssql = ssql & "' WHERE fldTeam2Type = '" & TeamSpot & GroupID
            ssql = ssql & "' AND tblGames.fldYearID = '" & wkCurrCup & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            Try
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End While
        ' The reader is closed before the fallback updates, which use only cmdIns.
        dr.Close()

        ' FirstSpot stays True only when no team holds rank 1 or 2. The slots then get their codes
        ' 'S' and 'Z' plus the group letter back, undoing earlier seeding.
        If FirstSpot Then
            ssql = "UPDATE tblGames SET fldTeam1ID = 'S" & GroupID & "'"
            ssql = ssql & " WHERE fldTeam1Type = 'S" & GroupID & "' AND tblGames.fldYearID = '"
            ssql = ssql & wkCurrCup & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            Try
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ssql = "UPDATE tblGames SET fldTeam2ID = 'S" & GroupID & "'"
            ssql = ssql & " WHERE fldTeam2Type = 'S" & GroupID & "' AND tblGames.fldYearID = '"
            ssql = ssql & wkCurrCup & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            Try
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ssql = "UPDATE tblGames SET fldTeam1ID = 'Z" & GroupID & "'"
            ssql = ssql & " WHERE fldTeam1Type = 'Z" & GroupID & "' AND tblGames.fldYearID = '"
            ssql = ssql & wkCurrCup & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            Try
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ssql = "UPDATE tblGames SET fldTeam2ID = 'Z" & GroupID & "'"
            ssql = ssql & " WHERE fldTeam2Type = 'Z" & GroupID & "' AND tblGames.fldYearID = '"
            ssql = ssql & wkCurrCup & "'"
            cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
            Try
                cmdIns.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If

        ' Returns True after finishing; errors inside the updates are reported and do not change
        ' the result.
        Return True
    End Function
    ''' <summary>
    ''' Undoes the propagation of a knockout match with a level score. Slots typed 'S' plus the game
    ''' ID revert to that code; for a semi-final the 'V' slots do as well; for the third-place match
    ''' or the final the stored names in tblCupInfo are blanked. Returns True when UpdateRegisters
    ''' does; otherwise the function ends without a Return and yields False.
    ''' </summary>
    Private Function ClearGames(ByVal GameID As Integer, ByVal sgametype As String) As Boolean
        ' A GroupGame type matches no case here, and only the caption update runs.
        Select Case GetGameEnumType(sgametype)
            Case GameType.RSixteen
                ' Example: a level result in game 49 writes 'S49' back into every slot typed
                ' 'S49', on both sides.
                ssql = "UPDATE tblGames SET fldTeam1ID = 'S" & GameID
                ssql = ssql & "' WHERE fldTeam1Type = 'S" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = 'S" & GameID
                ssql = ssql & "' WHERE fldTeam2Type = 'S" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            Case GameType.QuarterFinals
                ssql = "UPDATE tblGames SET fldTeam1ID = 'S" & GameID
                ssql = ssql & "' WHERE fldTeam1Type = 'S" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = 'S" & GameID
                ssql = ssql & "' WHERE fldTeam2Type = 'S" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            Case GameType.SemiFinals
                ssql = "UPDATE tblGames SET fldTeam1ID = 'S" & GameID
                ssql = ssql & "' WHERE fldTeam1Type = 'S" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = 'S" & GameID
                ssql = ssql & "' WHERE fldTeam2Type = 'S" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()

                ' A semi-final also feeds a second match through slots typed 'V' plus the game ID,
                ' which UpdateFinals fills with the loser; these revert as well.
                ssql = "UPDATE tblGames SET fldTeam1ID = 'V" & GameID
                ssql = ssql & "' WHERE fldTeam1Type = 'V" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = 'V" & GameID
                ssql = ssql & "' WHERE fldTeam2Type = 'V" & GameID
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            ' Blanks the third-place name in every tblCupInfo row of the cup, whatever its
            ' language.
            Case GameType.ThirdPlace
                ssql = "UPDATE tblCupInfo SET fldCupThird = ''"
                ssql = ssql & " WHERE fldCupID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            ' Blanks both winner and runner-up for every language row of the cup.
            Case GameType.Final
                ssql = "UPDATE tblCupInfo SET fldCupWinner = ''"
                ssql &= ", fldCupSecond = ''"
                ssql = ssql & " WHERE fldCupID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
        End Select
        ' GameID is passed as the optional string parameter, so UpdateRegisters refreshes the
        ' caption of this match and of the matches it feeds.
        If UpdateRegisters(sgametype, GameID) Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Refreshes tblShortCuts captions for the current cup and LanguageID with text from
    ''' GetRegisterCaption. For a group type it refreshes every match with a slot typed 'S' or 'Z'
    ''' plus the group letter. For a knockout type it refreshes the match GameID itself and every
    ''' match with a slot typed 'S' or 'V' plus that ID. GameID is read only in the knockout branch.
    ''' Both branches return True.
    ''' </summary>
    Public Function UpdateRegisters(ByVal sGameType As String, Optional ByVal GameID As String = "") As Boolean
        'must be able to update the GameTypeShortcuts
        Select Case GetGameEnumType(sGameType)
            ' Group calls come from CalcRankWM and CalcRankEM without a GameID; the slots fed by
            ' the group are found by the group letter alone.
            Case GameType.GroupGame
                ssql = "SELECT fldGameID FROM tblGames WHERE (fldTeam1Type = 'S" & sGameType.Substring(0, 1)
                ssql = ssql & "' OR fldTeam1Type = 'Z" & sGameType.Substring(0, 1)
                ssql = ssql & "' OR fldTeam2Type = 'S" & sGameType.Substring(0, 1)
                ssql = ssql & "' OR fldTeam2Type = 'Z" & sGameType.Substring(0, 1)
                ssql = ssql & "') AND fldYearID = '" & wkCurrCup & "'"
                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                ' Reads into dr, so callers must close their own reader in dr first. CalcRankWM,
                ' CalcRankEM and UpdateFinals close theirs before every call here.
                dr = cmdRead.ExecuteReader
                While dr.Read
                    ssql = "UPDATE tblShortCuts SET fldShortCutName = '"
                    ' The caption is computed separately for each game ID read, and only the
                    ' shortcut row of that game in the current language is changed.
                    ssql &= GetRegisterCaption(wkCurrCup, dr("fldGameID"))
                    ssql = ssql & "' WHERE fldShortCutTag = '" & CStr(dr("fldGameID")) & "'"
                    ssql = ssql & " AND fldCupID = '" & wkCurrCup & "'"
                    ssql = ssql & " AND fldLangID = '" & LanguageID & "'"
                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    cmdIns.ExecuteNonQuery()
                End While
                dr.Close()
                dr.Dispose()
                Return True
            Case Else
                ' The match's own caption is refreshed first, then those of the matches that take
                ' its winner or loser.
                ssql = "UPDATE tblShortCuts SET fldShortCutName = '"
                ssql &= GetRegisterCaption(wkCurrCup, GameID)
                ssql = ssql & "' WHERE fldShortCutTag = '" & GameID & "'"
                ssql = ssql & " AND fldCupID = '" & wkCurrCup & "'"
                ssql = ssql & " AND fldLangID = '" & LanguageID & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()

                'update group ranks
                ssql = "SELECT fldGameID FROM tblGames WHERE (fldTeam1Type = 'S" & GameID
                ssql = ssql & "' OR fldTeam1Type = 'V" & GameID
                ssql = ssql & "' OR fldTeam2Type = 'S" & GameID
                ssql = ssql & "' OR fldTeam2Type = 'V" & GameID
                ssql = ssql & "') AND fldYearID = '" & wkCurrCup & "'"

                ' The matches fed by this game are found through the slot codes 'S' and 'V' plus
                ' the game ID, the same codes that UpdateFinals and ClearGames write.
                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                dr = cmdRead.ExecuteReader
                While dr.Read
                    ssql = "UPDATE tblShortCuts SET fldShortCutName = '"
                    ssql &= GetRegisterCaption(wkCurrCup, dr("fldGameID"))

                    ssql = ssql & "' WHERE fldShortCutTag = '" & CStr(dr("fldGameID")) & "'"
                    ssql = ssql & " AND fldCupID = '" & wkCurrCup & "'"
                    ssql = ssql & " AND fldLangID = '" & LanguageID & "'"
                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    cmdIns.ExecuteNonQuery()
                End While
                dr.Close()
                dr.Dispose()
                ' The reader is closed before returning, so the caller can use dr again.
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Moves the result of a decided knockout match on. For the round of sixteen, quarter-finals
    ''' and semi-finals the winner's ID goes into every slot typed 'S' plus the game ID; for a
    ''' semi-final the loser also goes into slots typed 'V' plus the game ID. For the third-place
    ''' match and the final, team names are stored in tblCupInfo. Returns True when UpdateRegisters
    ''' does, otherwise False.
    ''' </summary>
    Private Function UpdateFinals(ByVal sGameType As String, ByVal Gameid As Integer, ByVal WinnerID As String, ByVal LooserID As String) As Boolean
        Select Case GetGameEnumType(sGameType)
            ' Example: if game 49 is won by the second team, UpdateGame passes Team2ID as
            ' WinnerID, and every slot typed 'S49' receives it on whichever side it appears.
            Case GameType.RSixteen
                ssql = "UPDATE tblGames SET fldTeam1ID = '" & WinnerID
                ssql = ssql & "' WHERE fldTeam1Type = 'S" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = '" & WinnerID
                ssql = ssql & "' WHERE fldTeam2Type = 'S" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            Case GameType.QuarterFinals
                ssql = "UPDATE tblGames SET fldTeam1ID = '" & WinnerID
                ssql = ssql & "' WHERE fldTeam1Type = 'S" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = '" & WinnerID
                ssql = ssql & "' WHERE fldTeam2Type = 'S" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            ' Semi-finals update four slot sets: the winner into 'S' slots and the loser into 'V'
            ' slots, each on both sides.
            Case GameType.SemiFinals
                ssql = "UPDATE tblGames SET fldTeam1ID = '" & WinnerID
                ssql = ssql & "' WHERE fldTeam1Type = 'S" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = '" & WinnerID
                ssql = ssql & "' WHERE fldTeam2Type = 'S" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()

                ssql = "UPDATE tblGames SET fldTeam1ID = '" & LooserID
                ssql = ssql & "' WHERE fldTeam1Type = 'V" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
                ssql = "UPDATE tblGames SET fldTeam2ID = '" & LooserID
                ssql = ssql & "' WHERE fldTeam2Type = 'V" & Gameid
                ssql = ssql & "' AND fldYearID = '" & wkCurrCup & "'"
                cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                cmdIns.ExecuteNonQuery()
            ' The third-place match stores only the winner's name; the loser is not recorded.
            Case GameType.ThirdPlace

                ' tblCupInfo may hold several rows for the cup, each with its own fldLangID. Each
                ' row is updated separately below.
                ssql = "SELECT * FROM tblCupInfo WHERE fldCupID = '"
                ssql = ssql & wkCurrCup & "'"
                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                dr = cmdRead.ExecuteReader
                Dim SaveLangid As String
                SaveLangid = LanguageID
                ' Before GetTeamName is called for a row, LanguageID and clsLang are switched to
                ' that row's language when they differ, so the name is fetched under the row's
                ' language.
                While dr.Read
                    If CStr(dr("fldLangID")) <> LanguageID Then
                        LanguageID = dr("fldLangID")
                        clsLang = New cls_LanguageText("mySoccer")
                    End If
                    ssql = "UPDATE tblCupInfo SET fldCupThird = '"
                    ' Single quotes in the name are doubled so they stay inside the SQL literal.
                    ssql &= GetTeamName(WinnerID, False).Replace("'", "''")
                    ssql = ssql & "' WHERE fldCupID = '" & CStr(dr("fldCupID"))
                    ssql = ssql & "' AND fldLangID = '" & CStr(dr("fldLangID")) & "'"

                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    cmdIns.ExecuteNonQuery()
                End While
                ' Restores the caller's LanguageID and rebuilds clsLang only if the loop changed
                ' them.
                If SaveLangid <> LanguageID Then
                    LanguageID = SaveLangid
                    clsLang = New cls_LanguageText("mySoccer")
                End If
                dr.Close()
                dr.Dispose()
            ' The final stores both names, the winner as fldCupWinner and the loser as
            ' fldCupSecond, with the same per-language switching as the third-place match.
            Case GameType.Final
                ssql = "SELECT * FROM tblCupInfo WHERE fldCupID = '"
                ssql = ssql & wkCurrCup & "'"
                cmdRead = New SqlCeCommand(ssql, clsDBase.conDatabase)
                dr = cmdRead.ExecuteReader
                Dim SaveLangid As String
                SaveLangid = LanguageID
                While dr.Read
                    If CStr(dr("fldLangID")) <> LanguageID Then
                        LanguageID = dr("fldLangID")
                        clsLang = New cls_LanguageText("mySoccer")
                    End If
                    ' Both names are fetched under the row's language, and their quotes are
                    ' doubled.
                    ssql = "UPDATE tblCupInfo SET fldCupWinner = '"
                    ssql &= GetTeamName(WinnerID, False).Replace("'", "''")
                    ssql &= "', fldCupSecond = '"
                    ssql &= GetTeamName(LooserID, False).Replace("'", "''")
                    ssql = ssql & "' WHERE fldCupID = '" & CStr(dr("fldCupID"))
                    ssql = ssql & "' AND fldLangID = '" & CStr(dr("fldLangID")) & "'"

                    cmdIns = New SqlCeCommand(ssql, clsDBase.conDatabase)
                    cmdIns.ExecuteNonQuery()
                End While
                If SaveLangid <> LanguageID Then
                    LanguageID = SaveLangid
                    clsLang = New cls_LanguageText("mySoccer")
                End If
                dr.Close()
                dr.Dispose()
        End Select

        ' Gameid is converted to the optional string parameter, so the captions of this match and
        ' of the matches it feeds are refreshed after the slots have been written.
        If UpdateRegisters(sGameType, Gameid) Then
            Return True
        End If
    End Function
End Class
