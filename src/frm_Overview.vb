' Shows a summary of the current cup and how far its games have progressed. The form's Load
' handler first calls LoadScreen, then styles the list templates and the back button. LoadScreen
' reads one cup row for the current language and cup ID into the list. It then runs four count
' queries against the games table and feeds the counts into three progress bars and their labels.
' The shared clsDBase connection, LanguageID and wkCurrCup must be set before the form loads.
Imports System.Windows.Forms
Imports OpenNETCF.Drawing
Imports System.Data.SqlServerCe

Public Class frm_Overview

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf wird vom Windows Form-Designer benötigt.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#Region "User defined Form Events"

    Private Sub frm_Overview_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Pending window messages are processed before the blocking database work in LoadScreen
        ' starts.
        System.Windows.Forms.Application.DoEvents()
        LoadScreen()

        'Customer Screen Properties
        ladvCups.Templates(0).CellTemplates(0).BackColor = System.Drawing.Color.Black
        ladvCups.Templates(0).CellTemplates(0).ForeColor = System.Drawing.Color.Snow

        ladvCups.Templates(0).CellTemplates(1).BackColor = System.Drawing.Color.Black
        ladvCups.Templates(0).CellTemplates(1).ForeColor = System.Drawing.Color.Snow

        ' Cells 0, 8, 10 and 12 hold integers, not text, so each is given an image list to draw
        ' its picture from.
        CType(ladvCups.Templates(0).CellTemplates(0), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg24

        CType(ladvCups.Templates(0).CellTemplates(8), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg16

        CType(ladvCups.Templates(0).CellTemplates(10), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg16

        CType(ladvCups.Templates(0).CellTemplates(12), Resco.Controls.AdvancedList.ImageCell).ImageList = frmMain.limg16

        Dim templCups As Resco.Controls.AdvancedList.RowTemplate

        ' A copy of template 0 with the same cell layout becomes template 1, with its own green
        ' colours.
        templCups = Me.ladvCups.Templates(0).Clone()

        ladvCups.Templates.Insert(1, templCups)
        ladvCups.Templates(1).BackColor = Color.Green
        ladvCups.Templates(1).ForeColor = Color.Snow

        cmdBack.Image = frmMain.limg16.Images(1)
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight

        cmdBack.Text = clsLang.getMessage("cmd_Back")

    End Sub
    Private Sub LoadScreen()

        Dim cmd As SqlCeCommand
        Dim QRY As String
        Dim icntAllGames As Integer
        Dim icntFirstRound As Integer
        Dim icntSecondRound As Integer
        Dim iPlayedFirstRound As Integer
        Dim iPlayedSecondRound As Integer
        Dim rdr As SqlCeDataReader
        Dim Row As Resco.Controls.AdvancedList.Row


        'Listbox Cups.....................................................
        QRY = "SELECT * " _
              & "FROM tblCupInfo WHERE fldLangID = @LangID"

        QRY = QRY & " AND " & "fldCupID = @CupID"

        cmd = New SqlCeCommand(QRY, _
           clsDBase.conDatabase)
        cmd.Parameters.AddWithValue("@LangID", LanguageID)
        cmd.Parameters.AddWithValue("@CupID", wkCurrCup)
        rdr = cmd.ExecuteReader
        ladvCups.DataRows.Clear()

        While rdr.Read
            ' Each row has 15 cells, indexed 0 to 14, filled by the steps below.
            Row = New Resco.Controls.AdvancedList.Row(0, 1, 15)
            Row(0) = 0
            Row(1) = rdr("fldCupTitle")
            Row(2) = clsLang.getMessage("lbl_Country")
            Row(3) = rdr("fldCupCountry")
            Row(4) = clsLang.getMessage("lbl_CupStartDate")
            ' Stored dates are converted to local time and formatted with "g", the short date and
            ' time pattern.
            Row(5) = Format(CType(rdr("fldCupStartDate"), Date).ToLocalTime, "g")
            Row(6) = clsLang.getMessage("lbl_CupEndDate")
            Row(7) = Format(CType(rdr("fldCupEndDate"), Date).ToLocalTime, "g")
            Row(8) = 3
            ' ToString turns a database null winner into an empty string, so the cell never holds
            ' DBNull.
            Row(9) = rdr("fldCupWinner").ToString
            Row(10) = 4
            Row(11) = rdr("fldCupSecond").ToString
            Row(12) = 5
            Row(13) = rdr("fldCupThird").ToString
            Row(14) = rdr("fldCupID")
            ladvCups.DataRows.Add(Row)

        End While

        rdr.Close()
        rdr.Dispose()

        '########################################################################################################
        'Ergebnisse ##############################################################################################

        QRY = "SELECT COUNT(*) FROM tblGames WHERE fldYearID = @CupID"

        cmd.CommandText = QRY
        ' The language parameter is dropped here, and only @CupID is added back. The same
        ' parameter then stays in place for all three later count queries, which change only
        ' CommandText.
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@CupID", wkCurrCup)
        ' ExecuteScalar returns an Object, which is converted to Integer on assignment.
        icntAllGames = cmd.ExecuteScalar()

        '1. Runde

        QRY = "SELECT COUNT(*) FROM tblGames WHERE fldYearID = @CupID"
        ' The single underscore in LIKE matches exactly one character, so only game types of one
        ' character followed by "Group" count as first round.
        QRY = QRY & " AND fldGameType LIKE '_Group'"

        cmd.CommandText = QRY

        icntFirstRound = cmd.ExecuteScalar()

        '2. Runde
        icntSecondRound = icntAllGames - icntFirstRound

        QRY = "SELECT COUNT(*) FROM tblGames WHERE fldYearID = @CupID"
        ' A fldTeam1Goals value of -1 counts as unplayed, so only games without -1 are counted as
        ' played.
        QRY = QRY & " AND fldGameType LIKE '_Group' AND NOT fldTeam1Goals = -1"

        cmd.CommandText = QRY

        iPlayedFirstRound = cmd.ExecuteScalar()

        '2. Runde gespielt
        QRY = "SELECT COUNT(*) FROM tblGames WHERE fldYearID = @CupID"
        QRY = QRY & " AND NOT fldGameType LIKE '_Group' AND NOT fldTeam1Goals = -1"

        cmd.CommandText = QRY

        iPlayedSecondRound = cmd.ExecuteScalar()
        cmd.Dispose()

        ' The maxima are set before the values, because a Value above the current Maximum would be
        ' rejected.
        prgrBarFirstRound.Maximum = icntFirstRound
        prgrBarLastRound.Maximum = icntSecondRound
        prgrBarTotal.Maximum = icntAllGames

        prgrBarFirstRound.Value = iPlayedFirstRound
        prgrBarLastRound.Value = iPlayedSecondRound
        prgrBarTotal.Value = iPlayedFirstRound + iPlayedSecondRound


        lbl_GamesOverview.Text = clsLang.getMessage("lbl_StatGames")
        lbl_FirstRound.Text = clsLang.getMessage("lbl_CountFirstRound") & " " & "(" & iPlayedFirstRound & " / " & icntFirstRound & ")"

        lbl_SecondRound.Text = clsLang.getMessage("lbl_CountSecondRound") & " " & "(" & iPlayedSecondRound & " / " & icntSecondRound & ")"

        ' The total label takes the played count back from the bar, which holds the sum of both
        ' played rounds.
        lbl_TotalGames.Text = clsLang.getMessage("lbl_CountTotalGames") & " " & "(" & prgrBarTotal.Value & " / " & icntAllGames & ")"

        System.Windows.Forms.Cursor.Current = Cursors.Default


    End Sub
    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Setting DialogResult closes the form when it is shown as a dialog, and reports Cancel to
        ' the caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub


#End Region

End Class
