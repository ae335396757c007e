' Lists each team's toss entry for the current cup year, grouped by group, and lets the user pick
' a lot rank for each team before writing it back. LoadScreen reads tblToss and builds one header
' row per group plus one row per team. Each team row sits on its own copy of the row template, so
' its highlighted rank cell can differ from other rows. Clicks in ladvTeams move the highlight and
' record the group in EditedGroups. SaveData then writes every highlighted rank to tblToss and
' tblGroups and reruns rank calculation for each recorded group.
Imports OpenNETCF.Drawing
Imports System.Data.SqlServerCe
Imports System.Windows.Forms.Cursor
Public Class frm_Lots
    ''' <summary>
    ''' "All" loads every group; any other value is used as the single fldGroupID to show.
    ''' </summary>
    Private ShowType As String
    ''' <summary>
    ''' Group IDs touched by a rank click, held without duplicates; SaveData recalculates ranks only
    ''' for these groups.
    ''' </summary>
    Private EditedGroups As New ArrayList
    Public Sub New(ByVal Type As String)
        InitializeComponent()
        ShowType = Type
    End Sub
    Private Sub frm_Lots_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Lets pending paint and input messages run before the database load blocks the UI thread.
        Application.DoEvents()
        LoadScreen()
        ladvTeams.Templates(0).CellTemplates(0).BackColor = Color.Black
        ladvTeams.Templates(0).CellTemplates(0).ForeColor = Color.Snow
        cmdBack.Image = frmMain.limg16.Images(1)
        cmdBack.ImageAlign = ContentAlignment.MiddleRight
        cmdBack.Text = clsLang.getMessage("cmd_Back")
        cmdSave.Text = clsLang.getMessage("cmd_SaveGame")
        cmdSave.ImageAlign = ContentAlignment.MiddleLeft
        lblHeader.Text = clsLang.getMessage("lbl_MenEnterToss")

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the list from tblToss. Team row cells are: 0 name, 1 and 3 labels, 2 calculated
    ''' rank, 4 to 7 the rank choices, 8 team ID and 9 group ID. Cells 8 and 9 are read back by the
    ''' click handler and by SaveData.
    ''' </summary>
    Private Sub LoadScreen()
        detView.Visible = False
        Dim nCmd1 As SqlCeCommand
        Dim selSQL As String
        Dim dtrSel As SqlCeDataReader
        Dim iPos As Integer
        Dim newTemplate As Resco.Controls.AdvancedList.RowTemplate
        Dim newRow As Resco.Controls.AdvancedList.Row
        Dim oldGroup As String
        If ShowType = "All" Then
            selSQL = "SELECT * FROM tblToss WHERE fldYearID = @YearID"
            selSQL &= " ORDER BY fldGroupID ASC"
        Else
            selSQL = "SELECT * FROM tblToss WHERE fldYearID = @YearID"
            selSQL &= " AND fldGroupID = @GroupID"
            selSQL &= " ORDER BY fldGroupID ASC"
        End If
        nCmd1 = New SqlCeCommand(selSQL, clsDBase.conDatabase)
        ' A Nothing current cup becomes an empty string, so the parameter always has a value.
        nCmd1.Parameters.Add(New SqlCeParameter("@YearID", If(wkCurrCup, "")))
        If ShowType <> "All" Then nCmd1.Parameters.Add(New SqlCeParameter("@GroupID", If(ShowType, "")))
        dtrSel = nCmd1.ExecuteReader()
        ladvTeams.DataRows.Clear()
        ' Templates 0 (group header) and 1 (team row pattern) are kept, and per-row clones are
        ' inserted from index 2 upward.
        iPos = 2
        oldGroup = ""
        Do While dtrSel.Read()
            ' Rows arrive ordered by fldGroupID, so a change of group marks the start of a new
            ' group and gets one header row.
            If oldGroup <> CType(dtrSel("fldGroupID"), String) Then
                Dim newGroup As Resco.Controls.AdvancedList.Row
                newGroup = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                newGroup(0) = clsLang.getMessage("lbl_Group") & " " & CType(dtrSel("fldGroupID"), String)
                oldGroup = CType(dtrSel("fldGroupID"), String)
                ladvTeams.DataRows.Add(newGroup)
            End If
            ' Each row gets its own clone because colour and border belong to the template's cell
            ' templates; a shared template would highlight the same cell in every row.
            newTemplate = ladvTeams.Templates(1).Clone
            ladvTeams.Templates.Insert(iPos, newTemplate)
            newRow = New Resco.Controls.AdvancedList.Row(iPos, iPos, 10)
            newRow(0) = GetTeamName(CType(dtrSel("fldTeamID"), String), False)
            newRow(1) = clsLang.getMessage("lbl_CalcRank")
            newRow(2) = dtrSel("fldCalcRank")
            newRow(3) = clsLang.getMessage("lbl_LotRank")
            newRow(8) = dtrSel("fldTeamID")
            newRow(9) = dtrSel("fldGroupID")

            With ladvTeams.Templates(iPos)
                ' The stored rank maps to its choice cell by adding 3, so rank 1 highlights cell 4
                ' and rank 4 highlights cell 7.
                .CellTemplates(CType(dtrSel("fldGroupRank"), Integer) + 3).BackColor = Color.Green
                .CellTemplates(CType(dtrSel("fldGroupRank"), Integer) + 3).ForeColor = Color.Snow
                .CellTemplates(CType(dtrSel("fldGroupRank"), Integer) + 3).Border = Resco.Controls.AdvancedList.BorderType.Sunken
            End With

            ladvTeams.DataRows.Add(newRow)
            iPos += 1
        Loop
        dtrSel.Close()
        dtrSel.Dispose()
        nCmd1.Dispose()

    End Sub
    ''' <summary>
    ''' Always returns True. The chosen rank is taken from whichever cell carries the Sunken border
    ''' set in LoadScreen or in the click handler.
    ''' </summary>
    Private Function SaveData() As Boolean
        'Cups
        Dim mCell As Resco.Controls.AdvancedList.Cell
        Dim mRow As Resco.Controls.AdvancedList.Row
        Dim selSQL As String
        Dim nCmd1 As SqlCeCommand
        Dim tmpGroup As cls_Matches
        Cursor.Current = Cursors.WaitCursor
        ' Header rows are scanned too, but only cells with a Sunken border trigger updates.
        For Each mRow In ladvTeams.DataRows
            For Each mCell In ladvTeams.Templates(mRow.CurrentTemplateIndex).CellTemplates
                ' A Sunken border marks the chosen rank, and the saved value is that cell's text "1"
                ' to "4". Every marked row is written, changed or not.
                If mCell.Border = Resco.Controls.AdvancedList.BorderType.Sunken Then
                    selSQL = "UPDATE tblToss SET fldGroupRank = @GroupRank"
                    selSQL &= " WHERE fldYearID = @YearID"
                    selSQL &= " AND fldTeamID = @TeamID"
                    nCmd1 = New SqlCeCommand(selSQL, clsDBase.conDatabase)
                    ' The value is read from the row at the marked cell template's index, which is
                    ' the text of the chosen choice cell.
                    nCmd1.Parameters.Add(New SqlCeParameter("@GroupRank", If(CType(mCell(mRow, ladvTeams.Templates(mRow.CurrentTemplateIndex).CellTemplates.IndexOf(mCell)), String), "")))
                    nCmd1.Parameters.Add(New SqlCeParameter("@YearID", If(wkCurrCup, "")))
                    nCmd1.Parameters.Add(New SqlCeParameter("@TeamID", If(CType(mRow(8), String), "")))
                    nCmd1.ExecuteNonQuery()
                    nCmd1.Dispose()
                    ' The same rank is copied to tblGroups for the same year and team.
                    selSQL = "UPDATE tblGroups SET fldGroupRank = @GroupRank"
                    selSQL &= " WHERE fldYearID = @YearID"
                    selSQL &= " AND fldTeamID = @TeamID"
                    nCmd1 = New SqlCeCommand(selSQL, clsDBase.conDatabase)
                    nCmd1.Parameters.Add(New SqlCeParameter("@GroupRank", If(CType(mCell(mRow, ladvTeams.Templates(mRow.CurrentTemplateIndex).CellTemplates.IndexOf(mCell)), String), "")))
                    nCmd1.Parameters.Add(New SqlCeParameter("@YearID", If(wkCurrCup, "")))
                    nCmd1.Parameters.Add(New SqlCeParameter("@TeamID", If(CType(mRow(8), String), "")))
                    nCmd1.ExecuteNonQuery()
                    nCmd1.Dispose()
                End If
            Next
        Next
        For Each item As Object In EditedGroups
            tmpGroup = New cls_Matches
            ' The group ID is passed with "Group" appended, so group "A" gives "AGroup".
            tmpGroup.CalcRank(CStr(item) & "Group")
        Next
        Cursor.Current = Cursors.Default
        Return True
    End Function


    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Ignores header rows (template 0). Counts the team rows in the clicked row's group to limit
    ''' which choice cells may be picked.
    ''' </summary>
    Private Sub ladvCups_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvTeams.CellClick
        If e.DataRow.TemplateIndex <> 0 Then
            Dim iCount As Integer = 0
            Dim mRow As Resco.Controls.AdvancedList.Row
            Dim bFound As Boolean
            Dim iCell, iCount2 As Integer
            For Each mRow In ladvTeams.DataRows
                If mRow.TemplateIndex <> 0 Then
                    If CType(mRow(9), String) = CType(e.DataRow(9), String) Then
                        iCount = iCount + 1
                    End If
                End If
            Next

            Select Case e.CellIndex
                Case 4 To 7
                    ' Allowed cells start at calculated rank + 3 and span iCount cells. For
                    ' example, calculated rank 2 in a group of 4 teams allows cells 5 to 8, of
                    ' which 5 to 7 exist, meaning ranks 2 to 4. A click outside that range changes
                    ' nothing.
                    If e.CellIndex >= CInt(e.DataRow(2)) + 3 And e.CellIndex < (CInt(e.DataRow(2)) + 3 + iCount) Then
                        ' Exactly one of cells 4 to 7 in this row ends up Sunken, which is the
                        ' mark SaveData looks for.
                        For iCell = 4 To 7
                            If iCell = e.CellIndex Then
                                e.DataRow.Template.CellTemplates(e.CellIndex).BackColor = Color.Green
                                e.DataRow.Template.CellTemplates(e.CellIndex).ForeColor = Color.Snow
                                e.DataRow.Template.CellTemplates(e.CellIndex).Border = Resco.Controls.AdvancedList.BorderType.Sunken
                            Else
                                e.DataRow.Template.CellTemplates(iCell).BackColor = Color.White
                                e.DataRow.Template.CellTemplates(iCell).ForeColor = Color.Black
                                e.DataRow.Template.CellTemplates(iCell).Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
                            End If
                        Next

                        ' Linear search. A failing string conversion of an entry is swallowed and
                        ' treated as no match.
                        bFound = False
                        For iCount2 = 0 To EditedGroups.Count - 1
                            Try
                                If CType(e.DataRow(9), String) = CType(EditedGroups(iCount2), String) Then
                                    bFound = True
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                        ' Adds the group only once, so its ranks are recalculated once on save.
                        If bFound = False Then EditedGroups.Add(e.DataRow(9))
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Closes with OK only when SaveData returns True; cmdBack closes with Cancel without saving.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If SaveData() Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
