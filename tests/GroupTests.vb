''' <summary>
''' Opens group screens from the main menu's shortcuts and checks what their two lists show, first
''' on a new cup and then after a result is entered on the game screen. Each test sets up an
''' OnDialog handler before the tap that opens the screen. The handler asserts and then leaves with
''' cmdBack. Every run starts from a fresh database, so group A is still unplayed.
''' </summary>
Public Class GroupTests

    <Fact>
    Public Sub GroupShortcutShowsTheGroupTableAndGames()
        RunProgram(Sub()
                       OnDialog(Of frm_Group)(Sub(f)
                                                  ' Overview column 0 lists the teams in group-number
                                                  ' order. In the games list, column 1 holds the first
                                                  ' team and column 8 the game number, so group A's
                                                  ' six games are 1, 2, 17, 20, 33 and 34.
                                                  Assert.Equal(New String() {"South Africa", "Mexico", "Uruguay", "France"}, Rows(f.ladvGroupOverview, 0))
                                                  Assert.Equal(New String() {"South Africa", "Uruguay", "South Africa", "France", "Mexico", "France"}, Rows(f.ladvGroupGames, 1))
                                                  Assert.Equal(New String() {"1", "2", "17", "20", "33", "34"}, Rows(f.ladvGroupGames, 8))
                                                  ' An unplayed game shows "-" in column 2, where the
                                                  ' first team's goals appear once a result exists.
                                                  Assert.Equal("-", f.ladvGroupGames.DataRows(0)(2))
                                                  Assert.StartsWith("Johannesburg - ", CStr(f.ladvGroupGames.DataRows(0)(7)))
                                                  f.cmdBack.PerformClick()
                                              End Sub)
                       TapShortcut(0, 0)
                       OnDialog(Of frm_Group)(Sub(f)
                                                  ' The overall view has eight groups of five rows
                                                  ' each, a heading plus four teams, which gives 40
                                                  ' rows and group H's heading at row 35 (7 × 5).
                                                  Assert.Equal(40, f.ladvGroupOverview.DataRows.Count)
                                                  Assert.Equal("Group H", f.ladvGroupOverview.DataRows(35)(0))
                                                  f.cmdBack.PerformClick()
                                              End Sub)
                       ' Shortcut 8 of the first menu group is the one tagged OV, after the tags A
                       ' to H.
                       TapShortcut(0, 8)
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub ResultSavedOnTheGameScreenRanksTheGroup()
        RunProgram(Sub()
                       OnDialog(Of frm_Group)(Sub(f)
                                                  ' The game-screen handler is set up before the click
                                                  ' on game 1 opens that screen, and it enters 1:0 for
                                                  ' South Africa over Mexico.
                                                  OnDialog(Of frm_Game)(Sub(g) EnterResult(g, 1, 0))
                                                  ClickCell(f.ladvGroupGames, 0)
                                                  Assert.Equal(New String() {"South Africa", "Mexico", "Uruguay", "France"}, Rows(f.ladvGroupOverview, 0))
                                                  ' Row order stays by group number; the two teams
                                                  ' that played get ranks 1 and 2, and unplayed teams
                                                  ' show "-".
                                                  Assert.Equal(New String() {"1", "2", "-", "-"}, Rows(f.ladvGroupOverview, 1))
                                                  ' Column 3 gives the winner 3 points and the loser
                                                  ' 0, and row 0 column 7 holds the winner's goals as
                                                  ' 1:0.
                                                  Assert.Equal(New String() {"3", "0", "-", "-"}, Rows(f.ladvGroupOverview, 3))
                                                  Assert.Equal("1:0", f.ladvGroupOverview.DataRows(0)(7))
                                                  Assert.Equal("1", f.ladvGroupGames.DataRows(0)(2))
                                                  f.cmdBack.PerformClick()
                                              End Sub)
                       TapShortcut(0, 0)
                   End Sub, fresh:=True)
    End Sub

End Class
