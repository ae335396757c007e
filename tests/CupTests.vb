Imports Resco.Controls.DetailView

Public Class CupTests

    ''' <summary>
    ''' A second cup, XX2010, made from the 2010 cup file with other IDs and title.
    ''' </summary>
    Private Shared Function WriteSecondCup() As String
        ' Every table gets XX2010 in whichever of fldCupID and fldYearID it has, so no row keeps a
        ' WM2010 key.
        Dim cup As New DataSet
        cup.ReadXml(IO.Path.Combine(AppDir, "Data", "WM2010-Conf.Ccfg"))
        For Each table As DataTable In cup.Tables
            For Each row As DataRow In table.Rows
                For Each column As String In {"fldCupID", "fldYearID"}
                    If table.Columns.Contains(column) Then row(column) = "XX2010"
                Next
            Next
        Next
        ' Only the first tblCupInfo row is retitled; the cup list and the menu bar show this
        ' title.
        cup.Tables("tblCupInfo").Rows(0)("fldCupTitle") = "Test Cup"
        Dim file As String = IO.Path.Combine(AppDir, "Data", "XX2010-Conf.Ccfg")
        cup.WriteXml(file)
        Return file
    End Function

    ''' <summary>
    ''' Imports the file on the import screen; a screen left open after the import is closed with
    ''' Back. Returns whether the import closed it with OK.
    ''' </summary>
    Private Shared Function Import(ByVal fileName As String) As Boolean
        Dim imported As Boolean
        ' This handler is armed before the menu tap because the import screen opens modally and
        ' blocks MainMenu, so imported is set by the time MainMenu returns.
        OnDialog(Of frm_Cups)(Sub(c)
                                  Dim files As ItemComboBox = CType(c.detView.Items(0), ItemComboBox)
                                  files.SelectedIndex = Array.IndexOf(files.Items, fileName)
                                  c.cmdLoad.PerformClick()
                                  ' A refused import leaves the screen open, so Back closes it.
                                  imported = c.DialogResult = DialogResult.OK
                                  If Not imported Then c.cmdBack.PerformClick()
                              End Sub)
        MainMenu(7)
        Return imported
    End Function

    <Fact>
    Public Sub ImportAddsTheChosenCupOnce()
        Dim file As String = WriteSecondCup()
        RunProgram(Sub()
                       ' || joins the three counts into one string, such as "64 1 32", so one
                       ' Scalar call checks all three.
                       Dim counts As String = "SELECT (SELECT COUNT(*) FROM tblGames) || ' ' || (SELECT COUNT(*) FROM tblCupInfo) || ' ' || (SELECT COUNT(*) FROM tblTeams)"
                       ' Re-importing the cup that is already present is refused and changes no
                       ' count.
                       Assert.False(Import("WM2010-Conf.Ccfg"))
                       Assert.Equal("64 1 32", Scalar(counts))
                       ' The second cup doubles the games to 128 and adds a cup, while both cups
                       ' share the 32 teams.
                       Assert.True(Import("XX2010-Conf.Ccfg"))
                       Assert.Equal("128 2 32", Scalar(counts))
                       Assert.Equal("ARG", Scalar("SELECT fldTeam1ID FROM tblGames WHERE fldYearID = 'XX2010' AND fldGameID = 4"))
                   End Sub, fresh:=True)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ChangeCupMakesTheChosenCupCurrent()
        Dim file As String = WriteSecondCup()
        RunProgram(Sub()
                       ' The second cup is loaded straight from its file, without going through
                       ' the import screen.
                       clsDBase.FillData(file)
                       OnDialog(Of frm_Cups)(Sub(c)
                                                 Assert.Equal(New String() {"World Cup 2010 South Africa", "Test Cup"}, Rows(c.ladvCups, 1))
                                                 ' One answer is armed for both Load clicks, and
                                                 ' Messages must end holding only msgInf_Cup, so the
                                                 ' two clicks may raise just that one box between
                                                 ' them.
                                                 Answer("OK")
                                                 c.cmdLoad.PerformClick()
                                                 ClickCell(c.ladvCups, 1)
                                                 c.cmdLoad.PerformClick()
                                             End Sub)
                       MainMenu(6)
                       Assert.Equal(clsLang.getMessage("msgInf_Cup"), Messages.Single)
                       Assert.Equal("XX2010", wkCurrCup)
                       Assert.Equal("Test Cup", frmMain.menBar.Text)
                   End Sub, fresh:=True)
        IO.File.Delete(file)
    End Sub

End Class
