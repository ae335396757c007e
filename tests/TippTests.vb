''' <summary>
''' Drives the tipp screen: creating a player, entering tipps, the points tipps earn from results
''' and the points settings, and how a stored player is taken over on a later start. Results are
''' entered with Result before or while the screen is open. Stored points are read straight from
''' tblTipp.
''' </summary>
Public Class TippTests

    ''' <summary>
    ''' Returns the stored points of the tipp on a game as the raw database value.
    ''' </summary>
    Private Shared Function Points(ByVal game As Integer) As Object
        Return Scalar("SELECT fldPoints FROM tblTipp WHERE fldGameID = " & game)
    End Function

    <Fact>
    Public Sub TippGameScoresTippsAgainstResults()
        RunProgram(Sub()
                       Result(1, 2, 1)
                       OnDialog(Of frm_Tipp)(Sub(t)
                                                 ' With no player yet, the screen opens on its
                                                 ' settings, showing the owner name and 5 points for
                                                 ' an exact score.
                                                 Assert.True(t.pnlSettings.Visible)
                                                 Assert.Equal(pocketWorks.dev.License.OWNER_NAME, t.dtvTippSettings.Items("txtName").Text)
                                                 Assert.Equal("5", t.dtvTippSettings.Items("txtPtsMatch").Text)
                                                 t.cmdBack.PerformClick()
                                                 ' The game list's row 1 shows game 1's result, 2:1,
                                                 ' in column 3.
                                                 ClickCell(t.ladvChoice, 1)
                                                 Assert.Equal("2 : 1", t.ladvFinals.DataRows(1)(3))
                                                 ClickCell(t.ladvFinals, 1)
                                                 Type(t, t.lblTeam1Goals, 2)
                                                 Type(t, t.lblTeam2Goals, 1)
                                                 ' Tipping the exact 2:1 earns the match points, 5.
                                                 Assert.Equal(5, t.ladvFinals.DataRows(1)(7))
                                                 ClickCell(t.ladvFinals, 2)
                                                 Type(t, t.lblTeam1Goals, 1)
                                                 Type(t, t.lblTeam2Goals, 0)
                                                 ' A 1:0 tipp on unplayed game 2 scores 0 until
                                                 ' Result enters 3:0, which rescores it to 3.
                                                 Assert.Equal(0, Points(2))
                                                 Result(2, 3, 0)
                                                 Assert.Equal(3, Points(2))
                                                 t.cmdMenu.PerformClick()
                                                 ClickCell(t.advL_MenuSys, 0)
                                                 Assert.True(t.pnlSettings.Visible)
                                                 ' Menu row 0 shows the settings again, with the
                                                 ' total 5 + 3 = 8.
                                                 Assert.Equal("8", t.dtvScore.Items("txtPtsTotal").Text)
                                                 ' Setting the match points to 3, the same as the 3
                                                 ' the game-2 tipp was given, is refused with
                                                 ' msgErr_PointsNotEqual; the values 3 and 5 are then
                                                 ' saved.
                                                 t.dtvTippSettings.Items("txtPtsMatch").Value = 3
                                                 Answer("OK")
                                                 t.cmdMenu.PerformClick()
                                                 t.dtvTippSettings.Items("txtPtsMatch").Value = 3
                                                 t.dtvTippSettings.Items("txtPtsDiff").Value = 5
                                                 Answer("OK")
                                                 t.cmdMenu.PerformClick()
                                                 t.cmdBack.PerformClick()
                                                 t.cmdBack.PerformClick()
                                             End Sub)
                       MainMenu(3)
                       Assert.Equal({clsLang.getMessage("msgErr_PointsNotEqual"), clsLang.getMessage("msgInf_SettingsSaved")}, Messages)
                       ' Saving rescores stored tipps, so the exact tipp on game 1 gets the new 3
                       ' and the tipp on game 2 the new 5.
                       Assert.Equal({3, 5}, {Points(1), Points(2)})
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub PlayerOfTheCurrentCupKeepsItsTippsUnderTheOwnerName()
        RunProgram(Sub()
                       ' Adds a player for the current cup, one for another cup, and a 5-point
                       ' tipp.
                       Scalar("INSERT INTO tblTippSettings VALUES ('WM2010', 'Fan', 5, 3)")
                       Scalar("INSERT INTO tblTippSettings VALUES ('XX2010', 'Other', 2, 1)")
                       Scalar("INSERT INTO tblTipp VALUES ('WM2010', 'Fan', 1, 1, 0, 5)")
                   End Sub, fresh:=True)
        RunProgram(Sub()
                       OnDialog(Of frm_Tipp)(Sub(t)
                                                 Assert.Equal("5", t.dtvTippSettings.Items("txtPtsMatch").Text)
                                                 t.cmdMenu.PerformClick()
                                                 ClickCell(t.advL_MenuSys, 0)
                                                 ' The stored settings and tipp are shown unchanged:
                                                 ' 5 points per match and 5 in total.
                                                 Assert.Equal("5", t.dtvScore.Items("txtPtsTotal").Text)
                                                 t.cmdBack.PerformClick()
                                                 t.cmdBack.PerformClick()
                                             End Sub)
                       MainMenu(3)
                       ' After the screen has run, the current cup's tipps carry the owner name,
                       ' and the other cup's player keeps its own name.
                       Assert.Equal(pocketWorks.dev.License.OWNER_NAME, Scalar("SELECT fldName FROM tblTipp"))
                       Assert.Equal("Other", Scalar("SELECT fldName FROM tblTippSettings WHERE fldYearID = 'XX2010'"))
                   End Sub)
    End Sub

End Class
