''' <summary>
''' Starts the program on a fresh database and on a reused one and checks the menu bar the cup is
''' shown in.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesTheDatabaseAndShowsTheCup()
        RunProgram(Sub()
                       Assert.Equal("World Cup 2010 South Africa", frmMain.menBar.Text)
                       ' There is one menu group per tag, in this order, and the first group holds
                       ' a shortcut for each of groups A to H plus OV.
                       Assert.Equal(New String() {"Group", "8F", "4F", "2F"}, frmMain.menBar.Groups.Cast(Of Resco.Controls.Group).Select(Function(g) CStr(g.Tag)).ToArray)
                       Dim groups As Resco.Controls.Group = frmMain.menBar.Groups(0)
                       Assert.Equal("A B C D E F G H OV", String.Join(" ", groups.Shortcuts.Cast(Of Resco.Controls.Shortcut).Select(Function(s) CStr(s.Tag))))
                       Assert.Equal("Winner Group A - Runner-up Group B", frmMain.menBar.Groups(1).Shortcuts(0).Text)
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub LaterStartReusesTheDatabaseAndExitEndsTheProgram()
        ' The first run changes the title in the new database; the second run, without
        ' fresh:=True, must show that title, so the database file is reused.
        RunProgram(Sub() Scalar("UPDATE tblCupInfo SET fldCupTitle = 'Reused' WHERE fldCupID = 'WM2010'"), fresh:=True)
        RunProgram(Sub()
                       Assert.Equal("Reused", frmMain.menBar.Text)
                       Assert.Equal("", frmMain.lblSetupInf.Text)
                       frmMain.cmdExit.PerformClick()
                       Assert.False(frmMain.Visible)
                   End Sub)
    End Sub

End Class
