Imports System.Net

''' <summary>
''' Result updates: the licence wall from the menu, and behind it (the test's own calls) a local
''' results file, a download and a missing file.
''' </summary>
Public Class UpdateTests

    ''' <summary>
    ''' The results file sits in the program folder and is named after the current cup, where the
    ''' local update finds it.
    ''' </summary>
    Private Shared ReadOnly ResultsFile As String = IO.Path.Combine(AppDir, "WM2010_results.Cres")

    Private Shared Sub WriteResults()
        ' Writes two tblGames rows: game 1 at 1:1 with one scorer per side, and game 2 at 0:2.
        IO.File.WriteAllText(ResultsFile, "<NewDataSet>" &
            "<tblGames><fldYearID>WM2010</fldYearID><fldGameID>1</fldGameID><fldTeam1Goals>1</fldTeam1Goals><fldTeam2Goals>1</fldTeam2Goals><fldTeam1GoalScorer>Tshabalala;</fldTeam1GoalScorer><fldTeam2GoalScorer>Marquez;</fldTeam2GoalScorer></tblGames>" &
            "<tblGames><fldYearID>WM2010</fldYearID><fldGameID>2</fldGameID><fldTeam1Goals>0</fldTeam1Goals><fldTeam2Goals>2</fldTeam2Goals><fldTeam1GoalScorer></fldTeam1GoalScorer><fldTeam2GoalScorer></fldTeam2GoalScorer></tblGames>" &
            "</NewDataSet>")
    End Sub

    ''' <summary>
    ''' Opens the update screen as the menu does for a registered copy, picks the local update in
    ''' the program folder and starts it.
    ''' </summary>
    Private Shared Sub LocalUpdate()
        ' The form is created here because the menu path stops unregistered copies before
        ' frmUpdate is ever set.
        frmUpdate = New frm_Update
        OnDialog(Of frm_Update)(Sub(u)
                                    ' Index 1 of both combo boxes picks the update from a local
                                    ' file. cmdMenu runs the update, and cmdExit closes the form
                                    ' that ShowDialog opens below.
                                    CType(u.detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1
                                    CType(u.detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1
                                    u.cmdMenu.PerformClick()
                                    u.cmdExit.PerformClick()
                                End Sub)
        frmUpdate.ShowDialog()
    End Sub

    <Fact>
    Public Sub UnregisteredCopyGetsTheSharewareNotice()
        RunProgram(Sub()
                       Answer("OK")
                       ' Menu item 2 only shows the shareware notice, and frmUpdate stays Nothing.
                       MainMenu(2)
                       Assert.Equal(clsLang.getMessage("msgInf_NotInShareware"), Messages.Single)
                       Assert.Null(frmUpdate)
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub LocalResultsFileIsEnteredLikeSavedResults()
        WriteResults()
        RunProgram(Sub()
                       LocalUpdate()
                       Assert.Equal(clsLang.getMessage("lblInf_UpdateSuccess"), frmUpdate.lblInfo.Text)
                       Assert.Equal("1:1 Tshabalala; Marquez;", Scalar("SELECT fldTeam1Goals || ':' || fldTeam2Goals || ' ' || fldTeam1GoalScorer || ' ' || fldTeam2GoalScorer FROM tblGames WHERE fldGameID = 1"))
                       ' Game 2, Uruguay against France, ends 0:2, so France leads with 3 points,
                       ' South Africa and Mexico share rank 2 on 1 point each, and Uruguay is
                       ' last.
                       Assert.Equal("RSA2 MEX2 URU4 FRA1", RuleTests.Places("A"))
                   End Sub, fresh:=True)
        ' The file is removed so later tests start without it.
        IO.File.Delete(ResultsFile)
    End Sub

    <Fact>
    Public Sub WithoutAResultsFileTheUpdateFails()
        ' A leftover results file would let the local update succeed, so all of them are removed
        ' first.
        For Each leftOver As String In IO.Directory.GetFiles(AppDir, "*.Cres")
            IO.File.Delete(leftOver)
        Next
        RunProgram(Sub()
                       Answer("OK")
                       LocalUpdate()
                       ' The failure is reported by a message starting with msgErr_Saving and by
                       ' the error label.
                       Assert.StartsWith(clsLang.getMessage("msgErr_Saving"), Messages.Single)
                       Assert.Equal(clsLang.getMessage("lblInf_UpdateError"), frmUpdate.lblInfo.Text)
                   End Sub, fresh:=True)
    End Sub

    <Fact>
    Public Sub DownloadedResultsFileIsApplied()
        WriteResults()
        ' Indented well past the 100 KB of the download buffer.
        Dim body As Byte() = Text.Encoding.UTF8.GetBytes(IO.File.ReadAllText(ResultsFile).Replace("<tblGames>", vbLf & New String(" "c, 60000) & "<tblGames>"))
        ' Only the served copy of the file is left for the update to use.
        IO.File.Delete(ResultsFile)
        Dim paths As New List(Of String)
        ' A local listener serves two requests: the first gets a 404, and the second gets the
        ' padded file.
        Dim server As New HttpListener
        server.Prefixes.Add("http://*:18765/")
        server.Start()
        Threading.Tasks.Task.Run(Sub()
                                     For i As Integer = 1 To 2
                                         Dim ctx As HttpListenerContext = server.GetContext()
                                         paths.Add(ctx.Request.Url.AbsolutePath)
                                         If i = 1 Then
                                             ctx.Response.StatusCode = 404
                                         Else
                                             ctx.Response.OutputStream.Write(body, 0, body.Length)
                                         End If
                                         ctx.Response.Close()
                                     Next
                                 End Sub)
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:18765/") ' the code's host is reached through the test's server
        Try
            RunProgram(Sub()
                           frmUpdate = New frm_Update
                           OnDialog(Of frm_Update)(Sub(u)
                                                       ' Index 0 of the action box picks the download.
                                                       CType(u.detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0
                                                       u.cmdMenu.PerformClick()
                                                       ' The first attempt meets the 404 and shows the
                                                       ' error label; the second attempt, from the same
                                                       ' screen, downloads the file and succeeds.
                                                       Assert.Equal(clsLang.getMessage("lblInf_UpdateError"), u.lblInfo.Text)
                                                       u.cmdMenu.PerformClick()
                                                       Assert.Equal(clsLang.getMessage("lblInf_UpdateSuccess"), u.lblInfo.Text)
                                                       u.cmdExit.PerformClick()
                                                   End Sub)
                           frmUpdate.ShowDialog()
                           Assert.Equal(2, Scalar("SELECT fldTeam2Goals FROM tblGames WHERE fldGameID = 2"))
                       End Sub, fresh:=True)
        Finally
            ' Even if the run fails, the default proxy is restored, the listener is stopped and
            ' the local file is removed.
            WebRequest.DefaultWebProxy = proxy
            server.Stop()
            IO.File.Delete(ResultsFile)
        End Try
        ' Both attempts requested the cup's results file under /files/.
        Assert.Equal({"/files/WM2010_results.Cres", "/files/WM2010_results.Cres"}, paths)
    End Sub

End Class
