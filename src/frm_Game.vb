' Shows one game of the current cup, loaded by its ID, and lets the user enter both scores on a
' numeric pad and save them. Load localises the labels and calls LoadGame, which fills names,
' flags, goals, date, stadium and scorers and decides whether editing is allowed. Tapping a team's
' side opens the pad for that side, and the digit, clear, save and cancel buttons share currTeam
' and swFirst to build the score text. Each goals label's Tag holds the committed score in stored
' form, with "-1" for no score. cmdSaveGame_Click runs its checks on those Tags before passing
' them to clsMatches.UpdateGame.
Imports System.Data.SqlServerCe
Imports mySoccer2010.modMain

Public Class frm_Game

  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' GameID must parse as an integer, because LoadGame and cmdSaveGame_Click both pass
  ''' CInt(sGameID) to the database.
  ''' </summary>
  Public Sub New(ByVal GameID As String)

    MyBase.New()

    'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
    InitializeComponent()

    'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    sGameID = GameID

  End Sub

#End Region

#Region " Deklaration "
  ''' <summary>
  ''' ID of the displayed game, kept as text and converted with CInt wherever it is used.
  ''' </summary>
  Private sGameID As String
  ''' <summary>
  ''' Filled from fldGameType in LoadGame. Its first character is used as the group ID in the toss
  ''' queries, so it must not be empty when saving.
  ''' </summary>
  Private GameType As String
  ''' <summary>
  ''' Set to False by LoadGame when the game is read-only or its teams are not yet determined.
  ''' </summary>
  Private swEditable As Boolean = True
  ''' <summary>
  ''' Side the numeric pad is editing. It starts as Team1 until a side is tapped.
  ''' </summary>
  Private currTeam As Team
  ''' <summary>
  ''' True until the first digit after the pad opens, is cleared, saved or cancelled, so that digit
  ''' replaces the shown "-" or old score instead of being appended to it.
  ''' </summary>
  Private swFirst As Boolean = True

  Private Enum Team
    Team1 = 0
    Team2 = 1
  End Enum
#End Region

  Private Sub frm_Game_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    pnlTeam1.BackColor = Color.Green
    pnlTeam2.BackColor = Color.Green
    cmdSaveGame.Text = clsLang.getMessage("cmd_SaveGame")
    cmdBack.Text = clsLang.getMessage("cmd_Cancel")
    cmdSaveGame.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
    cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
    With dtvGame
      .Items("txtDate").Label = clsLang.getMessage("lbl_Date") & ":"
      .Items("txtCity").Label = clsLang.getMessage("lbl_City") & ":"
      .Items("txtStadium").Label = clsLang.getMessage("lbl_Stadium") & ":"
      .Items("txtGoalScorer").Label = clsLang.getMessage("lbl_GoalScorer") & ":"
    End With
    ' Lets the form paint the localised labels before the database query runs.
    Application.DoEvents()
    LoadGame()
  End Sub

  ''' <summary>
  ''' Each row read overwrites all the controls, so with several joined rows the last one wins. With
  ''' no row, the controls keep their designer values.
  ''' </summary>
  Private Sub LoadGame()
    Dim qryCmd As SqlCeCommand
    Dim qryRes As SqlCeDataReader
    Dim strSQL As String
    'Liest alle Spieldaten ein
    strSQL = "SELECT * FROM tblGames INNER JOIN tblStadiums ON tblGames.fldGameStadium = tblStadiums.fldName AND tblStadiums.fldLangID = @LangID" & _
    " WHERE tblGames.fldGameID = @GameID" & _
    " AND tblGames.fldYearID = @YearID"
    qryCmd = New SqlCeCommand(strSQL, clsDBase.conDatabase)
    qryCmd.Parameters.AddWithValue("@LangID", LanguageID & "")
    qryCmd.Parameters.AddWithValue("@GameID", CInt(sGameID))
    qryCmd.Parameters.AddWithValue("@YearID", wkCurrCup & "")
    qryRes = qryCmd.ExecuteReader()
    While qryRes.Read()
      GameType = qryRes("fldGameType").ToString
      ' A stored -1 means no score yet: the label shows "-" while Tag keeps the raw value for
      ' cancel and save.
      lblTeam1Goals.Text = qryRes("fldTeam1Goals").ToString.Replace("-1", "-")
      lblTeam1Goals.Tag = qryRes("fldTeam1Goals")
      lblTeam2Goals.Text = qryRes("fldTeam2Goals").ToString.Replace("-1", "-")
      lblTeam2Goals.Tag = qryRes("fldTeam2Goals")

      lblTeam1Name.Text = GetTeamName(qryRes("fldTeam1ID"), False)
      lblTeam2Name.Text = GetTeamName(qryRes("fldTeam2ID"), False)
      pbxTeam1.Image = GetFlag(qryRes("fldTeam1ID"))
      pbxTeam1.Tag = qryRes("fldTeam1ID")
      pbxTeam2.Image = GetFlag(qryRes("fldTeam2ID"))
      pbxTeam2.Tag = qryRes("fldTeam2ID")

      With dtvGame
        ' The stored date is converted to local time and shown with the short date and time
        ' pattern "g".
        .Items("txtDate").Text = Format(CDate(qryRes("fldGameDate")).ToLocalTime, "g")
        .Items("txtCity").Text = qryRes("fldCity").ToString
        .Items("txtStadium").Text = qryRes("fldName").ToString
        ' Appends the capacity on a new line, e.g. 45000 becomes "45,000" plus the seats text,
        ' with the current culture's group separator.
        .Items("txtStadium").Text = .Items("txtStadium").Text & Chr(13) & Chr(10) & Format(qryRes("fldCapacity"), "###,###") & " " & clsLang.getMessage("lbl_Seats")
        .Items("txtGoalScorer").Text = qryRes("fldTeam1GoalScorer").ToString.Replace(";", "(" & qryRes("fldTeam1ID").ToString & ")" & Chr(13) & Chr(10))
        .Items("txtGoalScorer").Text = .Items("txtGoalScorer").Text & qryRes("fldTeam2GoalScorer").ToString.Replace(";", "(" & qryRes("fldTeam2ID").ToString & ")" & Chr(13) & Chr(10))
        .Items("txtGoalScorer").Text = .Items("txtGoalScorer").Text.TrimEnd(Chr(13), Chr(10))
        If .Items("txtGoalScorer").Text = "" Then
          .Items("txtGoalScorer").Visible = False
        Else
          .Items("txtGoalScorer").Visible = True
        End If
      End With
      ' A nonzero fldReadOnly locks the game. Otherwise a team ID still equal to its type
      ' placeholder means that team is not yet known, and editing is blocked.
      If CInt(qryRes("fldReadOnly")) = 0 Then
        'Prüft ob bereits Mannschaften für die Gruppen gesetzt worden sind, wenn nicht, wird geblockt
        If CStr(qryRes("fldTeam1Type")) = CStr(qryRes("fldTeam1ID")) Then
          pnlHeader.Enabled = False
          cmdSaveGame.Enabled = False
          swEditable = False
        ElseIf CStr(qryRes("fldTeam2Type")) = CStr(qryRes("fldTeam2ID")) Then
          pnlHeader.Enabled = False
          cmdSaveGame.Enabled = False
          swEditable = False
        Else
          pnlHeader.Enabled = True
          cmdSaveGame.Enabled = True
          swEditable = True
        End If
        If swEditable = False Then
          lblInfoMsg.Visible = True
          lblInfoMsg.Text = clsLang.getMessage("msg_NoTeamsSetted")
        Else
          lblInfoMsg.Visible = False
          lblInfoMsg.Text = ""
        End If
      Else
        pnlHeader.Enabled = False
        cmdSaveGame.Enabled = False
        swEditable = False
        lblInfoMsg.Visible = True
        lblInfoMsg.Text = clsLang.getMessage("msg_GameReadOnly")
      End If
    End While
    qryRes.Close()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
    Me.DialogResult = DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' Shared by all of team 1's controls. If the pad is open for team 2, that entry is committed
  ''' first, so switching sides never loses a typed score.
  ''' </summary>
  Private Sub lblTeam1Goals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTeam1Goals.Click, lblTeam1Name.Click, pnlTeam1.Click, pbxTeam1.Click
    If pnlNumBlock.Visible = True And currTeam = Team.Team2 Then
      'Wurde schon ein Toranzahl ausgwählt dann Speichern!
      cmdSave.PerformClick()
    End If
    ' Tag keeps the value from before editing, in its stored "-1" form, so Cancel can restore it;
    ' a tap on the side already being edited keeps it.
    If pnlNumBlock.Visible = False Then lblTeam1Goals.Tag = lblTeam1Goals.Text.Replace("-", "-1")
    pnlNumBlock.Visible = True
    lblTeam1Goals.BackColor = Color.Black
    currTeam = Team.Team1
  End Sub

  ''' <summary>
  ''' Mirror of the team 1 handler for team 2's controls.
  ''' </summary>
  Private Sub lblTeam2Goals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTeam2Goals.Click, lblTeam2Name.Click, pnlTeam2.Click, pbxTeam2.Click
    If pnlNumBlock.Visible = True And currTeam = Team.Team1 Then
      'Wurde schon ein Toranzahl ausgwählt dann Speichern!
      cmdSave.PerformClick()
    End If
    If pnlNumBlock.Visible = False Then lblTeam2Goals.Tag = lblTeam2Goals.Text.Replace("-", "-1")
    pnlNumBlock.Visible = True
    lblTeam2Goals.BackColor = Color.Black
    currTeam = Team.Team2
  End Sub


  ''' <summary>
  ''' Appends the pressed button's caption, e.g. pressing 1 then 2 gives "12". The value is only
  ''' converted to a number by CInt at save time.
  ''' </summary>
  Private Sub Num_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx1.Click, ButtonEx2.Click, ButtonEx3.Click, _
  ButtonEx4.Click, ButtonEx5.Click, ButtonEx6.Click, ButtonEx7.Click, ButtonEx8.Click, ButtonEx9.Click, ButtonEx10.Click
    Select Case currTeam
      Case Team.Team1
        If swFirst Then
          swFirst = False
          lblTeam1Goals.Text = CType(sender, OpenNETCF.Windows.Forms.ButtonEx).Text
        Else
          lblTeam1Goals.Text = lblTeam1Goals.Text & CType(sender, OpenNETCF.Windows.Forms.ButtonEx).Text
        End If
      Case Team.Team2
        If swFirst Then
          swFirst = False
          lblTeam2Goals.Text = CType(sender, OpenNETCF.Windows.Forms.ButtonEx).Text
        Else
          lblTeam2Goals.Text = lblTeam2Goals.Text & CType(sender, OpenNETCF.Windows.Forms.ButtonEx).Text
        End If
    End Select
  End Sub

  ''' <summary>
  ''' "-" is later stored as "-1", i.e. no score.
  ''' </summary>
  Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
    Select Case currTeam
      Case Team.Team1
        lblTeam1Goals.Text = "-"
        swFirst = True
      Case Team.Team2
        lblTeam2Goals.Text = "-"
        swFirst = True
    End Select
  End Sub

  ''' <summary>
  ''' Closes the pad and commits both labels into their Tags, turning "-" into "-1", while "3" stays
  ''' "3".
  ''' </summary>
  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    pnlNumBlock.Visible = False
    swFirst = True
    Select Case currTeam
      Case Team.Team1
        lblTeam1Goals.BackColor = Color.Green
      Case Team.Team2
        lblTeam2Goals.BackColor = Color.Green
    End Select
    lblTeam1Goals.Tag = lblTeam1Goals.Text.Replace("-", "-1")
    lblTeam2Goals.Tag = lblTeam2Goals.Text.Replace("-", "-1")
  End Sub

  ''' <summary>
  ''' Restores the edited side from its Tag, which holds the value from before this edit, turning a
  ''' stored "-1" back into "-".
  ''' </summary>
  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    pnlNumBlock.Visible = False
    swFirst = True
    Select Case currTeam
      Case Team.Team1
        If CStr(lblTeam1Goals.Tag) = "-1" Then
          lblTeam1Goals.Text = "-"
        Else
          lblTeam1Goals.Text = CStr(lblTeam1Goals.Tag)
        End If
        lblTeam1Goals.BackColor = Color.Green
      Case Team.Team2
        If CStr(lblTeam2Goals.Tag) = "-1" Then
          lblTeam2Goals.Text = "-"
        Else
          lblTeam2Goals.Text = CStr(lblTeam2Goals.Tag)
        End If
        lblTeam2Goals.BackColor = Color.Green
    End Select
  End Sub

  Private Sub cmdSaveGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveGame.Click
    Dim qryCmd As SqlCeCommand
    Dim strSQL As String
    ' Commits any open pad entry, so the Tags used below match what is displayed.
    cmdSave.PerformClick()

    'Wenn Sharewareversion, max. 10 Spiele erlaubt.
    If License.REGISTERED = False Then
      ' Counts this cup's games that already have a team 1 score. Unregistered users are stopped
      ' once 10 or more exist.
      strSQL = "SELECT COUNT(*) FROM tblGames WHERE fldYearID = @YearID"
      strSQL &= " AND NOT fldTeam1Goals = -1"
      qryCmd = New SqlCeCommand(strSQL, clsDBase.conDatabase)
      qryCmd.Parameters.AddWithValue("@YearID", wkCurrCup & "")
      If Not qryCmd.ExecuteScalar Is Nothing Then
        If CInt(qryCmd.ExecuteScalar) >= 10 Then
          MessageBox.Show(clsLang.getMessage("msgInf_MaxGamesInShareware"), _
                          clsLang.getMessage("msgCapt_Shareware"), _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Hand, _
                          MessageBoxDefaultButton.Button1)
          Exit Sub
        End If
      End If
    End If

    ' If either side has no score, both are stored as -1, so a half-entered result is saved as
    ' unplayed.
    If CStr(lblTeam1Goals.Tag) = "-1" Then
      lblTeam2Goals.Tag = "-1"
    ElseIf CStr(lblTeam2Goals.Tag) = "-1" Then
      lblTeam1Goals.Tag = "-1"
    End If

    'Falls Spieltyp = Endrunde, kein "Unentschieden" erlauben.
    If clsMatches.GetGameEnumType(GameType) <> cls_Matches.GameType.GroupGame Then
      If CStr(lblTeam2Goals.Tag) <> "-1" Then
        If CStr(lblTeam1Goals.Tag) = CStr(lblTeam2Goals.Tag) Then
          MessageBox.Show("Dies ist ein Endrundenspiel. Ein Unentschieden ist nicht möglich!", _
                          "Finalrunde", _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Exclamation, _
                          MessageBoxDefaultButton.Button1)
          Exit Sub
        End If
      End If
    End If

    'Prüfen ob die Gruppe bereits ausgelost wurde
    strSQL = "SELECT COUNT(*) FROM tblToss WHERE fldYearID = @YearID"
    strSQL &= " AND fldGroupID = @GroupID"
    strSQL &= " AND NOT fldCalcRank = fldGroupRank"
    qryCmd = New SqlCeCommand(strSQL, clsDBase.conDatabase)
    qryCmd.Parameters.AddWithValue("@YearID", wkCurrCup & "")
    qryCmd.Parameters.AddWithValue("@GroupID", GameType.Substring(0, 1))
    If CInt(qryCmd.ExecuteScalar) > 0 Then
      If MessageBox.Show(clsLang.getMessage("msgInf_TossEntered"), _
         clsLang.getMessage("msgCapt_Toss"), _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question, _
         MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
        strSQL = "DELETE FROM tblToss WHERE fldGroupID = @GroupID"
        strSQL &= " AND fldYearID = @YearID"
        qryCmd = New SqlCeCommand(strSQL, clsDBase.conDatabase)
        qryCmd.Parameters.AddWithValue("@GroupID", GameType.Substring(0, 1))
        qryCmd.Parameters.AddWithValue("@YearID", wkCurrCup & "")
        qryCmd.ExecuteNonQuery()
      Else
        Exit Sub
      End If
    Else
      strSQL = "DELETE FROM tblToss WHERE fldGroupID = @GroupID"
      strSQL &= " AND fldYearID = @YearID"
      qryCmd = New SqlCeCommand(strSQL, clsDBase.conDatabase)
      qryCmd.Parameters.AddWithValue("@GroupID", GameType.Substring(0, 1))
      qryCmd.Parameters.AddWithValue("@YearID", wkCurrCup & "")
      qryCmd.ExecuteNonQuery()
    End If

    'Spielresultat speichern
    Cursor.Current = Cursors.WaitCursor
    ' Team IDs come from the flag Tags and goals from the label Tags. The dialog closes with OK
    ' only when UpdateGame returns True; on False the form stays open for another attempt.
    If clsMatches.UpdateGame(GameType, _
                             CInt(sGameID), _
                             CStr(pbxTeam1.Tag), _
                             CInt(lblTeam1Goals.Tag), _
                             CStr(pbxTeam2.Tag), _
                             CInt(lblTeam2Goals.Tag)) Then
      Me.DialogResult = DialogResult.OK
      Cursor.Current = Cursors.Default
    Else
      Cursor.Current = Cursors.Default
    End If
  End Sub

End Class
