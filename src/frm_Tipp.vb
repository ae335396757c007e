' Lets the player enter score predictions ("tipps") for the current cup's games and keeps their
' point totals. On load, the cup's settings row is read. A first-time player gets 5 and 3 points
' and is inserted under License.OWNER_NAME. ladvChoice picks one of three game listings, which
' LoadData builds from tblGames with one tipp lookup per game. Clicking a game opens a number pad,
' and its save computes the points and writes tblTipp. rowIndex, currTeam and swFirst carry state
' from the list click through the pad buttons to save or cancel, while the settings panel shows
' per-stage totals and rescales stored points when the point values change.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlServerCe
Imports Microsoft.WindowsCE.Forms
Imports OpenNETCF.Windows.Forms
Imports Resco.Controls.AdvancedList
Imports Resco.Controls.DetailView


Public Class frm_Tipp

    ''' <summary>
    ''' Listing chosen in ladvChoice: "GroupGroup", "GroupGame", or "Finals" for the knockout
    ''' rounds; passed to LoadData.
    ''' </summary>
    Private finType As String
    ''' <summary>
    ''' Index in ladvFinals of the game row being edited; set by a row click and read by save and
    ''' cancel to update that row.
    ''' </summary>
    Private rowIndex As Integer
    ''' <summary>
    ''' Points currently stored in tblTipp for an exact score (PtsMatch) and a right tendency
    ''' (PtsDiff). SaveSettings uses these old values to find the rows it rescales, and cmdSave uses
    ''' them to score a new tipp.
    ''' </summary>
    Private PtsMatch As Integer
    Private PtsDiff As Integer

    Private Enum MenuType
        None = 0
        mnuMain = 1
    End Enum
    ''' <summary>
    ''' Which popup menu is open; the menu click handler acts only for mnuMain.
    ''' </summary>
    Private wkMenuIndex As MenuType

    Private Enum Team
        Team1
        Team2
    End Enum
    ''' <summary>
    ''' Goal label that the number pad writes into.
    ''' </summary>
    Private currTeam As Team

    ''' <summary>
    ''' True when the next pad digit should replace the label text instead of appending to it; set
    ''' again after a team switch, clear, save and cancel.
    ''' </summary>
    Private swFirst As Boolean = True

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent-Aufruf hinzu.
    End Sub

#Region "Form Event Section"
    Private Sub frm_Tipp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ladvFinals.Visible = False
        lblHeader.ForeColor = Color.Snow

        ' Settings are read before the new-player check, because that check relies on
        ' wkTippPlayer, which LoadSettings sets when the cup has a settings row.
        LoadSettings()
        LoadCaptions()


        Application.DoEvents()
        Cursor.Current = Cursors.Default

        'Check if it's a new tipp player 
        If wkTippPlayer = "NOTIPPPLAYER" Then
            dtvTippSettings.Items("txtName").Text = License.OWNER_NAME
            ' Defaults go into both the fields and the view. SaveSettings reads the view for the
            ' new values and the fields for the old ones, so with both at 5 and 3 its rescaling
            ' changes no points.
            PtsMatch = 5
            PtsDiff = 3
            With dtvTippSettings
                .Items("txtPtsMatch").Value = 5
                .Items("txtPtsDiff").Value = 3
            End With
            ' This runs the insert branch of SaveSettings, which sets wkTippPlayer to the name, so
            ' later saves update instead of inserting.
            If SaveSettings() Then
                ShowSettings()
            End If
        End If
    End Sub
#End Region


#Region "Aux Function & Sub Section"

    Private Sub LoadSettings()

        ' Parameterized query; each row read overwrites the fields and the view, so if several
        ' rows match, the last one wins.
        Dim sqlSTR As String = "SELECT * FROM tblTippSettings WHERE fldYearID = @CupID"
        Dim sqlCmd As New SqlCeCommand(sqlSTR, clsDBase.conDatabase)
        sqlCmd.Parameters.AddWithValue("@CupID", wkCurrCup)
        Dim sqlRd As SqlCeDataReader = sqlCmd.ExecuteReader()

        While (sqlRd.Read())
            ' Only the current cup's row is read. Without one nothing is assigned, and the three
            ' fields keep their prior values.
            wkTippPlayer = sqlRd("fldName").ToString()
            PtsMatch = CType(sqlRd("fldPtsMatch"), Integer)
            PtsDiff = CType(sqlRd("fldPtsDiff"), Integer)
            With dtvTippSettings
                .Items("txtName").Text = sqlRd("fldName").ToString()
                .Items("txtPtsMatch").Value = sqlRd("fldPtsMatch")
                .Items("txtPtsDiff").Value = sqlRd("fldPtsDiff")
            End With
        End While
        sqlRd.Close()
        sqlRd.Dispose()

    End Sub
    ''' <summary>
    ''' Shows the settings panel, turns cmdMenu into a save button and recomputes the score summary
    ''' from the player's tipps in this cup.
    ''' </summary>
    Private Sub ShowSettings()
        pnlSettings.Location = New Point(0, 0)
        pnlSettings.BringToFront()
        pnlSettings.Visible = True
        cmdMenu.Text = clsLang.getMessage("cmd_SaveGame")
        Dim PtsVorrunde As Integer = 0
        Dim PtsFinalrunde As Integer = 0
        Dim PtsTotal As Integer = 0
        Dim VorrundeTippCount As Integer = 0
        Dim FinalrundeTippCount As Integer = 0

        Dim sqlCmd As SqlCeCommand
        Dim sqlRd As SqlCeDataReader
        Dim sqlSTR As String
        Dim wkGameType As String

        ' Only tipps whose first-team value is not -1 are counted; -1 is what cmdSave stores for a
        ' "-" entry.
        sqlSTR = "SELECT * FROM tblTipp WHERE fldYearID = '"
        sqlSTR &= wkCurrCup & "' AND fldName = '"
        sqlSTR &= wkTippPlayer.Replace("'", "''") & "' AND NOT fldTeam1Tipp = -1 ORDER BY fldGameID ASC"
        sqlCmd = New SqlCeCommand(sqlSTR, clsDBase.conDatabase)
        sqlRd = sqlCmd.ExecuteReader()

        While (sqlRd.Read())
            PtsTotal += CType(sqlRd("fldPoints"), Integer)
            sqlSTR = "SELECT fldGameType FROM tblGames WHERE fldYearID = '"
            sqlSTR &= wkCurrCup & "' AND fldGameID = "
            sqlSTR &= CStr(sqlRd("fldGameID"))
            ' The same command object is pointed at tblGames for each tipp to look up the game's
            ' stage.
            sqlCmd.CommandText = sqlSTR
            ' The first character of fldGameType is dropped, so a group game such as "AGroup"
            ' gives "Group" and counts for stage 1. Knockout types like "8F" or "Fin" give other
            ' text and count for stage 2.
            wkGameType = sqlCmd.ExecuteScalar().ToString().Substring(1)
            If wkGameType = "Group" Then
                PtsVorrunde += CType(sqlRd("fldPoints"), Integer)
                VorrundeTippCount += 1
            Else
                PtsFinalrunde += CType(sqlRd("fldPoints"), Integer)
                FinalrundeTippCount += 1
            End If
        End While
        sqlRd.Close()
        sqlRd.Dispose()

        With dtvScore
            .Items("txtStage1Count").Text = CStr(VorrundeTippCount)
            .Items("txtStage1Pts").Text = CStr(PtsVorrunde)
            .Items("txtStage2Count").Text = CStr(FinalrundeTippCount)
            .Items("txtStage2Pts").Text = CStr(PtsFinalrunde)
            .Items("txtPtsTotal").Text = CStr(PtsTotal)
        End With

        ' When the stored name differs from License.OWNER_NAME, settings and tipps are renamed to
        ' it. SaveSettings sets wkTippPlayer to the new name before it calls ShowSettings again,
        ' so the nested call finds the names equal and goes no deeper.
        If Not wkTippPlayer = License.OWNER_NAME Then
            dtvTippSettings.Items("txtName").Text = License.OWNER_NAME
            SaveSettings()
            wkTippPlayer = License.OWNER_NAME
        End If

    End Sub
    ''' <summary>
    ''' Sets button images and localized captions. It also fills ladvChoice with three rows in a
    ''' fixed order (group by group, group by game, finals); ladvChoice_CellClick maps those row
    ''' indices to finType.
    ''' </summary>
    Private Sub LoadCaptions()

        cmdBack.Image = frmMain.limg16.Images(1)
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdMenu.Image = frmMain.limg16.Images(2)
        cmdMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft

        cmdMenu.Text = clsLang.getMessage("cmd_Menu")
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
        cmdBack.Text = clsLang.getMessage("cmd_Back")


        With clsLang
            Dim tmpRow As Row

            'Settings Captions
            lblTippSettings.Text = .getMessage("lbl_TippSettings")
            lblTippScore.Text = .getMessage("lbl_TippScore")
            lblScoreSettings.Text = .getMessage("lbl_ScoreSettings")

            dtvTippSettings.Items("txtName").Label = .getMessage("txt_Name")
            dtvTippSettings.Items("txtPtsMatch").Label = .getMessage("txt_PtsMatch")
            dtvTippSettings.Items("txtPtsDiff").Label = .getMessage("txt_PtsDiff")

            dtvScore.Items("txtStage1Count").Label = .getMessage("txt_Stage1TippCount")
            dtvScore.Items("txtStage1Pts").Label = .getMessage("txt_Stage1Pts")
            dtvScore.Items("txtStage2Count").Label = .getMessage("txt_Stage2TippCount")
            dtvScore.Items("txtStage2Pts").Label = .getMessage("txt_Stage2Pts")
            dtvScore.Items("txtPtsTotal").Label = .getMessage("txt_PtsTotal")

            ' Item 0 feeds the image cell of template 0, whose image list is set to limg24 below;
            ' item 1 is the caption.
            tmpRow = New Row(0, 0, 2)
            tmpRow.Item(0) = 5
            tmpRow.Item(1) = .getMessage("lbl_AdvTipp_GroupByGroup")
            ladvChoice.DataRows.Add(tmpRow)

            tmpRow = New Row(0, 0, 2)
            tmpRow.Item(0) = 5
            tmpRow.Item(1) = .getMessage("lbl_AdvTipp_GroupByGame")
            ladvChoice.DataRows.Add(tmpRow)

            tmpRow = New Row(0, 0, 2)
            tmpRow.Item(0) = 5
            tmpRow.Item(1) = .getMessage("lbl_AdvTipp_Finals")
            ladvChoice.DataRows.Add(tmpRow)

        End With

        ' Valueslists
        CType(ladvChoice.Templates(0).CellTemplates(0), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg24
        CType(advL_MenuSys.Templates(0).CellTemplates(0), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg24

    End Sub

    ''' <summary>
    ''' Rebuilds ladvFinals for one listing. A query on tblGames selects and orders the games,
    ''' header rows go in wherever the group, the block of six games or the round changes, and each
    ''' game row gets the player's tipp and points from a second query per game.
    ''' </summary>
    Private Sub LoadData(ByVal fintype As String)

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Dim wkRowTemplate As RowTemplate
        ladvFinals.Visible = False
        pbxBack.Visible = True
        Application.DoEvents()

        ' A green copy of template 0 is added only while there are exactly three templates, so
        ' later calls add no further copies.
        wkRowTemplate = ladvFinals.Templates(0).Clone()
        wkRowTemplate.BackColor = Color.Green
        wkRowTemplate.ForeColor = Color.Snow
        If ladvFinals.Templates.Count = 3 Then ladvFinals.Templates.Add(wkRowTemplate)

        ladvFinals.DataRows.Clear()

        Dim Tha_cmd As SqlCeCommand
        Dim Tha_Rd As SqlCeDataReader = Nothing
        Dim lookupFinType As String = Nothing
        Dim lookupGameType As String = Nothing
        Dim lookupGame As Integer
        Dim wkRow As Row
        Dim wkHeaderRow As Row = Nothing
        Dim selectSTR As String

        If fintype = "GroupGroup" Then
            selectSTR = "SELECT * FROM tblGames"
            ' LIKE '_Group' matches one character followed by "Group"; that first character is the
            ' group letter used for the headers below.
            selectSTR &= " WHERE fldYearID = '" & wkCurrCup & "' AND fldGameType LIKE '_Group'"
            selectSTR &= " ORDER BY fldGameType ASC, fldGameDate ASC"
        ElseIf fintype = "GroupGame" Then
            selectSTR = "SELECT * FROM tblGames"
            selectSTR &= " WHERE fldYearID = '" & wkCurrCup & "' AND fldGameType LIKE '_Group'"
            selectSTR &= " ORDER BY fldGameID ASC"
        Else
            selectSTR = "SELECT * FROM tblGames"
            selectSTR &= " WHERE fldYearID = '" & wkCurrCup & "' AND NOT fldGameType LIKE '_Group'"
            selectSTR &= " ORDER BY fldGameDate ASC, fldGameID ASC"
        End If

        Tha_cmd = New SqlCeCommand(selectSTR, clsDBase.conDatabase)

        Try
            Tha_Rd = Tha_cmd.ExecuteReader(CommandBehavior.Default)
        Catch ex As SqlCeException
        End Try

        ' The first section's header is added before the loop, so the loop only adds a header when
        ' the section changes.
        If fintype = "GroupGroup" Then
            lookupGameType = "A"
            wkHeaderRow = New Row(1, 1, 1)
            wkHeaderRow.Item(0) = clsLang.getMessage("lbl_Group") & ": A"
            ladvFinals.DataRows.Add(wkHeaderRow)
        ElseIf fintype = "GroupGame" Then
            ' Each block covers six IDs: game 1 opens "1 - 6" and game 7 opens "7 - 12". A new
            ' block starts only when an ID equals the previous start plus 6 exactly.
            lookupGame = 1
            wkHeaderRow = New Row(1, 1, 1)
            wkHeaderRow.Item(0) = clsLang.getMessage("lbl_Games") & ": 1 - 6"
            ladvFinals.DataRows.Add(wkHeaderRow)
        Else
            wkHeaderRow = New Row(1, 1, 1)
            wkHeaderRow.Item(0) = clsLang.getMessage("lbl_Round16")
            ' Finals start under the round-of-16 header with type "8F". Each later change of
            ' fldGameType picks the header for 4F, 2F, 3rd or Fin.
            lookupFinType = "8F"
            ladvFinals.DataRows.Add(wkHeaderRow)
        End If

        While (Tha_Rd.Read())
            If fintype = "GroupGroup" Then
                If Tha_Rd("fldGameType").ToString().Substring(0, 1) <> lookupGameType Then
                    lookupGameType = Tha_Rd("fldGameType").ToString().Substring(0, 1)
                    wkHeaderRow = New Row(1, 1, 1)
                    wkHeaderRow.Item(0) = clsLang.getMessage("lbl_Group") & ": " & lookupGameType
                    ladvFinals.DataRows.Add(wkHeaderRow)
                End If
            ElseIf fintype = "GroupGame" Then
                If CType(Tha_Rd("fldGameID"), Integer) = lookupGame + 6 Then
                    lookupGame = lookupGame + 6
                    wkHeaderRow = New Row(1, 1, 1)
                    wkHeaderRow.Item(0) = clsLang.getMessage("lbl_Games") & ": " & CStr(lookupGame) & " - " & CStr(lookupGame + 5)
                    ladvFinals.DataRows.Add(wkHeaderRow)
                End If
            Else
                If lookupFinType <> CType(Tha_Rd("fldGameType"), String) Then
                    lookupFinType = CType(Tha_Rd("fldGameType"), String)
                    If lookupFinType = "4F" Then
                        wkHeaderRow = New Row(1, 1, 1)
                        wkHeaderRow.Item(0) = clsLang.getMessage("lbl_QuartFin")
                    ElseIf lookupFinType = "2F" Then
                        wkHeaderRow = New Row(1, 1, 1)
                        wkHeaderRow.Item(0) = clsLang.getMessage("lbl_SemiFin")
                    ElseIf lookupFinType = "3rd" Then
                        wkHeaderRow = New Row(1, 1, 1)
                        wkHeaderRow.Item(0) = clsLang.getMessage("lbl_3rdPlace")
                    ElseIf lookupFinType = "Fin" Then
                        wkHeaderRow = New Row(1, 1, 1)
                        wkHeaderRow.Item(0) = clsLang.getMessage("lbl_Final")
                    End If
                    ladvFinals.DataRows.Add(wkHeaderRow)
                End If
            End If

            Dim teamName1 As String = GetTeamName(CType(Tha_Rd("fldTeam1ID"), String), True)
            Dim teamName2 As String = GetTeamName(CType(Tha_Rd("fldTeam2ID"), String), True)

            ' Game row items: 0 match label, 1 short team names, 2-3 result, 4-5 tipp, 6-7 points,
            ' 8 game ID (used when saving), 9 full names.
            wkRow = New Row(2, 2, 10)
            wkRow.Item(0) = clsLang.getMessage("lbl_Match") & " " & CStr(Tha_Rd("fldGameID")) & ":"
            ' A name longer than 11 characters is cut to 10, and the first team's name also gets a
            ' period. A 12-letter name shows its first 10 letters plus "."; an 11-letter name
            ' stays whole.
            If teamName1.Length > 11 Then
                wkRow.Item(1) = teamName1.Substring(0, 10) & ". : "
            Else
                wkRow.Item(1) = teamName1 & " : "
            End If
            If teamName2.Length > 11 Then
                wkRow.Item(1) = CStr(wkRow.Item(1)) & teamName2.Substring(0, 10)
            Else
                wkRow.Item(1) = CStr(wkRow.Item(1)) & teamName2
            End If

            wkRow.Item(9) = teamName1 & " : " & teamName2
            wkRow.Item(2) = clsLang.getMessage("txt_Result") & ":"
            ' Goals stored as -1 show as "-", so an unplayed game reads "- : -", which is the text
            ' cmdSave checks before scoring.
            wkRow.Item(3) = Tha_Rd("fldTeam1Goals").ToString().Replace("-1", "-") & " : " & Tha_Rd("fldTeam2Goals").ToString().Replace("-1", "-")
            wkRow.Item(4) = clsLang.getMessage("txt_Tipp") & ":"
            ' Defaults for a game without a tipp: "- : -" and empty points.
            wkRow.Item(5) = "- : -"
            wkRow.Item(6) = clsLang.getMessage("txt_TippPoints") & ":"
            wkRow.Item(7) = ""
            wkRow.Item(8) = Tha_Rd("fldGameID")

            Dim sqlRd As SqlCeDataReader
            Dim sqlSTR As String

            sqlSTR = "SELECT * FROM tblTipp WHERE fldYearID = '" & wkCurrCup
            sqlSTR &= "' AND fldName = '" & wkTippPlayer.Replace("'", "''")
            sqlSTR &= "' AND fldGameID = " & CStr(Tha_Rd("fldGameID"))
            ' The outer command is reused for the tipp lookup while the games reader is still
            ' open.
            Tha_cmd.CommandText = sqlSTR
            sqlRd = Tha_cmd.ExecuteReader()

            While (sqlRd.Read)
                ' Same "-1" to "-" mapping as the result, so the row click can split this text
                ' into goals on spaces.
                wkRow.Item(5) = sqlRd("fldTeam1Tipp").ToString().Replace("-1", "-") & " : " & sqlRd("fldTeam2Tipp").ToString().Replace("-1", "-")
                wkRow.Item(7) = sqlRd("fldPoints")
            End While
            sqlRd.Close()
            sqlRd.Dispose()

            ladvFinals.DataRows.Add(wkRow)

        End While
        Tha_Rd.Close()
        Tha_Rd.Dispose()

        ladvFinals.Visible = True
        pbxBack.Visible = False

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes the name and point values and renames the player's tipps on a name change. It then
    ''' rescales stored tipp points from the old values to the new ones and refreshes the panel.
    ''' Every path that reaches the end returns True.
    ''' </summary>
    Private Function SaveSettings() As Boolean
        Dim sqlstr As String
        Dim sqlcmd As SqlCeCommand
        ' With Option Strict Off, the view text converts to Integer implicitly; text that is not a
        ' number throws here, before anything is written.
        Dim NewPtsMatch As Integer = dtvTippSettings.Items("txtPtsMatch").Text
        Dim NewPtsDiff As Integer = dtvTippSettings.Items("txtPtsDiff").Text

        If wkTippPlayer = "NOTIPPPLAYER" Then
            sqlstr = "INSERT INTO tblTippSettings (fldYearID, fldName, fldPtsMatch, fldPtsDiff) VALUES ('"
            sqlstr &= wkCurrCup & "', '" & dtvTippSettings.Items("txtName").Text.Replace("'", "''") & "', "
            sqlstr &= NewPtsMatch & ", " & NewPtsDiff & ")"
            sqlcmd = New SqlCeCommand(sqlstr, clsDBase.conDatabase)
            sqlcmd.ExecuteNonQuery()
            wkTippPlayer = dtvTippSettings.Items("txtName").Text
        Else
            ' The row is found by the old name still in wkTippPlayer, so wkTippPlayer may only
            ' take the new text after both renames.
            sqlstr = "UPDATE tblTippSettings SET fldName = '" & dtvTippSettings.Items("txtName").Text.Replace("'", "''") & "', "
            sqlstr &= "fldPtsMatch = " & NewPtsMatch & ", fldPtsDiff = " & NewPtsDiff & " WHERE fldYearID = '"
            sqlstr &= wkCurrCup & "' AND fldName = '"
            sqlstr &= wkTippPlayer.Replace("'", "''") & "'"
            sqlcmd = New SqlCeCommand(sqlstr, clsDBase.conDatabase)
            sqlcmd.ExecuteNonQuery()
            ' The player's tipps take the new name too.
            sqlcmd = New SqlCeCommand("UPDATE tblTipp SET fldName = @NewName WHERE fldYearID = @CupID AND fldName = @OldName", clsDBase.conDatabase)
            sqlcmd.Parameters.AddWithValue("@NewName", dtvTippSettings.Items("txtName").Text)
            sqlcmd.Parameters.AddWithValue("@CupID", wkCurrCup)
            sqlcmd.Parameters.AddWithValue("@OldName", wkTippPlayer)
            sqlcmd.ExecuteNonQuery()
            wkTippPlayer = dtvTippSettings.Items("txtName").Text
        End If

        'Mark the exact-match tipps first, so the tendency update cannot touch them
        sqlstr = "UPDATE tblTipp SET fldPoints = -1 WHERE fldYearID = '" & wkCurrCup & "' AND "
        sqlstr &= "fldName = '" & wkTippPlayer.Replace("'", "''") & "' AND fldPoints = " & PtsMatch
        sqlcmd = New SqlCeCommand(sqlstr, clsDBase.conDatabase)
        sqlcmd.ExecuteNonQuery()

        ' Example: old 5/3, new 3/5. Exact rows go from 5 to -1, tendency rows from 3 to 5, then
        ' the -1 rows to 3. Without the marker, exact rows would first become 3 and then 5 along
        ' with the tendency rows. Rows with 0 points match no step.
        sqlstr = "UPDATE tblTipp SET fldPoints = " & NewPtsDiff & " WHERE fldYearID = '" & wkCurrCup & "' AND "
        sqlstr &= "fldName = '" & wkTippPlayer.Replace("'", "''") & "' AND fldPoints = " & PtsDiff
        sqlcmd = New SqlCeCommand(sqlstr, clsDBase.conDatabase)
        sqlcmd.ExecuteNonQuery()

        sqlstr = "UPDATE tblTipp SET fldPoints = " & NewPtsMatch & " WHERE fldYearID = '" & wkCurrCup & "' AND "
        sqlstr &= "fldName = '" & wkTippPlayer.Replace("'", "''") & "' AND fldPoints = -1"
        sqlcmd = New SqlCeCommand(sqlstr, clsDBase.conDatabase)
        sqlcmd.ExecuteNonQuery()

        ' The new values become the old ones for the next save and for scoring in cmdSave.
        PtsMatch = NewPtsMatch
        PtsDiff = NewPtsDiff

        'Check if the players tipptum has changed
        ShowSettings()

        Return True
    End Function

#End Region

#Region "Control Event Section"
    ''' <summary>
    ''' In settings mode, Back only closes the panel and restores the menu caption; otherwise it
    ''' closes the form with OK.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        If pnlSettings.Visible Then
            pnlSettings.Visible = False
            ladvFinals.Visible = False
            cmdMenu.Text = clsLang.getMessage("cmd_Menu")
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub ladvFinals_CellClick(ByVal sender As System.Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvFinals.CellClick
        ' Rows on template 1 are the section headers, and clicking them opens no pad.
        If Not e.DataRow.CurrentTemplateIndex = 1 Then
            rowIndex = e.RowIndex

            Dim TippScoreString As String = e.DataRow.Item(5).ToString()
            ' Item 5 has the form "x : y", so splitting on spaces puts the first team's goals at
            ' index 0 and the second's at index 2. The Tags keep these values for cancel.
            Dim tmp As String() = TippScoreString.Split(New Char() {" "c})
            lblTeam1Goals.Tag = tmp(0)
            lblTeam1Goals.Text = tmp(0)
            lblTeam2Goals.Tag = tmp(2)
            lblTeam2Goals.Text = tmp(2)
            ' Selecting team 1 first sends the first digits to its label.
            lblTeam1Goals_Click(ladvFinals, New System.EventArgs)

            pnlNumBlock.Location = New Point(40, 20)
            pnlNumBlock.Visible = True
            pnlNumBlock.BringToFront()
            ' The list stays disabled until save or cancel, so rowIndex cannot change while the
            ' pad is open.
            ladvFinals.Enabled = False
        End If
    End Sub
    Private Sub lblTeam1Goals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTeam1Goals.Click
        ' Switching from the other team while the pad is open makes the next digit replace this
        ' label's text instead of appending.
        If pnlNumBlock.Visible And currTeam = Team.Team2 Then
            swFirst = True
        End If
        pnlNumBlock.Visible = True
        lblTeam2Goals.BackColor = Color.Black
        lblTeam1Goals.BackColor = Color.Green
        currTeam = Team.Team1
    End Sub
    Private Sub lblTeam2Goals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTeam2Goals.Click
        If pnlNumBlock.Visible And currTeam = Team.Team1 Then
            swFirst = True
        End If
        pnlNumBlock.Visible = True
        lblTeam1Goals.BackColor = Color.Black
        lblTeam2Goals.BackColor = Color.Green
        currTeam = Team.Team2
    End Sub
    ''' <summary>
    ''' The first digit after a reset replaces the label and later digits append: pressing 1 then 2
    ''' gives "12".
    ''' </summary>
    Private Sub Num_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx1.Click, ButtonEx2.Click, ButtonEx3.Click, ButtonEx4.Click, ButtonEx5.Click, ButtonEx6.Click, ButtonEx7.Click, ButtonEx8.Click, ButtonEx9.Click, ButtonEx10.Click
        Select Case currTeam
            Case Team.Team1
                If swFirst Then
                    swFirst = False
                    lblTeam1Goals.Text = CType(sender, ButtonEx).Text
                Else
                    lblTeam1Goals.Text = lblTeam1Goals.Text & CType(sender, ButtonEx).Text
                End If
            Case Team.Team2
                If swFirst Then
                    swFirst = False
                    lblTeam2Goals.Text = CType(sender, ButtonEx).Text
                Else
                    lblTeam2Goals.Text = lblTeam2Goals.Text & CType(sender, ButtonEx).Text
                End If
        End Select
    End Sub
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Select Case currTeam
            Case Team.Team1
                ' "-" is turned into -1 by save, the value stored for no tipp.
                lblTeam1Goals.Text = "-"
                swFirst = True
            Case Team.Team2
                lblTeam2Goals.Text = "-"
                swFirst = True

        End Select
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        pnlNumBlock.Visible = False
        swFirst = True
        Select Case currTeam
            Case Team.Team1
                lblTeam1Goals.BackColor = Color.Black
            Case Team.Team2
                lblTeam2Goals.BackColor = Color.Black
        End Select
        ' "-" becomes -1; a number such as "2" has no "-" and stays as it is.
        Dim Tipp1 As Integer = CInt(lblTeam1Goals.Text.Replace("-", "-1"))
        Dim Tipp2 As Integer = CInt(lblTeam2Goals.Text.Replace("-", "-1"))
        Dim Pts As Integer = 0
        ' Points are given only when both goals are tipped and the result is known; otherwise Pts
        ' stays 0.
        If Not (Tipp1 = -1 Or Tipp2 = -1) Then
            If Not ladvFinals.DataRows(rowIndex).Item(3).ToString() = "- : -" Then

                Dim Erg1 As Integer = CType(ladvFinals.DataRows(rowIndex).Item(3).ToString().Split(New Char() {" "c})(0), Integer)
                Dim Erg2 As Integer = CType(ladvFinals.DataRows(rowIndex).Item(3).ToString().Split(New Char() {" "c})(2), Integer)

                ' An exact score earns PtsMatch; the same outcome (both home win, both away win or
                ' both draw) earns PtsDiff. With 5/3 and a result of 2 : 1, a tipp of 2 : 1 gives
                ' 5, 3 : 0 gives 3, and 1 : 1 gives 0.
                If Erg1 = Tipp1 And Erg2 = Tipp2 Then
                    Pts = Me.PtsMatch
                ElseIf Erg1 > Erg2 And Tipp1 > Tipp2 Then
                    Pts = Me.PtsDiff
                ElseIf Erg1 < Erg2 And Tipp1 < Tipp2 Then
                    Pts = Me.PtsDiff
                ElseIf Erg1 = Erg2 And Tipp1 = Tipp2 Then
                    Pts = Me.PtsDiff
                End If
            End If
        End If

        Dim sqlCmd As SqlCeCommand
        Dim sqlSTR As String
        ' An insert is tried first. If it throws for any reason, the player's row for this cup and
        ' game is updated with the same values instead.
        Try
            sqlSTR = "INSERT INTO tblTipp (fldYearID, fldName, fldGameID, fldTeam1Tipp, fldTeam2Tipp, fldPoints) VALUES('"
            sqlSTR &= wkCurrCup & "', '" & wkTippPlayer.Replace("'", "''") & "', "
            sqlSTR &= CStr(ladvFinals.DataRows(rowIndex).Item(8)) & ", "
            sqlSTR &= Tipp1 & ", "
            sqlSTR &= Tipp2 & ", " & Pts & ")"
            sqlCmd = New SqlCeCommand(sqlSTR, clsDBase.conDatabase)
            sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            sqlSTR = "UPDATE tblTipp SET fldTeam1Tipp = " & Tipp1 & ", fldTeam2Tipp = " & Tipp2 & ", fldPoints = " & Pts
            sqlSTR &= " WHERE fldName = '" & wkTippPlayer.Replace("'", "''") & "' AND fldYearID = '" & wkCurrCup
            sqlSTR &= "' AND fldGameID = " & CStr(ladvFinals.DataRows(rowIndex).Item(8))
            sqlCmd = New SqlCeCommand(sqlSTR, clsDBase.conDatabase)
            sqlCmd.ExecuteNonQuery()
        End Try

        ' The list row is updated in place, so it shows the new tipp and points without a reload.
        ladvFinals.DataRows(rowIndex).Item(7) = Pts
        ladvFinals.DataRows(rowIndex).Item(5) = lblTeam1Goals.Text.Replace("-1", "-") & " : " & lblTeam2Goals.Text.Replace("-1", "-")
        ladvFinals.Enabled = True

    End Sub
    ''' <summary>
    ''' Only the label being edited is restored from its Tag. The list row is rebuilt from both
    ''' Tags, so it keeps the tipp it showed before the pad opened.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        pnlNumBlock.Visible = False
        swFirst = True
        Select Case currTeam
            Case Team.Team1
                If CType(lblTeam1Goals.Tag, String) = "-1" Then
                    lblTeam1Goals.Text = "-"
                Else
                    lblTeam1Goals.Text = CType(lblTeam1Goals.Tag, String)
                End If
                lblTeam1Goals.BackColor = Color.Black
            Case Team.Team2
                If CType(lblTeam2Goals.Tag, String) = "-1" Then
                    lblTeam2Goals.Text = "-"
                Else
                    lblTeam2Goals.Text = CType(lblTeam2Goals.Tag, String)
                End If
                lblTeam2Goals.BackColor = Color.Black
        End Select

        ladvFinals.DataRows(rowIndex).Item(5) = lblTeam1Goals.Tag.ToString().Replace("-1", "-") & " : " & lblTeam2Goals.Tag.ToString().Replace("-1", "-")
        ladvFinals.Enabled = True

    End Sub
    ''' <summary>
    ''' In settings mode this button saves; otherwise it toggles the popup menu, with Tag 1 meaning
    ''' open. An unset Tag converts to 0, so the first click opens the menu.
    ''' </summary>
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If pnlSettings.Visible Then
            With dtvTippSettings
                ' Equal values are refused because SaveSettings tells exact rows from tendency
                ' rows only by their point value, and equal values could not be separated on a
                ' later change.
                If .Items("txtPtsMatch").Text = .Items("txtPtsDiff").Text Then
                    With clsLang
                        MessageBox.Show(.getMessage("msgErr_PointsNotEqual"), .getMessage("msgCapt_Info"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End With
                Else
                    If SaveSettings() Then
                        With clsLang
                            MessageBox.Show(.getMessage("msgInf_SettingsSaved"), .getMessage("msgCapt_Info"), MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                        End With
                    End If
                End If
            End With
        Else
            If CInt(cmdMenu.Tag) = 1 Then
                advL_MenuSys.Visible = False
                cmdMenu.Tag = -1
                wkMenuIndex = MenuType.None
                cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            Else
                advL_MenuSys.Focus()
                cmdMenu.Tag = 1
                wkMenuIndex = MenuType.mnuMain
                setMenuList()
                cmdMenu.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            End If
        End If


    End Sub
    ''' <summary>
    ''' Builds the main popup menu with a single settings entry, 31 pixels high, above the lower
    ''' edge of the form.
    ''' </summary>
    Private Sub setMenuList()

        PlayMenuSound(Soundtype.MenuPopUp)

        Select Case wkMenuIndex
            Case MenuType.mnuMain
                Dim tmpPoint As Point = New Point(0, 265)
                Dim tmpRow As Row
                advL_MenuSys.DataRows.Clear()

                tmpRow = New Row(0, 0, 2)
                tmpRow.Item(0) = 10
                tmpRow.Item(1) = clsLang.getMessage("lbl_MenTippSettings")
                advL_MenuSys.DataRows.Insert(0, tmpRow)

                advL_MenuSys.Location = tmpPoint
                advL_MenuSys.Height = 31
                advL_MenuSys.Width = 180
                advL_MenuSys.BringToFront()
                advL_MenuSys.Focus()
                advL_MenuSys.Visible = True
        End Select

    End Sub
    ''' <summary>
    ''' Row 0 opens the settings panel. Afterwards the menu always closes, and the toggle state in
    ''' cmdMenu.Tag and wkMenuIndex is reset.
    ''' </summary>
    Private Sub advL_MenuSys_CellClick(ByVal sender As System.Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles advL_MenuSys.CellClick

        PlayMenuSound(Soundtype.MenuSelect)

        Select Case wkMenuIndex
            Case MenuType.mnuMain
                advL_MenuSys.Visible = Not advL_MenuSys.Visible
                Select Case e.RowIndex
                    Case 0
                        ShowSettings()
                End Select
        End Select

        advL_MenuSys.Visible = False
        cmdMenu.Tag = -1
        wkMenuIndex = MenuType.None
        cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D

    End Sub
    Private Sub advL_MenuSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advL_MenuSys.LostFocus
        advL_MenuSys.Visible = False
        cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        wkMenuIndex = MenuType.None
    End Sub
    ''' <summary>
    ''' Row indices follow the order in which LoadCaptions added the rows; any row past 1 loads the
    ''' final rounds.
    ''' </summary>
    Private Sub ladvChoice_CellClick(ByVal sender As System.Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvChoice.CellClick

        Select Case e.RowIndex
            Case 0
                'Gruppe A...H
                Me.finType = "GroupGroup"
            Case 1
                '1...6
                Me.finType = "GroupGame"
            Case Else
                'Final Rounds
                Me.finType = "Finals"
        End Select
        Call LoadData(Me.finType)

    End Sub
#End Region


End Class
