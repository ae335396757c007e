Imports pocketWorks.dev.License
Imports pocketWorks.dev.ScreenMode

Public Class frm_Main
    ''' <summary>
    ''' Each dialog opened from this form is wrapped in a new clsFullScreen just before it is shown;
    ''' the field only keeps the instance for the most recent dialog.
    ''' </summary>
    Dim clsfull As clsFullScreen
    Dim dset As DataSet

    Dim i As Integer = 24
    Dim Back As Boolean = False
    ''' <summary>
    ''' Menuindex der aktuellen liste
    ''' </summary>
    ''' <remarks></remarks>
    Dim wkMenuIndex As MenuType

    ''' <summary>
    ''' Tells which list advL_MenuSys is showing. None means the popup is closed. setMenuList and
    ''' advL_MenuSys_CellClick only act when it is mnuMain.
    ''' </summary>
    Private Enum MenuType
        None = 0
        mnuMain = 1
    End Enum

    Public Sub New()
        InitializeComponent()
        ' Load is wired with AddHandler rather than a Handles clause. frm_Main_Load runs when the
        ' form loads, after InitializeComponent has created every control it touches.
        AddHandler MyBase.Load, AddressOf frm_Main_Load
    End Sub

    ''' <summary>
    ''' First start: creates the database and imports the cup and its registers. Every start:
    ''' takes the cup's tipp player and shows the cup.
    ''' </summary>
    Private Sub frm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If clsDBase.OpenDataBase() Then
            ' When OpenDataBase returns True, the setup panel is brought to the front and DoEvents
            ' lets it paint before the two FillData calls block the thread. The conf file is
            ' filled first and the registers file second.
            pnlSetupOut.Visible = True
            lblSetupInf.Text = clsLang.getMessage("lbl_SetupInf")
            pnlSetupOut.BringToFront()
            Application.DoEvents()
            clsDBase.FillData(sAppPath & "\Data\WM2010-Conf.Ccfg")
            clsDBase.FillData(sAppPath & "\Data\WM2010-Registers.xml")
            pnlSetupOut.Visible = False
        End If

        ' The tipp player is read with a parameter for the current cup. ExecuteScalar gives
        ' Nothing when no row matches, and wkTippPlayer then keeps whatever value it held before.
        Dim wkCommand As New SqlServerCe.SqlCeCommand("SELECT fldName FROM tblTippSettings WHERE fldYearID = @CupID", clsDBase.conDatabase)
        wkCommand.Parameters.AddWithValue("@CupID", wkCurrCup)
        Dim wkName As Object = wkCommand.ExecuteScalar
        If Not wkName Is Nothing Then wkTippPlayer = wkName.ToString

        LoadCup()
    End Sub

    ''' <summary>
    ''' Cup Daten neue einlesen (SQL)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateGameData()
        ' Resets the cup, then replaces its games with the tblGames rows from the conf file. It
        ' also writes the team assignments from tblTeamConfig into tblGroups and tblGames. LoadCup
        ' runs after the reset but before this import, so the bar is rebuilt from the data as it
        ' stood after the reset.
        Dim Dataset_Import As DataSet
        Cursor.Current = Cursors.WaitCursor

        pnlSetupOut.Visible = True
        lblSetupInf.Text = clsLang.getMessage("lbl_MenResetCup")
        pnlSetupOut.BringToFront()
        Application.DoEvents()

        ' ResetCup asks the user about tipps in a message box when a tipp player is set, so this
        ' call can wait on the user.
        If ResetCup(wkCurrCup) = True Then
            LoadCup()
        End If

        pnlSetupOut.Visible = False
        Cursor.Current = Cursors.Default

        ' da die SQL Datei verändert worden ist. Datensätze die nicht mehr gültig sind löschen
        Dim wkSQL As String = "DELETE FROM tblGames WHERE fldYearID = '" & Replace(wkCurrCup, "'", "''") & "'"
        ' Every game row of the current cup is deleted so that the imported rows replace them.
        ' Games of other cups stay in the table. Single quotes in the cup ID are doubled so that
        ' they stay inside the SQL string literal.
        Dim dbCommand As New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' import Dataset
        Dataset_Import = New DataSet()
        ' The conf file is read as DataSet XML. It is expected to contain tables named tblGames
        ' and tblTeamConfig. If either is missing, Tables returns Nothing and the loop over it
        ' throws, which the surrounding Try turns into a message box.
        Dataset_Import.ReadXml(sAppPath & "\Data\WM2010-Conf.Ccfg")

        wkSQL = "SELECT * FROM tblGames"

        ' The adapter selects the whole tblGames table, for all cups. The command builder below
        ' derives its write commands from this SELECT, so the imported rows have to match the
        ' schema of that table.
        Dim s As New SqlServerCe.SqlCeDataAdapter(wkSQL, clsDBase.conDatabase)
        Application.DoEvents()
        Dim ds As New DataSet
        s.Fill(ds, "tblGames")

        ' The SqlCeCommandBuilder attaches itself to the adapter. From then on, Update can
        ' generate the statements that write the imported rows back to tblGames.
        Dim change As New System.Data.SqlServerCe.SqlCeCommandBuilder(s)
        Dim Row As DataRow
        Try
            ' ImportRow copies each file row into the table together with its values and RowState.
            ' Update later writes only the rows whose state marks them as changed.
            For Each Row In Dataset_Import.Tables.Item("tblGames").Rows
                Application.DoEvents()
                ds.Tables(0).ImportRow(Row)
            Next

            ' A failed Update shows its message and execution continues to the Dispose below. An
            ' exception while importing rows jumps to the outer Catch, which disposes the adapter
            ' as well.
            Try
                s.Update(ds.Tables(0))
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            s.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            s.Dispose()
        End Try

        '
        ' update Teams in der games und tblGroups Tabelle
        '
        Try
            ' Take a config row with fldCupID C, fldGroupID X and fldTeamID T. It sets fldTeamID
            ' to T in the tblGroups row of cup C with fldGroupNumber X. It then sets fldTeam1ID to
            ' T in every game of cup C whose fldTeam1Type is X, and fldTeam2ID in the same way for
            ' fldTeam2Type.
            For Each Row In Dataset_Import.Tables("tblTeamConfig").Rows
                ' Teams in der group Tabelle einsteelen
                wkSQL = "UPDATE tblGroups SET fldTeamID = '" & Replace(CStr(Row.Item("fldTeamID")), "'", "''") & "' WHERE fldYearID = '" & Replace(CStr(Row.Item("fldCupID")), "'", "''")
                wkSQL += "' AND fldGroupNumber = '" & Replace(CStr(Row.Item("fldGroupID")), "'", "''") & "'"
                ' One command object serves all three statements of a row; only CommandText is
                ' swapped between executions.
                Dim dbCommand2 As New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                dbCommand2.ExecuteNonQuery()

                ' Teamnummer zu spiel 1
                wkSQL = "UPDATE tblGames SET fldTeam1ID = '" & Replace(CStr(Row.Item("fldTeamID")), "'", "''") & "' WHERE fldTeam1Type = '" & Replace(CStr(Row.Item("fldGroupID")), "'", "''") & "'"
                wkSQL &= " AND fldYearID = '" & Replace(CStr(Row.Item("fldCupID")), "'", "''") & "'"
                dbCommand2.CommandText = wkSQL
                dbCommand2.ExecuteNonQuery()
                'Teamnummer zu spiel 2
                wkSQL = "UPDATE tblGames SET fldTeam2ID = '" & Replace(CStr(Row.Item("fldTeamID")), "'", "''") & "' WHERE fldTeam2Type = '" & Replace(CStr(Row.Item("fldGroupID")), "'", "''") & "'"
                wkSQL &= " AND fldYearID = '" & Replace(CStr(Row.Item("fldCupID")), "'", "''") & "'"
                dbCommand2.CommandText = wkSQL
                dbCommand2.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ' An error in any row ends the loop at that row. Statements already executed for
            ' earlier rows stay written.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' menu bar properties nach lesen (SQL)
    ''' </summary>
    ''' <remarks></remarks>
    Sub LoadCup()
        ' Rebuilds the menu bar from nothing. It sets the cup title, then adds one group per
        ' register of the current cup and language, each filled with that register's shortcuts.
        ' The dialogs opened from here are followed by this call whenever they may have changed
        ' data.
        Cursor.Current = Cursors.WaitCursor
        menBar.Groups.Clear()

        Dim wkCommand As SqlServerCe.SqlCeCommand
        Dim dbCommand As SqlServerCe.SqlCeCommand
        Dim wkDbReader As SqlServerCe.SqlCeDataReader
        Dim dbReader As SqlServerCe.SqlCeDataReader
        Dim wkSQL As String

        wkSQL = "SELECT fldCupTitle FROM tblCupInfo WHERE fldCupID = '" & Replace(wkCurrCup, "'", "''") & "' AND fldLangID = '"
        wkSQL &= Replace(LanguageID, "'", "''") & "'"
        wkCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        ' The title comes from tblCupInfo for the current cup and language. The Replace then
        ' changes the spelling Worlcup to Worldcup wherever it occurs in the title.
        menBar.Text = wkCommand.ExecuteScalar.ToString
        Try
            menBar.Text = menBar.Text.Replace("Worlcup", "Worldcup")
        Catch ex As Exception

        End Try

        wkSQL = "SELECT * FROM tblRegisters WHERE fldCupID = '" & Replace(wkCurrCup, "'", "''") & "' AND fldLangID = '"
        wkSQL &= Replace(LanguageID, "'", "''") & "'"
        wkCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        ' This query has no ORDER BY, so the groups appear in whatever order the reader returns
        ' the registers.
        wkDbReader = wkCommand.ExecuteReader

        Dim wkGroup As Resco.Controls.Group
        Dim wkShortCut As Resco.Controls.Shortcut
        Do While wkDbReader.Read

            wkGroup = New Resco.Controls.Group

            wkGroup.Text = CStr(wkDbReader.Item("fldRegisterName"))
            ' menBar_SelectedShortcutIndexChanged compares this Tag with the text Group to decide
            ' whether frm_Group opens.
            wkGroup.Tag = wkDbReader.Item("fldRegisterTag")

            ' A true fldRegisterBarType selects the XP style with icons; false selects the normal
            ' style.
            If CBool(wkDbReader.Item("fldRegisterBarType")) = True Then
                wkGroup.ShortcutsViewStyle = Resco.Controls.ViewStyle.WindowsXPWithIcons
            Else : wkGroup.ShortcutsViewStyle = Resco.Controls.ViewStyle.Normal
            End If

            wkGroup.ShortcutsForeColor = Drawing.Color.Black
            wkGroup.ShortcutsBackColor = Drawing.Color.Snow
            wkGroup.SelShortcutsBackColor = Drawing.Color.Black
            wkGroup.SelShortcutsForeColor = Drawing.Color.Snow


            menBar.Groups.Add(wkGroup)


            ' The inner reader is opened while the outer one is still positioned on its register
            ' row. The shortcuts are taken for that register and language, sorted by
            ' fldShortCutSort.
            wkSQL = "SELECT * FROM tblShortCuts WHERE fldCupID = '" & Replace(wkCurrCup, "'", "''") & "' AND fldRegisterID = '" & Replace(CStr(wkDbReader.Item("fldRegisterID")), "'", "''") & "' AND fldLangID = '"
            wkSQL &= Replace(LanguageID, "'", "''") & "'"
            wkSQL &= " ORDER BY fldRegisterID ASC, fldShortCutSort ASC"
            dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
            dbReader = dbCommand.ExecuteReader

            Do While dbReader.Read
                wkShortCut = New Resco.Controls.Shortcut

                wkShortCut.Text = CStr(dbReader.Item("fldShortCutName"))
                ' When a shortcut is chosen, its Tag is handed to frm_Group or frm_Game as the
                ' constructor argument, or compared with OV to open frm_Finals.
                wkShortCut.Tag = dbReader.Item("fldShortCutTag")

                wkShortCut.AutoTransparent = True
                wkGroup.Shortcuts.Add(wkShortCut)
            Loop

            ' Each inner reader and its command are closed inside the loop, before the outer
            ' reader advances to the next register.
            dbReader.Close()
            dbReader.Dispose()
            dbCommand.Dispose()
        Loop

        wkDbReader.Close()
        wkDbReader.Dispose()
        wkCommand.Dispose()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Opens the dialog for the shortcut just chosen. A group tagged Group opens frm_Group with the
    ''' shortcut's Tag. Otherwise, a shortcut tagged OV opens frm_Finals with the group's Tag, and
    ''' any other shortcut opens frm_Game with its own Tag.
    ''' </summary>
    Private Sub menBar_SelectedShortcutIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles menBar.SelectedShortcutIndexChanged
        Dim frm1 As frm_Group
        Dim frm2 As frm_Finals
        Dim frm3 As frm_Game
        ' This local i hides the form field of the same name inside this handler.
        Dim i As Integer

        ' A cmdMenu.Tag of 1 means the popup is open. It is closed here with the same steps
        ' cmdMenu_Click uses.
        If CInt(cmdMenu.Tag) = 1 Then
            advL_MenuSys.Visible = False
            cmdMenu.Tag = -1
            wkMenuIndex = MenuType.None

            cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        End If

        ' The open group index is saved because LoadCup clears and refills menBar.Groups.
        ' Restoring it keeps the same register open. For example, with the third register open, i
        ' is 2, and after LoadCup SelectedIndex is set back to 2.
        i = menBar.SelectedIndex

        If CStr(menBar.Groups(menBar.SelectedIndex).Tag) = "Group" Then
            Cursor.Current = Cursors.WaitCursor
            frm1 = New frm_Group(CStr(menBar.Groups(menBar.SelectedIndex).Shortcuts(menBar.Groups(menBar.SelectedIndex).SelectedIndex).Tag))
            clsfull = New clsFullScreen(frm1)
            ' The frm_Group branch rebuilds the bar however the dialog closes. The other two
            ' branches rebuild it only when the dialog returns OK.
            frm1.ShowDialog()
            LoadCup()

            menBar.SelectedIndex = i
        ElseIf CStr(menBar.Groups(menBar.SelectedIndex).Shortcuts(menBar.Groups(menBar.SelectedIndex).SelectedIndex).Tag) = "OV" Then
            Cursor.Current = Cursors.WaitCursor
            frm2 = New frm_Finals(CStr(menBar.Groups(menBar.SelectedIndex).Tag))
            clsfull = New clsFullScreen(frm2)
            If frm2.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadCup()
                menBar.SelectedIndex = i
            End If
        Else
            Cursor.Current = Cursors.WaitCursor
            frm3 = New frm_Game(CStr(menBar.Groups(menBar.SelectedIndex).Shortcuts(menBar.Groups(menBar.SelectedIndex).SelectedIndex).Tag))
            clsfull = New clsFullScreen(frm3)
            If frm3.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadCup()
                menBar.SelectedIndex = i
            End If
        End If
    End Sub

    ''' <summary>
    ''' cmdMenu.Tag acts as the open flag: 1 while the popup is shown, -1 after closing. A Tag of
    ''' Nothing converts to 0 and counts as closed. The border style mirrors the state, FixedSingle
    ''' while open and Fixed3D while closed.
    ''' </summary>
    Private Sub cmdMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CInt(cmdMenu.Tag) = 1 Then
            advL_MenuSys.Visible = False
            cmdMenu.Tag = -1
            wkMenuIndex = MenuType.None

            cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        Else
            advL_MenuSys.Focus()
            cmdMenu.Tag = 1
            wkMenuIndex = MenuType.mnuMain
            ' setMenuList only fills and shows the list when wkMenuIndex is mnuMain, so the index
            ' must be set before this call.
            setMenuList()
            cmdMenu.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        End If
    End Sub

    ''' <summary>
    ''' Fills advL_MenuSys with the eight main menu rows and places it below the top of the form.
    ''' advL_MenuSys_CellClick maps row indexes to actions, so adding, removing or reordering a row
    ''' here needs the matching change there.
    ''' </summary>
    Private Sub setMenuList()
        Dim wkRow As Resco.Controls.AdvancedList.Row
        Dim Position As Point

        PlayMenuSound(Soundtype.MenuPopUp)

        Select Case wkMenuIndex
            Case MenuType.mnuMain
                Position = New Point(0, 48)
                advL_MenuSys.DataRows.Clear()

                ' Reset Cup / Infos
                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                ' Each row holds a number in item 0 and a localized label in item 1.
                wkRow.Item(0) = 6
                ' Row 0 reads Info in registered copies and Register otherwise. In both cases it
                ' opens frm_Info.
                If License.REGISTERED = True Then
                    wkRow.Item(1) = clsLang.getMessage("lbl_MenInfo")
                Else : wkRow.Item(1) = clsLang.getMessage("lbl_MenRegister")
                End If
                advL_MenuSys.DataRows.Insert(0, wkRow)

                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 4
                wkRow.Item(1) = clsLang.getMessage("lbl_MenCupOverview")
                advL_MenuSys.DataRows.Insert(1, wkRow)


                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 11
                wkRow.Item(1) = clsLang.getMessage("lbl_MenUpdateCup")
                advL_MenuSys.DataRows.Insert(2, wkRow)

                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 9
                wkRow.Item(1) = clsLang.getMessage("lbl_MenTippMangement")
                advL_MenuSys.DataRows.Insert(3, wkRow)

                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 7
                wkRow.Item(1) = clsLang.getMessage("lbl_MenEnterToss")
                advL_MenuSys.DataRows.Insert(4, wkRow)

                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 8
                wkRow.Item(1) = clsLang.getMessage("lbl_MenResetCup")
                advL_MenuSys.DataRows.Insert(5, wkRow)

                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 0
                wkRow.Item(1) = clsLang.getMessage("lbl_MenLoadCup")
                advL_MenuSys.DataRows.Insert(6, wkRow)

                wkRow = New Resco.Controls.AdvancedList.Row(0, 0, 2)
                wkRow.Item(0) = 3
                wkRow.Item(1) = clsLang.getMessage("lbl_MenImportCup")
                advL_MenuSys.DataRows.Insert(7, wkRow)

                ' At y 48 with height 248 the list ends at y 296, the top edge of the two
                ' buttons.
                advL_MenuSys.Location = Position
                advL_MenuSys.Height = 248
                advL_MenuSys.Width = 180
                advL_MenuSys.BringToFront()
                advL_MenuSys.Focus()
                advL_MenuSys.Visible = True
        End Select
    End Sub


    Private Sub advL_MenuSys_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles advL_MenuSys.CellClick

        PlayMenuSound(Soundtype.MenuSelect)

        Select Case wkMenuIndex
            ' MAIN MEN
            Case MenuType.mnuMain
                ' The list was visible when it was clicked, so this toggle hides it before any
                ' dialog opens. The closing lines at the end set it to False again in every case.
                advL_MenuSys.Visible = Not advL_MenuSys.Visible
                Select Case e.RowIndex
                    Case 0
                        Cursor.Current = Cursors.WaitCursor
                        Dim frm1 As frm_Info = New frm_Info()
                        clsfull = New clsFullScreen(frm1)
                        If frm1.ShowDialog = Windows.Forms.DialogResult.OK Then LoadCup()
                    Case 1
                        Cursor.Current = Cursors.WaitCursor
                        Dim frm2 As frm_Overview = New frm_Overview()
                        clsfull = New clsFullScreen(frm2)
                        frm2.ShowDialog()
                    Case 2
                        ' Updating the cup is refused with a message in unregistered copies.
                        ' Registered copies open frmUpdate and reload the bar on OK.
                        If License.REGISTERED = False Then
                            MessageBox.Show(clsLang.getMessage("msgInf_NotInShareware"), clsLang.getMessage("msgCapt_Shareware"), MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            frmUpdate = New frm_Update()
                            clsfull = New clsFullScreen(frmUpdate)
                            If frmUpdate.ShowDialog = Windows.Forms.DialogResult.OK Then LoadCup()
                        End If
                    Case 3
                        Cursor.Current = Cursors.WaitCursor
                        Dim frm3 As frm_Tipp = New frm_Tipp()
                        clsfull = New clsFullScreen(frm3)
                        frm3.ShowDialog()
                    Case 4
                        Cursor.Current = Cursors.WaitCursor
                        Dim frm4 As frm_Lots = New frm_Lots("All")
                        clsfull = New clsFullScreen(frm4)
                        If frm4.ShowDialog = Windows.Forms.DialogResult.OK Then LoadCup()
                    Case 5
                        ' Reset asks first, with No as the default button. The progress panel is
                        ' painted through DoEvents before ResetCup runs, and the bar is rebuilt
                        ' when ResetCup returns True.
                        If MessageBox.Show(clsLang.getMessage("msgQ_ResetCup"), clsLang.getMessage("msgCapt_Info"), MessageBoxButtons.YesNo, _
                                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            Cursor.Current = Cursors.WaitCursor

                            pnlSetupOut.Visible = True
                            lblSetupInf.Text = clsLang.getMessage("lbl_MenResetCup")
                            pnlSetupOut.BringToFront()
                            Application.DoEvents()

                            If ResetCup(wkCurrCup) = True Then
                                LoadCup()
                            End If

                            pnlSetupOut.Visible = False
                            Cursor.Current = Cursors.Default
                        End If
                    Case 6
                        Dim frm_Change As frm_Cups
                        ' Row 6 opens frm_Cups in Change mode and reloads the bar on OK. Row 7
                        ' opens it in Import mode without reloading.
                        frm_Change = New frm_Cups(frm_Cups.ShowType.Change)
                        clsfull = New clsFullScreen(frm_Change)
                        If frm_Change.ShowDialog = Windows.Forms.DialogResult.OK Then LoadCup()
                    Case 7
                        Dim frm_Import As frm_Cups
                        frm_Import = New frm_Cups(frm_Cups.ShowType.Import)
                        clsfull = New clsFullScreen(frm_Import)
                        frm_Import.ShowDialog()
                End Select
        End Select

        ' These lines run after every click, whatever the menu index or row. They close the popup
        ' and put cmdMenu back into its closed state.
        advL_MenuSys.Visible = False
        cmdMenu.Tag = -1
        wkMenuIndex = MenuType.None
        cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
    End Sub


    Private Sub advL_MenuSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advL_MenuSys.LostFocus
        ' Losing focus hides the popup and resets the border and menu index.
        advL_MenuSys.Visible = False
        cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        wkMenuIndex = MenuType.None
    End Sub

    ''' <summary>
    ''' Clears every result of one cup: podium, scores, goal scorers, extra info, group statistics
    ''' and toss entries. After that it runs ResetRegisters and, when a tipp player is set, resets
    ''' tipps. Every path that does not throw returns True.
    ''' </summary>
    Public Function ResetCup(ByVal CupID As String) As Boolean
        'Command eintsellen
        Dim dbCommand As SqlServerCe.SqlCeCommand
        Dim wkSQL As String

        wkSQL = "UPDATE tblCupInfo SET fldCupWinner = '', fldCupSecond = '', fldCupThird = '' WHERE fldCupID = '"
        wkSQL &= Replace(CupID, "'", "''") & "'"
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' Games, nicht die tabellen spiel, dort wird nur setType gespeichert
        ' reseten
        wkSQL = "UPDATE tblGames SET fldTeam1Goals = -1, fldTeam1GoalScorer = '', fldTeam2Goals = -1, fldTeam2GoalScorer = '', "
        wkSQL &= "fldAddInfo = '', fldTeam1ID = fldTeam1Type, fldTeam2ID = fldTeam2Type WHERE fldYearID = '"
        wkSQL &= Replace(CupID, "'", "''") & "'"
        wkSQL &= " AND NOT fldGameType LIKE '_Group'"
        ' This update covers only games whose fldGameType does not match _Group, meaning one
        ' character followed by Group. Those games get their team IDs set back to the values in
        ' fldTeam1Type and fldTeam2Type. A game of type AGroup is skipped. A type not ending in
        ' Group, or with more than one character before Group, is reset.
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        wkSQL = "UPDATE tblGames SET fldTeam1Goals = -1, fldTeam1GoalScorer = '', fldTeam2Goals = -1, fldTeam2GoalScorer = '', "
        wkSQL &= "fldAddInfo = '' WHERE fldYearID = '"
        wkSQL &= Replace(CupID, "'", "''") & "'"
        ' This second update clears scores, scorers and info for every game of the cup, group
        ' games included. Together, the two updates reset all scores but restore team IDs only
        ' outside the group games.
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' gruppen zurück setzten
        wkSQL = "UPDATE tblGroups SET fldGameCount = -1, fldGroupRank = -1, fldPoints = -1, "
        wkSQL &= "fldWon = -1, fldDrawn = -1, fldLost = -1, fldGoalsShot = -1, "
        wkSQL &= "fldGoalsGot = -1 WHERE fldYearID = '"
        wkSQL &= Replace(CupID, "'", "''") & "'"
        ' Every group statistic is set to -1, the same value the updates above give to goals.
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' auslosungen entfernen
        wkSQL = "DELETE FROM tblToss WHERE fldYearID = '" & Replace(CupID, "'", "''") & "'"
        ' All toss entries of the cup are deleted; ResetRegisters then runs for the same cup.
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' besitzer zurück setzten
        ResetRegisters(CupID)

        'Tipp zurücksetzen
        If wkTippPlayer <> "NOTIPPPLAYER" Then
            ' Tipps are only reset when wkTippPlayer is not NOTIPPPLAYER. Yes deletes that
            ' player's tipps for the cup. No keeps the tipps and sets their points to 0.
            With clsLang
                If MessageBox.Show(.getMessage("msgQ_RestTipps"), .getMessage("msgCapt_Info"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ResetTipp(CupID, True)
                Else
                    ResetTipp(CupID, False)
                End If
            End With
        End If


        Return True
    End Function

    ''' <summary>
    ''' Performs the reset of ResetCup for a single group. It covers games of type GroupID followed
    ''' by Group, the tblGroups rows with that fldGroupID, and their toss entries. For example,
    ''' GroupID A targets games of type AGroup.
    ''' </summary>
    Public Function ResetGroup(ByVal CupID As String, ByVal GroupID As String) As Boolean
        'Command eintsellen
        Dim dbCommand As SqlServerCe.SqlCeCommand
        Dim wkSQL As String

        ' Games, nicht die tabellen spiel, dort wird nur setType gespeichert
        ' reseten
        wkSQL = "UPDATE tblGames SET fldTeam1Goals = -1, fldTeam1GoalScorer = '', fldTeam2Goals = -1, fldTeam2GoalScorer = '', "
        wkSQL &= "fldAddInfo = '' WHERE fldYearID = '"
        wkSQL &= Replace(CupID, "'", "''") & "'"
        wkSQL &= " AND fldGameType = '" & Replace(GroupID, "'", "''") & "Group'"
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' gruppen zurück setzten
        wkSQL = "UPDATE tblGroups SET fldGameCount = -1, fldGroupRank = -1, fldPoints = -1, "
        wkSQL &= "fldWon = -1, fldDrawn = -1, fldLost = -1, fldGoalsShot = -1, "
        wkSQL &= "fldGoalsGot = -1 WHERE fldYearID = '"
        wkSQL &= Replace(CupID, "'", "''") & "'"
        wkSQL &= " AND fldGroupID = '" & Replace(GroupID, "'", "''") & "'"
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' auslosungen entfernen
        wkSQL = "DELETE FROM tblToss WHERE fldYearID = '" & Replace(CupID, "'", "''") & "'"
        wkSQL &= " AND fldGroupID = '" & Replace(GroupID, "'", "''") & "'"
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.ExecuteNonQuery()

        ' besitzer zurück setzten
        wkSQL = "UPDATE tblGames SET fldTeam1ID = fldTeam1Type WHERE fldTeam1Type LIKE '_" & Replace(GroupID, "'", "''") & "' AND fldYearID = @CupID"
        ' Team IDs go back to their placeholders in games whose team type is one character
        ' followed by GroupID. With GroupID A, that is any two-character type ending in A. The cup
        ' ID is passed as a parameter; GroupID is embedded with its quotes doubled.
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.Parameters.AddWithValue("@CupID", CupID)
        dbCommand.ExecuteNonQuery()
        wkSQL = "UPDATE tblGames SET fldTeam2ID = fldTeam2Type WHERE fldTeam2Type LIKE '_" & Replace(GroupID, "'", "''") & "' AND fldYearID = @CupID"
        dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        dbCommand.Parameters.AddWithValue("@CupID", CupID)
        dbCommand.ExecuteNonQuery()

        ' ResetRegisters receives only the cup ID, not the group.
        Call ResetRegisters(CupID)

        'Tipp zurücksetzen
        If wkTippPlayer <> "NOTIPPPLAYER" Then
            With clsLang
                ' When a tipp player is set, the tipp reset is limited to games of type GroupID
                ' followed by Group, with the same Yes and No choice as in ResetCup.
                If MessageBox.Show(.getMessage("msgQ_RestTipps"), .getMessage("msgCapt_Info"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ResetTipp(CupID, True, GroupID & "Group")
                Else
                    ResetTipp(CupID, False, GroupID & "Group")
                End If
            End With
        End If

        Return True
    End Function

    ''' <summary>
    ''' Works only on the tipps of wkTippPlayer in the given cup. Completely True deletes them,
    ''' while False keeps them and sets fldPoints to 0. An empty GameType handles the whole cup in
    ''' one statement. Otherwise the game IDs of that type are read, and one statement runs per
    ''' game.
    ''' </summary>
    Public Function ResetTipp(ByVal CupID As String, ByVal Completely As Boolean, Optional ByVal GameType As String = "") As Boolean
        Dim dbCommand As SqlServerCe.SqlCeCommand
        Dim dbComm2 As SqlServerCe.SqlCeCommand
        Dim wkDbReader As SqlServerCe.SqlCeDataReader
        Dim wkSQL As String

        If Completely = True Then
            If GameType = "" Then
                wkSQL = "DELETE FROM tblTipp WHERE fldYearID = '"
                wkSQL &= Replace(CupID, "'", "''") & "' AND fldName = '"
                wkSQL &= wkTippPlayer.Replace("'", "''") & "'"
                dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                dbCommand.ExecuteNonQuery()
            Else
                wkSQL = "SELECT fldGameID FROM tblGames WHERE fldYearID = '"
                wkSQL &= Replace(CupID, "'", "''") & "' AND fldGameType = '"
                wkSQL &= Replace(GameType, "'", "''") & "'"
                dbComm2 = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                wkDbReader = dbComm2.ExecuteReader

                Do While wkDbReader.Read
                    wkSQL = "DELETE FROM tblTipp WHERE fldYearID = '"
                    wkSQL &= Replace(CupID, "'", "''") & "' AND fldGameID = "
                    ' fldGameID is embedded without quotes, as a number. Each statement runs on a
                    ' separate command while the reader over the game IDs is still open.
                    wkSQL &= CStr(wkDbReader.Item("fldGameID")) & " AND fldName = '"
                    wkSQL &= wkTippPlayer.Replace("'", "''") & "'"
                    dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                    dbCommand.ExecuteNonQuery()
                Loop
                wkDbReader.Close()
                wkDbReader.Dispose()
            End If
        Else
            If GameType = "" Then
                wkSQL = "UPDATE tblTipp SET fldPoints = 0 WHERE fldYearID = '"
                wkSQL &= Replace(CupID, "'", "''") & "' AND fldName = '"
                wkSQL &= wkTippPlayer.Replace("'", "''") & "'"
                dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                dbCommand.ExecuteNonQuery()
            Else
                wkSQL = "SELECT fldGameID FROM tblGames WHERE fldYearID = '"
                wkSQL &= Replace(CupID, "'", "''") & "' AND fldGameType = '"
                wkSQL &= Replace(GameType, "'", "''") & "'"
                dbComm2 = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                wkDbReader = dbComm2.ExecuteReader

                Do While wkDbReader.Read
                    wkSQL = "UPDATE tblTipp SET fldPoints = 0 WHERE fldYearID = '"
                    ' The update loop mirrors the delete loop above, setting points to 0 per game
                    ' instead of removing the tipp.
                    wkSQL &= Replace(CupID, "'", "''") & "' AND fldGameID = "
                    wkSQL &= CStr(wkDbReader.Item("fldGameID")) & " AND fldName = '"
                    wkSQL &= wkTippPlayer.Replace("'", "''") & "'"
                    dbCommand = New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
                    dbCommand.ExecuteNonQuery()
                Loop
                wkDbReader.Close()
                wkDbReader.Dispose()
            End If

        End If

    End Function

    Private Sub menBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menBar.Click
        ' Tapping the bar closes the popup if it is open, with the same four steps as
        ' cmdMenu_Click.
        If CInt(cmdMenu.Tag) = 1 Then
            advL_MenuSys.Visible = False
            cmdMenu.Tag = -1
            wkMenuIndex = MenuType.None

            cmdMenu.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        End If
    End Sub


End Class
