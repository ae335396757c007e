' Shows the games of one knockout stage of the current cup as a list and opens a game's dialog
' when a row is tapped. The constructor stores the stage code. Load sets the localized header and
' button captions, then calls LoadData. LoadData queries the games joined with their stadiums and
' fills both the list and its flag image list. When the game dialog returns OK, the list and the
' main form's cup data are reloaded.
Partial Public Class frm_Finals

    ''' <summary>
    ''' Stage code from the constructor: "8F" and "4F" filter on that game type, and any other value
    ''' selects the semi-final group.
    ''' </summary>
    Dim finType As String

    Public Sub New(ByVal GroupID As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        finType = GroupID

    End Sub

    Private Sub frm_Finals_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hidden while rows are built; LoadData makes it visible again at its end.
        ladvFinals.Visible = False
        ' Lable Language
        If finType = "8F" Then
            lblHeader.Text = clsLang.getMessage("lbl_Round16OV")
        ElseIf finType = "4F" Then
            lblHeader.Text = clsLang.getMessage("lbl_QuartFinOV")
        Else
            lblHeader.Text = clsLang.getMessage("lbl_SemiFinOV")
        End If
        lblHeader.ForeColor = Color.Snow
        ' Cosmetics buttons:
        cmdBack.Image = frmMain.limg16.Images(1)
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdMenu.Image = frmMain.limg16.Images(2)
        cmdMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdMenu.Text = clsLang.getMessage("cmd_Menu")
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
        cmdBack.Text = clsLang.getMessage("cmd_Back")
        ' Processes pending window messages so the header and buttons are drawn before the query
        ' runs.
        Application.DoEvents()
        LoadData()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Lists the stage's games in the nine cells of the row template: flag, name and goals of team
    ''' 1, the constant ":", goals, name and flag of team 2, city and kick-off, and the game ID.
    ''' Any type other than 8F or 4F lists the semi-finals, the third-place game and the final.
    ''' </summary>
    Private Sub LoadData()
        Dim wkSQL As String = "SELECT * FROM tblGames INNER JOIN tblStadiums ON tblGames.fldGameStadium = tblStadiums.fldName AND tblStadiums.fldLangID = @LangID"
        If finType = "8F" Or finType = "4F" Then
            wkSQL &= " WHERE fldYearID = @YearID AND fldGameType = @GameType"
        Else
            wkSQL &= " WHERE fldYearID = @YearID AND fldGameType IN ('2F', '3rd', 'Fin')"
        End If
        wkSQL &= " ORDER BY fldGameDate ASC, fldGameID ASC"
        Dim wkCmd As New SqlServerCe.SqlCeCommand(wkSQL, clsDBase.conDatabase)
        wkCmd.Parameters.AddWithValue("@LangID", LanguageID)
        wkCmd.Parameters.AddWithValue("@YearID", wkCurrCup)
        wkCmd.Parameters.AddWithValue("@GameType", finType)
        Dim wkRead As SqlServerCe.SqlCeDataReader = wkCmd.ExecuteReader
        Dim objMyRow As Resco.Controls.AdvancedList.Row

        ' Rows and flag images are cleared together so that each reload numbers the images from 0
        ' again, matching the indices stored in the rows.
        ladvFinals.DataRows.Clear()
        limgFlags.Images.Clear()
        Do While wkRead.Read
            ' Nine cells; cell 3 is never assigned here.
            objMyRow = New Resco.Controls.AdvancedList.Row(0, 0, 9)
            limgFlags.Images.Add(GetFlag(wkRead("fldTeam1ID")))
            ' Each game adds two images, so game n (counting from 0) uses indices 2n and 2n+1; the
            ' third game uses 4 and 5.
            objMyRow(0) = limgFlags.Images.Count - 1
            objMyRow(1) = GetTeamName(wkRead("fldTeam1ID"), True)
            ' A stored goal count of -1 is displayed as "-".
            objMyRow(2) = wkRead("fldTeam1Goals").ToString.Replace("-1", "-")
            objMyRow(4) = wkRead("fldTeam2Goals").ToString.Replace("-1", "-")
            objMyRow(5) = GetTeamName(wkRead("fldTeam2ID"), True)
            limgFlags.Images.Add(GetFlag(wkRead("fldTeam2ID")))
            objMyRow(6) = limgFlags.Images.Count - 1
            ' Converts the stored date to local time and formats it with the general "g" pattern
            ' (short date and short time).
            objMyRow(7) = CStr(wkRead("fldCity")) & " - " & Format(CDate(wkRead("fldGameDate")).ToLocalTime, "g")
            objMyRow(8) = wkRead("fldGameID")
            ladvFinals.DataRows.Add(objMyRow)
        Loop
        wkRead.Close()
        ladvFinals.Visible = True
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub ladvFinals_CellClick(ByVal sender As System.Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvFinals.CellClick
        e.DataRow.Selected = True
        Cursor.Current = Cursors.WaitCursor
        ' Cell 8 holds the game ID written by LoadData.
        Dim dlg As New frm_Game(e.DataRow(8))
        Dim myFormSc As New clsFullScreen(dlg)
        ' Only an OK result reloads this list and the main form's cup.
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadData()
            frmMain.LoadCup()
        End If
        ' ShowDialog does not dispose the form when it closes, so it is disposed here.
        dlg.Dispose()
    End Sub


End Class
