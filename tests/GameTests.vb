''' <summary>
''' The game screen's refusals, and games opened from the knockout registers.
''' </summary>
Public Class GameTests

    Private Shared Sub OpenGroupGame(ByVal row As Integer, ByVal onGame As Action(Of frm_Game))
        OnDialog(Of frm_Group)(Sub(f)
                                   ' This handler is armed inside the group-screen handler and
                                   ' before the row tap because each screen opens modally:
                                   ' ClickCell blocks until the game screen closes, then Back
                                   ' closes the group screen and TapShortcut(0, 0) returns.
                                   OnDialog(Of frm_Game)(onGame)
                                   ClickCell(f.ladvGroupGames, row)
                                   f.cmdBack.PerformClick()
                               End Sub)
        TapShortcut(0, 0)
    End Sub

    <Fact>
    Public Sub ScoreForOneSideOnlyIsStoredAsNoResult()
        RunProgram(Sub()
                       OpenGroupGame(0, Sub(g)
                                            ' Type stores 3 for the first side; the keypad session
                                            ' after it ends with Cancel and must leave that 3 in
                                            ' place.
                                            Type(g, g.lblTeam1Goals, 3)
                                            Tap(g.lblTeam1Goals)
                                            g.ButtonEx1.PerformClick()
                                            Tap(g.lblTeam1Goals)
                                            g.cmdCancel.PerformClick()
                                            Assert.Equal("3", g.lblTeam1Goals.Text)
                                            ' This enters a score for one side only: 2 for the
                                            ' first side, with the second side cleared.
                                            EnterResult(g, 2, -1)
                                        End Sub)
                       ' Game 1, which is row 0 of the list, keeps -1 as its goals, and group A1's
                       ' game count is -1 too.
                       Assert.Equal(-1, Scalar("SELECT fldTeam1Goals FROM tblGames WHERE fldGameID = 1"))
                       Assert.Equal(-1, Scalar("SELECT fldGameCount FROM tblGroups WHERE fldGroupNumber = 'A1'"))
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub UnregisteredCopyRefusesTheEleventhResult()
        RunProgram(Sub()
                       ' Scalar runs the UPDATE through a reader that finds no row, so the
                       ' statement takes effect and Nothing comes back. BETWEEN is inclusive, so
                       ' games 3 to 12 give ten results and game 1 would be the eleventh.
                       Scalar("UPDATE tblGames SET fldTeam1Goals = 0, fldTeam2Goals = 0 WHERE fldGameID BETWEEN 3 AND 12")
                       OpenGroupGame(0, Sub(g)
                                            Answer("OK")
                                            EnterResult(g, 1, 0)
                                            g.cmdBack.PerformClick()
                                        End Sub)
                       Assert.Equal(clsLang.getMessage("msgInf_MaxGamesInShareware"), Messages.Single)
                       Assert.Equal(-1, Scalar("SELECT fldTeam1Goals FROM tblGames WHERE fldGameID = 1"))
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub GameWithoutItsTeamsOpensReadOnly()
        RunProgram(Sub()
                       OnDialog(Of frm_Game)(Sub(g)
                                                 Assert.False(g.cmdSaveGame.Enabled)
                                                 Assert.Equal(clsLang.getMessage("msg_NoTeamsSetted"), g.lblInfoMsg.Text)
                                                 Assert.Equal("Winner Group A", g.lblTeam1Name.Text)
                                                 g.cmdBack.PerformClick()
                                             End Sub)
                       ' Register 1, shortcut 0 opens a knockout game directly. On a fresh
                       ' database its teams are unknown, so it shows placeholder names and cannot
                       ' be saved.
                       TapShortcut(1, 0)
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub KnockoutDrawIsRefusedAndAWinnerMovesOn()
        RunProgram(Sub()
                       Scalar("UPDATE tblGames SET fldTeam1ID = 'URU', fldTeam2ID = 'KOR' WHERE fldGameID = 49")
                       OnDialog(Of frm_Finals)(Sub(f)
                                                   ' Column 8 holds the game IDs, one for each of the
                                                   ' eight games 49 to 56.
                                                   Assert.Equal(New String() {"49", "50", "51", "52", "53", "54", "55", "56"}, Rows(f.ladvFinals, 8))
                                                   Assert.Equal("Uruguay", f.ladvFinals.DataRows(0)(1))
                                                   OnDialog(Of frm_Game)(Sub(g)
                                                                             ' This one answer covers the refused 1:1 draw; the
                                                                             ' 2:1 save must raise no box, since Messages ends
                                                                             ' with a single entry.
                                                                             Answer("OK")
                                                                             EnterResult(g, 1, 1)
                                                                             Assert.Equal(-1, Scalar("SELECT fldTeam1Goals FROM tblGames WHERE fldGameID = 49"))
                                                                             EnterResult(g, 2, 1)
                                                                         End Sub)
                                                   ClickCell(f.ladvFinals, 0)
                                                   ' Back on the list, row 0 shows the 2 from the
                                                   ' stored result.
                                                   Assert.Equal("2", f.ladvFinals.DataRows(0)(2))
                                                   f.cmdBack.PerformClick()
                                               End Sub)
                       TapShortcut(1, 8)
                       Assert.Single(Messages)
                       ' The winner of game 49 moves to the first team of game 58, whose other
                       ' side still names the winner of game 50.
                       Assert.Equal("URU", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldGameID = 58"))
                       Assert.Equal("Uruguay - Winner Match 50", frmMain.menBar.Groups(2).Shortcuts(1).Text)
                   End Sub, fresh:=True)
    End Sub

End Class
