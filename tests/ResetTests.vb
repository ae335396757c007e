''' <summary>
''' Checks that resetting a group or the whole cup clears results, brings back the knockout
''' placeholders and treats tipps as the user answers. Each test first seeds a database through
''' PlayedCupWithTipps with fresh:=True. It then starts the program again without that flag, so the
''' seeded database is reused. Answers are queued before the menu action that asks the questions.
''' </summary>
Public Class ResetTests

    ''' <summary>
    ''' Group A played, a tipp player with a tipp on games 1 (group A) and 3 (group B).
    ''' </summary>
    Private Shared Sub PlayedCupWithTipps()
        ' Group A is played in full and group B's game 3 ends 2:0. Player Fan holds a 1:0 tipp on
        ' games 1 and 3, worth 5 and 3 points.
        RunProgram(Sub()
                       RuleTests.PlayGroup("A", "1:0 1:0 1:0 0:1 1:0 0:1")
                       Result(3, 2, 0)
                       Scalar("INSERT INTO tblTippSettings VALUES ('WM2010', 'Fan', 5, 3)")
                       Scalar("INSERT INTO tblTipp VALUES ('WM2010', 'Fan', 1, 1, 0, 5)")
                       Scalar("INSERT INTO tblTipp VALUES ('WM2010', 'Fan', 3, 1, 0, 3)")
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub ResetGroupAsksThenClearsTheGroupAndDeletesItsTipps()
        PlayedCupWithTipps()
        RunProgram(Sub()
                       ' A row for game 49 of another cup, XX2010, shows that the reset touches
                       ' only the current cup.
                       Scalar("INSERT INTO tblGames (fldYearID, fldGameID, fldGameType, fldTeam1Type, fldTeam2Type, fldTeam1ID, fldTeam2ID) VALUES ('XX2010', 49, '8F', 'SA', 'ZB', 'URU', 'KOR')")
                       OnDialog(Of frm_Group)(Sub(grp)
                                                  ' Row 1 of the screen's menu asks msgQ_ResetGroup;
                                                  ' answering No leaves game 1's goal in place.
                                                  Answer("No")
                                                  grp.cmdMenu.PerformClick()
                                                  ClickCell(grp.advL_MenuSys, 1)
                                                  Assert.Equal(1, Scalar("SELECT fldTeam1Goals FROM tblGames WHERE fldGameID = 1"))
                                                  ' Yes to the reset, then Yes to the follow-up
                                                  ' msgQ_RestTipps question, which removes the group's
                                                  ' tipps.
                                                  Answer("Yes", Sub() Answer("Yes"))
                                                  grp.cmdMenu.PerformClick()
                                                  ClickCell(grp.advL_MenuSys, 1)
                                                  Assert.Equal(New String() {"-", "-", "-", "-"}, Rows(grp.ladvGroupOverview, 1))
                                                  grp.cmdBack.PerformClick()
                                              End Sub)
                       TapShortcut(0, 0)
                       Assert.Equal({clsLang.getMessage("msgQ_ResetGroup"), clsLang.getMessage("msgQ_ResetGroup"), clsLang.getMessage("msgQ_RestTipps")}, Messages)
                       ' Goals of -1 mark an unplayed game, so no group A game keeps a result.
                       Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblGames WHERE fldGameType = 'AGroup' AND NOT fldTeam1Goals = -1"))
                       ' Game 49 of WM2010 gets its placeholder SA and shortcut text back, while
                       ' XX2010 keeps URU and group B's game 3 keeps its 2 goals.
                       Assert.Equal("SA", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldYearID = 'WM2010' AND fldGameID = 49"))
                       Assert.Equal("URU", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldYearID = 'XX2010' AND fldGameID = 49"))
                       Assert.Equal("Winner Group A - Runner-up Group B", frmMain.menBar.Groups(1).Shortcuts(0).Text)
                       Assert.Equal(2, Scalar("SELECT fldTeam1Goals FROM tblGames WHERE fldGameID = 3"))
                       ' Only the tipp on game 3 survives; the tipp on group A's game 1 is gone.
                       Assert.Equal("3", String.Join(",", Scalar("SELECT group_concat(fldGameID) FROM tblTipp")))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ResetCupClearsEveryResultAndKeepsTippsWithoutPoints()
        PlayedCupWithTipps()
        RunProgram(Sub()
                       ' Yes resets the cup and No to the second question keeps the tipps, whose
                       ' points drop to 0 once no results are left.
                       Answer("Yes", Sub() Answer("No"))
                       MainMenu(5)
                       Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblGames WHERE NOT fldTeam1Goals = -1"))
                       Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblGroups WHERE NOT fldPoints = -1"))
                       Assert.Equal("SA", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldGameID = 49"))
                       Assert.Equal("0,0", Scalar("SELECT group_concat(fldPoints) FROM tblTipp"))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ResetWithoutTippPlayerLeavesTippsOutOfTheQuestion()
        RunProgram(Sub()
                       Result(1, 1, 0)
                       Answer("Yes")
                       MainMenu(5)
                       ' A fresh database has no tipp player, so only msgQ_ResetCup is asked.
                       Assert.Equal(clsLang.getMessage("msgQ_ResetCup"), Messages.Single)
                       Assert.Equal(-1, Scalar("SELECT fldTeam1Goals FROM tblGames WHERE fldGameID = 1"))
                   End Sub, fresh:=True)
    End Sub

End Class
