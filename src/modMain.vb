Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' Globals shared by all forms and classes, the helpers they call unqualified, and the start.
''' </summary>
Public Module modMain
    Public sAppPath As String
    Public LanguageID As String
    Public wkCurrCup As String = "WM2010"
    ''' <summary>
    ''' "NOTIPPPLAYER" until a tipp player is stored for the cup; frm_Tipp then creates one.
    ''' </summary>
    Public wkTippPlayer As String = "NOTIPPPLAYER"
    Public clsDBase As cls_Database
    Public clsLang As cls_LanguageText
    Public clsMatches As cls_Matches
    Public frmMain As frm_Main
    Public frmUpdate As frm_Update
    Public scrMode As New ScreenMode

    Public Enum Soundtype
        MenuPopUp
        MenuSelect
    End Enum

    Public Enum tbarType
        dialog
        choice
    End Enum

    Public Sub Main()
        sAppPath = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
        LanguageID = Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToUpper
        clsLang = New cls_LanguageText("mySoccer")
        clsDBase = New cls_Database
        clsMatches = New cls_Matches
        frmMain = New frm_Main
        Dim clsfull As New clsFullScreen(frmMain)
        Application.Run(frmMain)
    End Sub

    Public Function GetTeamName(ByVal TeamID As String, ByVal ShortName As Boolean) As String
        Return clsDBase.GetRegisterTeamName(TeamID, ShortName)
    End Function

    ''' <summary>
    ''' The two team names of a game, e.g. "Winner Group A - Runner-up Group B" before the group
    ''' ends.
    ''' </summary>
    Public Function GetRegisterCaption(ByVal CupID As String, ByVal GameID As String) As String
        Dim comm As New SqlCeCommand("SELECT fldTeam1ID, fldTeam2ID FROM tblGames WHERE fldYearID = @CupID AND fldGameID = @GameID", clsDBase.conDatabase)
        comm.Parameters.AddWithValue("@CupID", CupID)
        comm.Parameters.AddWithValue("@GameID", CInt(GameID))
        Dim rd As SqlCeDataReader = comm.ExecuteReader
        GetRegisterCaption = ""
        If rd.Read Then GetRegisterCaption = GetTeamName(rd("fldTeam1ID"), False) & " - " & GetTeamName(rd("fldTeam2ID"), False)
        rd.Close()
    End Function

    ''' <summary>
    ''' Writes the current caption into every knockout game's shortcut of the cup.
    ''' </summary>
    Public Sub ResetRegisters(ByVal CupID As String)
        Dim comm As New SqlCeCommand("SELECT fldGameID FROM tblGames WHERE fldYearID = @CupID AND NOT fldGameType LIKE '_Group'", clsDBase.conDatabase)
        comm.Parameters.AddWithValue("@CupID", CupID)
        Dim rd As SqlCeDataReader = comm.ExecuteReader
        Do While rd.Read
            Dim upd As New SqlCeCommand("UPDATE tblShortCuts SET fldShortCutName = @Name WHERE fldCupID = @CupID AND fldLangID = @LangID AND fldShortCutTag = @Tag", clsDBase.conDatabase)
            upd.Parameters.AddWithValue("@Name", GetRegisterCaption(CupID, rd("fldGameID")))
            upd.Parameters.AddWithValue("@CupID", CupID)
            upd.Parameters.AddWithValue("@LangID", LanguageID)
            upd.Parameters.AddWithValue("@Tag", CStr(rd("fldGameID")))
            upd.ExecuteNonQuery()
        Loop
        rd.Close()
    End Sub

    ''' <summary>
    ''' A blank 16x12 flag: no flag images ship with the program.
    ''' </summary>
    Public Function GetFlag(ByVal TeamID As String) As Image
        Return New Bitmap(16, 12)
    End Function

    ''' <summary>
    ''' File names matching Pattern in the Data folder and in the program folder.
    ''' </summary>
    Public Function fileSearch(ByVal Pattern As String) As ArrayList
        Dim lstFiles As New ArrayList
        For Each sFile As String In Directory.GetFiles(sAppPath & "\Data", Pattern)
            lstFiles.Add(Path.GetFileName(sFile))
        Next
        For Each sFile As String In Directory.GetFiles(sAppPath, Pattern)
            lstFiles.Add(Path.GetFileName(sFile))
        Next
        Return lstFiles
    End Function

    ''' <summary>
    ''' A short tone; Mono's SystemSounds keep a thread busy for good where there is no sound card.
    ''' </summary>
    Public Sub PlayMenuSound(ByVal Sound As Soundtype)
        If Sound = Soundtype.MenuPopUp Then
            Console.Beep(880, 50)
        Else
            Console.Beep(440, 50)
        End If
    End Sub

    ''' <summary>
    ''' Cancel is button 0 and OK button 1; the dialog's click handler relies on that order. The bar
    ''' sits at the bottom, where the device shows it.
    ''' </summary>
    Public Sub MakeToolbar(ByVal tbar As ToolBar, ByVal Type As tbarType)
        tbar.Dock = DockStyle.Bottom
        tbar.Buttons.Clear()
        tbar.Buttons.Add(clsLang.getMessage("cmd_Cancel"))
        tbar.Buttons.Add("OK")
    End Sub

    ''' <summary>
    ''' Paints the image's background colour, taken from its top-left pixel, in BackColor.
    ''' </summary>
    Public Function FakeTransparency(ByVal img As Image, ByVal BackColor As Color) As Image
        Dim bmp As New Bitmap(img)
        Dim key As Color = bmp.GetPixel(0, 0)
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y) = key Then bmp.SetPixel(x, y, BackColor)
            Next
        Next
        Return bmp
    End Function

    ''' <summary>
    ''' Applies a results file (DataSet XML, table tblGames: fldYearID, fldGameID, both goals and
    ''' scorers) game by game, as a result saved on the game screen.
    ''' </summary>
    Public Function UpdateCup(ByVal FileName As String) As Boolean
        Dim dsResults As New DataSet
        dsResults.ReadXml(FileName)
        For Each r As DataRow In dsResults.Tables("tblGames").Rows
            If CStr(r("fldYearID")) = wkCurrCup Then
                Dim comm As New SqlCeCommand("UPDATE tblGames SET fldTeam1GoalScorer = @Scorer1, fldTeam2GoalScorer = @Scorer2 WHERE fldYearID = @CupID AND fldGameID = @GameID", clsDBase.conDatabase)
                comm.Parameters.AddWithValue("@Scorer1", r("fldTeam1GoalScorer").ToString)
                comm.Parameters.AddWithValue("@Scorer2", r("fldTeam2GoalScorer").ToString)
                comm.Parameters.AddWithValue("@CupID", wkCurrCup)
                comm.Parameters.AddWithValue("@GameID", CInt(r("fldGameID")))
                comm.ExecuteNonQuery()
                comm = New SqlCeCommand("SELECT fldGameType, fldTeam1ID, fldTeam2ID FROM tblGames WHERE fldYearID = @CupID AND fldGameID = @GameID", clsDBase.conDatabase)
                comm.Parameters.AddWithValue("@CupID", wkCurrCup)
                comm.Parameters.AddWithValue("@GameID", CInt(r("fldGameID")))
                Dim rd As SqlCeDataReader = comm.ExecuteReader
                rd.Read()
                Dim sGameType As String = rd("fldGameType")
                Dim Team1ID As String = rd("fldTeam1ID")
                Dim Team2ID As String = rd("fldTeam2ID")
                rd.Close()
                clsMatches.UpdateGame(sGameType, CInt(r("fldGameID")), Team1ID, CInt(r("fldTeam1Goals")), Team2ID, CInt(r("fldTeam2Goals")))
            End If
        Next
        Return True
    End Function

End Module
