' Shows a tournament group's standings table and its games, read from a SQL Server CE database,
' for one group or, when the group id is "OV", the standings of all groups. The Load handler sets
' up row templates, the header and the layout for the chosen mode, then calls LoadData. LoadData
' fills the standings list, the flag image list limgFlags and the team-id list dtTempArr in the
' same order, so a game row can show a team's flag by its position. Clicking a game opens frm_Game
' modally and reloads on OK. A popup menu is tracked through cmdMenu.Tag (1 when open, -1 when
' closed) and wkMenuIndex, and a resize handler rejects wide screen shapes.
Imports System.Data.SqlServerCe

Public Class frm_Group

    ''' <summary>
    ''' Identifies which popup menu is showing; mnuMain is the only menu, and None means the popup
    ''' is closed.
    ''' </summary>
    Private Enum MenuType
        None = 0
        mnuMain = 1
    End Enum

    Private Group As String
    ''' <summary>
    ''' Set to mnuMain when the menu opens. setMenuList and advL_MenuSys_CellClick act only while it
    ''' is mnuMain, and every close path sets it back to None.
    ''' </summary>
    Private wkMenuIndex As MenuType

    ''' <summary>
    ''' The id must be stored here before Load runs, because Load and LoadData both branch on Group.
    ''' </summary>
    Public Sub New(ByVal GroupID As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Group = GroupID
    End Sub

    Private Sub frm_Group_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'load all Images
        CType(Me.advL_MenuSys.Templates(0).CellTemplates(0), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg24

        Dim wkTempRowTemplate As Resco.Controls.AdvancedList.RowTemplate
        ' Copies template 0 and inserts the copy at index 2, leaving templates 0 and 1 at their
        ' positions. The copy is styled green with bold text and then used for the header row.
        wkTempRowTemplate = ladvGroupOverview.Templates(0).Clone
        ladvGroupOverview.Templates.Insert(2, wkTempRowTemplate)
        ladvGroupOverview.Templates(2).BackColor = Color.Green
        ladvGroupOverview.Templates(2).ForeColor = Color.Snow
        ladvGroupOverview.Templates(2).Height = 21
        CType(ladvGroupOverview.Templates(2).CellTemplates(0), Resco.Controls.AdvancedList.TextCell).TextFont = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)


        ladvGroupOverview.ShowHeader = True
        ladvGroupOverview.HeaderRow.TemplateIndex = 2

        ladvGroupOverview.DataRows.Clear()

        ' Overview mode gets a taller list below the label. The header captions come from one
        ' localized string split on '|', one caption per column.
        If Group = "OV" Then
            Me.ladvGroupOverview.Height = 276
            Me.ladvGroupOverview.Location = New Point(0, 21)
            Label1.Text = clsLang.getMessage("lbl_GroupOV")
            ladvGroupOverview.HeaderRow = New Resco.Controls.AdvancedList.HeaderRow(2, clsLang.getMessage("lbl_HeaderGroupOV").Split(CChar("|")))
        Else

            ' Single-group mode puts a short list at the top and substitutes the group id for
            ' "XXX" in the header string. For example, group "B" turns a caption such as "Group
            ' XXX" into "Group B".
            Label1.Text = clsLang.getMessage("lbl_Group") & " " & Group
            Me.ladvGroupOverview.Height = 99
            Me.ladvGroupOverview.Location = New Point(0, 0)
            ladvGroupOverview.HeaderRow = New Resco.Controls.AdvancedList.HeaderRow(2, clsLang.getMessage("lbl_HeaderGroup").Replace("XXX", Group).Split(CChar("|")))

            ' Appends a green copy of the games row template to the end of
            ' ladvGroupGames.Templates.
            wkTempRowTemplate = ladvGroupGames.Templates(0).Clone
            wkTempRowTemplate.BackColor = Color.Green
            wkTempRowTemplate.ForeColor = Color.Snow
            ladvGroupGames.Templates.Add(wkTempRowTemplate)

        End If

        With cmdBack
            .Image = frmMain.limg16.Images(1)
            .ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
            .Text = clsLang.getMessage("cmd_Back")
        End With

        With cmdMenu
            .Image = frmMain.limg16.Images(2)
            .ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
            .Text = clsLang.getMessage("cmd_Menu")
        End With


        ' Lets the form paint its new layout and labels before the database queries block the UI
        ' thread.
        Application.DoEvents()
        LoadData()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears both lists and rebuilds them from the database. It is called from Load, after a game
    ''' dialog returns OK, after the draw form returns OK, and after a successful group reset.
    ''' Standing rows, limgFlags images and dtTempArr ids are appended in step, so position i in
    ''' limgFlags and in dtTempArr refers to the same team. In overview mode only the standings are
    ''' loaded.
    ''' </summary>
    Private Sub LoadData()
        Dim wkSQL As String
        Dim wkCmd As SqlCeCommand
        Dim wkRead As SqlCeDataReader
        Dim objMyRow As Resco.Controls.AdvancedList.Row

        ladvGroupGames.DataRows.Clear()

        ladvGroupOverview.DataRows.Clear()

        If Group = "OV" Then
            ' Joins each group entry with its team name in the current language, for the current
            ' cup year. Results are ordered by fldGroupID, so each group's teams arrive together,
            ' which the caption logic below relies on.
            wkSQL = "SELECT * FROM tblGroups INNER JOIN tblTeams ON tblGroups.fldTeamID = tblTeams.fldTeamID AND tblTeams.fldLangID = @LangID"
            wkSQL &= " WHERE tblGroups.fldYearID = @YearID"
            'specific group need where clause
            If Group <> "OV" Then
                wkSQL &= " AND tblGroups.fldGroupID = "
                wkSQL &= "@GroupID"
            End If

            If Group = "OV" Then
                wkSQL &= " ORDER BY tblGroups.fldGroupID ASC, tblGroups.fldGroupRank ASC, tblGroups.fldPoints DESC"
            Else
                wkSQL &= " ORDER BY tblGroups.fldGroupRank ASC, tblGroups.fldPoints DESC, tblGroups.fldGroupNumber ASC"
            End If

            ' LanguageID selects the localized team rows in the join, and wkCurrCup restricts the
            ' results to the current year.
            wkCmd = New SqlCeCommand(wkSQL, clsDBase.conDatabase)
            wkCmd.Parameters.AddWithValue("@LangID", LanguageID)
            wkCmd.Parameters.AddWithValue("@YearID", wkCurrCup)
            If Group <> "OV" Then
                wkCmd.Parameters.AddWithValue("@GroupID", Group)
            End If
            Try
                wkRead = wkCmd.ExecuteReader(CommandBehavior.Default)
            Catch eSQL As SqlCeException
            End Try

            ' Images are cleared so that flag indexes restart at 0 and line up with the rows
            ' rebuilt below.
            limgFlags.Images.Clear()
            Dim dtTempArr As New ArrayList()
            ' Starts with a caption row for group "A", then adds a new caption row each time
            ' fldGroupID changes. For example, rows with groups A, A, B produce: caption A, team,
            ' team, caption B, team.
            Dim wkGroupID As String = "A"
            If Group = "OV" Then
                objMyRow = New Resco.Controls.AdvancedList.Row(1, 1, 2)
                objMyRow(0) = clsLang.getMessage("lbl_Group") & " " & wkGroupID
                Me.ladvGroupOverview.DataRows.Add(objMyRow)
            End If
            dtTempArr.Clear()

            Do While wkRead.Read()

                If wkGroupID <> CStr(wkRead("fldGroupID")) And Group = "OV" Then
                    wkGroupID = CStr(wkRead("fldGroupID"))
                    objMyRow = New Resco.Controls.AdvancedList.Row(1, 1, 2)
                    objMyRow(0) = clsLang.getMessage("lbl_Group") & " " & wkGroupID
                    Me.ladvGroupOverview.DataRows.Add(objMyRow)
                End If
                ' Eight cells: team name, rank, games played, points, won, drawn, lost, and goals
                ' as "shot:got". Replacing "-1" with "-" shows the unset marker as a dash, so rank
                ' -1 appears as "-".
                objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 8)
                objMyRow(0) = wkRead("fldTeamName")
                objMyRow(1) = wkRead("fldGroupRank").ToString.Replace("-1", "-")
                objMyRow(2) = wkRead("fldGameCount").ToString.Replace("-1", "-")
                objMyRow(3) = wkRead("fldPoints").ToString.Replace("-1", "-")
                objMyRow(4) = wkRead("fldWon").ToString.Replace("-1", "-")
                objMyRow(5) = wkRead("fldDrawn").ToString.Replace("-1", "-")
                objMyRow(6) = wkRead("fldLost").ToString.Replace("-1", "-")
                objMyRow(7) = wkRead("fldGoalsShot").ToString.Replace("-1", "-") & ":" & wkRead("fldGoalsGot").ToString.Replace("-1", "-")
                Me.ladvGroupOverview.DataRows.Add(objMyRow)

                ' The flag image and the team id are appended at the same position. The games list
                ' later finds a team's flag by its index in dtTempArr.
                limgFlags.Images.Add(GetFlag(wkRead("fldTeamID").ToString))
                dtTempArr.Add(wkRead("fldTeamID"))
            Loop
            wkRead.Close()
            wkRead.Dispose()

        Else

            ' A single group is read in two passes. Ranked teams (rank not -1) come first, ordered
            ' by rank and then fldGroupNumber. Unranked teams come next, ordered by
            ' fldGroupNumber. Both passes append to the same rows, limgFlags and dtTempArr without
            ' clearing in between.
            wkSQL = "SELECT * FROM tblGroups INNER JOIN tblTeams ON tblGroups.fldTeamID = tblTeams.fldTeamID AND tblTeams.fldLangID = @LangID"
            wkSQL &= " WHERE tblGroups.fldYearID = @YearID"
            'specific group need where clause
            wkSQL &= " AND tblGroups.fldGroupID = "
            wkSQL &= "@GroupID AND NOT tblGroups.fldGroupRank = -1"
            wkSQL &= " ORDER BY tblGroups.fldGroupRank ASC, tblGroups.fldGroupNumber ASC"

            wkCmd = New SqlCeCommand(wkSQL, clsDBase.conDatabase)
            wkCmd.Parameters.AddWithValue("@LangID", LanguageID)
            wkCmd.Parameters.AddWithValue("@YearID", wkCurrCup)
            wkCmd.Parameters.AddWithValue("@GroupID", Group)
            Try
                wkRead = wkCmd.ExecuteReader(CommandBehavior.Default)
            Catch eSQL As SqlCeException
            End Try

            limgFlags.Images.Clear()
            Dim dtTempArr As New ArrayList()
            dtTempArr.Clear()
            Do While wkRead.Read()
                objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 8)
                objMyRow(0) = wkRead("fldTeamName")
                objMyRow(1) = wkRead("fldGroupRank").ToString.Replace("-1", "-")
                objMyRow(2) = wkRead("fldGameCount").ToString.Replace("-1", "-")
                objMyRow(3) = wkRead("fldPoints").ToString.Replace("-1", "-")
                objMyRow(4) = wkRead("fldWon").ToString.Replace("-1", "-")
                objMyRow(5) = wkRead("fldDrawn").ToString.Replace("-1", "-")
                objMyRow(6) = wkRead("fldLost").ToString.Replace("-1", "-")
                objMyRow(7) = wkRead("fldGoalsShot").ToString.Replace("-1", "-") & ":" & wkRead("fldGoalsGot").ToString.Replace("-1", "-")
                Me.ladvGroupOverview.DataRows.Add(objMyRow)
                limgFlags.Images.Add(GetFlag(wkRead("fldTeamID").ToString))
                dtTempArr.Add(wkRead("fldTeamID"))

            Loop

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'do the NO-group members (rank = -1)

            wkRead.Close()
            wkRead.Dispose()

            ' Second pass: only entries whose rank is -1, so they always follow the ranked teams
            ' in the table.
            wkSQL = "SELECT * FROM tblGroups INNER JOIN tblTeams ON tblGroups.fldTeamID = tblTeams.fldTeamID AND tblTeams.fldLangID = @LangID"
            wkSQL &= " WHERE tblGroups.fldYearID = @YearID"
            'specific group need where clause
            wkSQL &= " AND tblGroups.fldGroupID = "
            wkSQL &= "@GroupID AND tblGroups.fldGroupRank = -1"
            wkSQL &= " ORDER BY tblGroups.fldGroupNumber ASC"

            wkCmd = New SqlCeCommand(wkSQL, clsDBase.conDatabase)
            wkCmd.Parameters.AddWithValue("@LangID", LanguageID)
            wkCmd.Parameters.AddWithValue("@YearID", wkCurrCup)
            wkCmd.Parameters.AddWithValue("@GroupID", Group)
            Try
                wkRead = wkCmd.ExecuteReader(CommandBehavior.Default)
            Catch eSQL As SqlCeException
            End Try

            Do While wkRead.Read()
                objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 8)
                objMyRow(0) = wkRead("fldTeamName")
                objMyRow(1) = wkRead("fldGroupRank").ToString.Replace("-1", "-")
                objMyRow(2) = wkRead("fldGameCount").ToString.Replace("-1", "-")
                objMyRow(3) = wkRead("fldPoints").ToString.Replace("-1", "-")
                objMyRow(4) = wkRead("fldWon").ToString.Replace("-1", "-")
                objMyRow(5) = wkRead("fldDrawn").ToString.Replace("-1", "-")
                objMyRow(6) = wkRead("fldLost").ToString.Replace("-1", "-")
                objMyRow(7) = wkRead("fldGoalsShot").ToString.Replace("-1", "-") & ":" & wkRead("fldGoalsGot").ToString.Replace("-1", "-")
                Me.ladvGroupOverview.DataRows.Add(objMyRow)
                limgFlags.Images.Add(GetFlag(wkRead("fldTeamID").ToString))
                dtTempArr.Add(wkRead("fldTeamID"))

            Loop

            wkRead.Close()
            wkRead.Dispose()

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            wkSQL = "SELECT * FROM tblGames INNER JOIN tblStadiums ON tblGames.fldGameStadium = tblStadiums.fldName AND tblStadiums.fldLangID = @LangID"
            ' SUBSTRING(fldGameType,2,5) = 'Group' keeps game types whose characters 2 to 6 read
            ' "Group", and the first character must equal the group id. For example, "BGroup"
            ' matches group "B". Stadium rows are joined by name in the current language to supply
            ' fldCity.
            wkSQL &= " WHERE fldYearID = @YearID AND SUBSTRING(tblGames.fldGameType,2,5) = 'Group'"

            'specific group need where clause
            If Group <> "OV" Then
                wkSQL &= " AND SUBSTRING(tblGames.fldGameType,1,1) = "
                wkSQL &= "@GroupID"
            Else

            End If
            ' Games are listed in date order, and fldGameID breaks ties between games at the same
            ' time.
            wkSQL &= " ORDER BY fldGameDate ASC, fldGameID ASC"

            wkCmd = New SqlCeCommand(wkSQL, clsDBase.conDatabase)
            wkCmd.Parameters.AddWithValue("@LangID", LanguageID)
            wkCmd.Parameters.AddWithValue("@YearID", wkCurrCup)
            If Group <> "OV" Then
                wkCmd.Parameters.AddWithValue("@GroupID", Group)
            End If
            Try
                wkRead = wkCmd.ExecuteReader(CommandBehavior.Default)
            Catch eSQL As SqlCeException

            End Try
            ' Builds nine cells per game. Cells 0 and 6 hold flag indexes found with
            ' dtTempArr.IndexOf, which is -1 when the team is not in this group's standings. Cells
            ' 1 and 5 hold team names, cells 2 and 4 hold goals, cell 7 holds the city and
            ' kick-off time, and cell 8 holds the game id. Cell 3 is left unset.
            Do While wkRead.Read()

                objMyRow = New Resco.Controls.AdvancedList.Row(0, 1, 9)
                objMyRow(0) = dtTempArr.IndexOf(wkRead("fldTeam1ID"))
                ' Each team name is fetched with its own scalar query in the current language, two
                ' per game, while the games reader is still open on the same connection.
                wkSQL = "SELECT fldTeamName FROM tblTeams WHERE fldTeamID = @TeamID AND fldLangID = "
                wkSQL &= "@LangID"
                Dim wkCmd01 As New SqlCeCommand(wkSQL, clsDBase.conDatabase)
                wkCmd01.Parameters.AddWithValue("@TeamID", CType(wkRead("fldTeam1ID"), String))
                wkCmd01.Parameters.AddWithValue("@LangID", LanguageID)
                objMyRow(1) = wkCmd01.ExecuteScalar.ToString
                objMyRow(2) = wkRead("fldTeam1Goals").ToString.Replace("-1", "-")
                objMyRow(4) = wkRead("fldTeam2Goals").ToString.Replace("-1", "-")
                wkSQL = "SELECT fldTeamName FROM tblTeams WHERE fldTeamID = @TeamID AND fldLangID = "
                wkSQL &= "@LangID"
                wkCmd01 = New SqlCeCommand(wkSQL, clsDBase.conDatabase)
                wkCmd01.Parameters.AddWithValue("@TeamID", CType(wkRead("fldTeam2ID"), String))
                wkCmd01.Parameters.AddWithValue("@LangID", LanguageID)
                objMyRow(5) = wkCmd01.ExecuteScalar.ToString
                objMyRow(6) = dtTempArr.IndexOf(wkRead("fldTeam2ID"))
                ' CDate gives a DateTime, and ToLocalTime treats an unspecified kind as UTC. The
                ' "g" format shows the short date and short time of the current culture.
                objMyRow(7) = CType(wkRead("fldCity"), String) & " - " & Format(CDate(wkRead("fldGameDate")).ToLocalTime, "g")
                objMyRow(8) = wkRead("fldGameID")

                Me.ladvGroupGames.DataRows.Add(objMyRow)

            Loop

            wkRead.Close()
            wkRead.Dispose()

        End If

        'set Images Flag()
        CType(ladvGroupGames.Templates(0).CellTemplates(0), Resco.Controls.AdvancedList.ImageCell).ImageList = limgFlags
        ' Image cells 0 and 6 of games template 0 use limgFlags, matching the flag indexes stored
        ' in cells 0 and 6 of each game row.
        CType(ladvGroupGames.Templates(0).CellTemplates(6), Resco.Controls.AdvancedList.ImageCell).ImageList = limgFlags

        Me.ladvGroupOverview.Visible = True
        Me.ladvGroupGames.Visible = True

    End Sub

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Setting DialogResult closes this modal form and returns OK to whoever opened it.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closes an open menu, then opens the clicked game in frm_Game.
    ''' </summary>
    Private Sub ladvGroupGames_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvGroupGames.CellClick
        'if menu is open, close the menu
        If CType(cmdMenu.Tag, Integer) = 1 Then
            ' Same close sequence as in the other handlers: hide the popup, set Tag to -1, reset
            ' wkMenuIndex, and restore the raised border.
            Me.advL_MenuSys.Visible = False
            cmdMenu.Tag = -1
            wkMenuIndex = MenuType.None
            cmdMenu.BorderStyle = BorderStyle.Fixed3D
        End If
        e.DataRow.Selected = True
        Cursor.Current = Cursors.WaitCursor

        ' Cell 8 of a game row holds fldGameID, set in LoadData.
        Dim wkID As String = e.DataRow(8)

        Dim frmTemp As frm_Game = New frm_Game(wkID)

        Dim fCust As clsFullScreen = New clsFullScreen(frmTemp)

        ' On OK the group view is reloaded first, then frmMain.LoadCup is called so the main form
        ' also shows the changed result.
        If frmTemp.ShowDialog() = DialogResult.OK Then

            LoadData()
            'refresh Cup to actualize changes
            frmMain.LoadCup()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmTemp.Dispose()

    End Sub

    ''' <summary>
    ''' Toggles the popup menu. Tag 1 means open; any other value opens it. wkMenuIndex must be set
    ''' to mnuMain before setMenuList runs, because setMenuList builds rows only for that value. The
    ''' flat border marks the open state.
    ''' </summary>
    Private Sub cmdMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CType(cmdMenu.Tag, Integer) = 1 Then
            Me.advL_MenuSys.Visible = False
            cmdMenu.Tag = -1
            wkMenuIndex = MenuType.None
            cmdMenu.BorderStyle = BorderStyle.Fixed3D
        Else
            Me.advL_MenuSys.Focus()
            cmdMenu.Tag = 1
            wkMenuIndex = MenuType.mnuMain
            setMenuList()
            cmdMenu.BorderStyle = BorderStyle.FixedSingle
        End If

    End Sub

    ''' <summary>
    ''' Builds and shows the menu rows for the current mode. Overview mode has one entry, 31 px high
    ''' at y 265. A single group has two entries, 62 px high at y 234. Both end at y 296, so the
    ''' popup grows upward from the same bottom edge.
    ''' </summary>
    Private Sub setMenuList()

        'play sound
        PlayMenuSound(Soundtype.MenuPopUp)

        Select Case wkMenuIndex
            Case MenuType.mnuMain 'Main Menu


                If Group.ToUpper = "OV" Then
                    Dim wkPoint As Point = New Point(0, 265)

                    Me.advL_MenuSys.DataRows.Clear()
                    Dim objMyRow As Resco.Controls.AdvancedList.Row

                    objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)

                    ' Cell 0 is an index into frmMain.limg24, and cell 1 is the localized caption.
                    objMyRow(0) = 7
                    objMyRow(1) = clsLang.getMessage("lbl_MenEnterToss")

                    Me.advL_MenuSys.DataRows.Insert(0, objMyRow)

                    Me.advL_MenuSys.Location = wkPoint
                    Me.advL_MenuSys.Height = 31
                    Me.advL_MenuSys.Width = 180
                    Me.advL_MenuSys.BringToFront()
                    Me.advL_MenuSys.Focus()
                    Me.advL_MenuSys.Visible = True
                Else

                    Dim wkPoint As Point = New Point(0, 234)
                    Me.advL_MenuSys.DataRows.Clear()
                    Dim objMyRow As Resco.Controls.AdvancedList.Row

                    objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)

                    objMyRow(0) = 7
                    objMyRow(1) = clsLang.getMessage("lbl_MenEnterToss")

                    Me.advL_MenuSys.DataRows.Insert(0, objMyRow)

                    objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)

                    objMyRow(0) = 8
                    objMyRow(1) = clsLang.getMessage("lbl_MenResetGroup")

                    Me.advL_MenuSys.DataRows.Insert(1, objMyRow)

                    Me.advL_MenuSys.Location = wkPoint
                    Me.advL_MenuSys.Height = 62
                    Me.advL_MenuSys.Width = 180
                    Me.advL_MenuSys.BringToFront()
                    Me.advL_MenuSys.Focus()
                    Me.advL_MenuSys.Visible = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Handles a menu pick by row index. Row 0 opens frm_Lots, passing "All" in overview mode or
    ''' the group id otherwise, and reloads on OK. Row 1 exists only for a single group and resets
    ''' it after confirmation. Whatever is picked, the menu is closed and its state reset at the
    ''' end.
    ''' </summary>
    Private Sub advL_MenuSys_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles advL_MenuSys.CellClick
        'play sound
        PlayMenuSound(Soundtype.MenuSelect)

        Select Case wkMenuIndex

            Case MenuType.mnuMain

                Me.advL_MenuSys.Visible = Not Me.advL_MenuSys.Visible
                Select Case e.RowIndex

                    Case 0
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmTemp As frm_Lots
                        If Group = "OV" Then
                            frmTemp = New frm_Lots("All")
                        Else
                            frmTemp = New frm_Lots(Group)
                        End If
                        Dim fCust As clsFullScreen = New clsFullScreen(frmTemp)
                        If frmTemp.ShowDialog() = DialogResult.OK Then
                            LoadData()
                        End If
                    Case 1

                        ' Button2 (No) is the default, so an accidental confirm does not reset the
                        ' group.
                        If MessageBox.Show(clsLang.getMessage("msgQ_ResetGroup"), clsLang.getMessage("msgCapt_Info"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            ' Lets the message box disappear and, after the panel is shown, lets
                            ' the panel paint before the reset call blocks the UI thread.
                            System.Windows.Forms.Application.DoEvents()
                            Cursor.Current = Cursors.WaitCursor

                            Me.pnlSetupOut.Visible = True
                            Me.lblSetupInf.Text = clsLang.getMessage("lbl_MenResetGroup")
                            Me.pnlSetupOut.BringToFront()

                            System.Windows.Forms.Application.DoEvents()

                            ' LoadData runs only when frmMain.ResetGroup returns True for this
                            ' year and group.
                            If frmMain.ResetGroup(wkCurrCup, Group) Then
                                LoadData()
                            End If

                            Me.pnlSetupOut.Visible = False
                            Cursor.Current = Cursors.Default
                        End If
                End Select
        End Select

        ' Final close sequence, the same as in the other handlers.
        Me.advL_MenuSys.Visible = False
        cmdMenu.Tag = -1
        wkMenuIndex = MenuType.None
        cmdMenu.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub advL_MenuSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advL_MenuSys.LostFocus
        ' Hides the menu when focus leaves it and resets the border and wkMenuIndex; cmdMenu.Tag
        ' is not changed here.
        Me.advL_MenuSys.Visible = False
        cmdMenu.BorderStyle = BorderStyle.Fixed3D
        wkMenuIndex = MenuType.None
    End Sub

    Private Sub ladvGroupOverview_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvGroupOverview.CellClick
        'if menu is open, close the menu
        If CType(cmdMenu.Tag, Integer) = 1 Then
            Me.advL_MenuSys.Visible = False

            cmdMenu.Tag = -1
            wkMenuIndex = MenuType.None
            cmdMenu.BorderStyle = BorderStyle.Fixed3D

        End If
    End Sub

    ''' <summary>
    ''' Compares height to width. A ratio above 0.75 and below 1 does nothing, and a ratio of 1 or
    ''' more does nothing. A ratio of 0.75 or less shows the landscape message and calls
    ''' scrMode.ChangeMode(0). For example, 320 wide by 240 high gives 0.75, which is not greater
    ''' than 0.75, so the message is shown. Any exception is caught and ignored.
    ''' </summary>
    Private Sub frm_Group_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Me.Height / Me.Width > CDbl(3 / 4) And Me.Height / Me.Width < 1 Then

            ElseIf Me.Height / Me.Width < 1 Then
                With clsLang

                    MessageBox.Show(.getMessage("msgInf_LandscapeNotSupported"), _
                                    .getMessage("msgCapt_Info"), MessageBoxButtons.OK, _
                                    MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    scrMode.ChangeMode(0)

                End With

            End If
        Catch eResize As Exception

        End Try
    End Sub

End Class
