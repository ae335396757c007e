' Lets the user either pick a cup from the database or import a cup file, depending on the mode
' passed to the constructor. In Change mode LoadScreen fills the advanced list from tblCupInfo for
' the current language, a cell click sets rowselected, and cmdLoad_Click stores the chosen cup's
' ID in wkCurrCup. In Import mode LoadScreen lists *.Ccfg files in the first detail-view combo
' box, and cmdLoad_Click hands the chosen name to clsDBase.FillData. The form reports its outcome
' through DialogResult: Cancel from Back, OK after a successful load or import.
Imports System.IO
Imports System.Data.SqlServerCe
Imports Resco.Controls.AdvancedList
Imports Resco.Controls.DetailView

Public Class frm_Cups

    ''' <summary>
    ''' Set by any cell click and cleared only after a successful Change load; without it, Change
    ''' mode refuses to load and shows a message.
    ''' </summary>
    Public rowselected As Boolean = False
    Public Enum ShowType
        [Import]
        Change
    End Enum
    ''' <summary>
    ''' Fixed by the constructor; LoadScreen and cmdLoad_Click both branch on it.
    ''' </summary>
    Private [Type] As frm_Cups.ShowType

    Public Sub New(ByVal ShowType As ShowType)
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice del costruttore dopo la chiamata a InitializeComponent
        [Type] = ShowType
    End Sub

    Private Sub frm_Cups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Processes pending window messages before LoadScreen's database or file work occupies the
        ' UI thread.
        Application.DoEvents()

        LoadScreen()

        ladvCups.Templates(0).CellTemplates(0).BackColor = Color.Black
        ladvCups.Templates(0).CellTemplates(0).ForeColor = Color.Snow
        ladvCups.Templates(0).CellTemplates(1).BackColor = Color.Black
        ladvCups.Templates(0).CellTemplates(1).ForeColor = Color.Snow

        ' The integers LoadScreen stores in items 0, 8, 10 and 12 (0, 3, 4 and 5) pick images from
        ' these lists.
        CType(ladvCups.Templates(0).CellTemplates(0), ImageCell).ImageList = frmMain.limg24
        CType(ladvCups.Templates(0).CellTemplates(8), ImageCell).ImageList = frmMain.limg16
        CType(ladvCups.Templates(0).CellTemplates(10), ImageCell).ImageList = frmMain.limg16
        CType(ladvCups.Templates(0).CellTemplates(12), ImageCell).ImageList = frmMain.limg16

        Dim template2 As RowTemplate
        'template1 is your original template definition
        template2 = ladvCups.Templates(0).Clone()
        ' Rows are built with template 0 for normal display and template 1 when selected, so this
        ' green clone is how a selected row is highlighted.
        ladvCups.Templates.Insert(1, template2)
        ladvCups.Templates(1).BackColor = Color.Green
        ladvCups.Templates(1).ForeColor = Color.Snow

        cmdBack.Image = frmMain.limg16.Images(1)
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
        cmdBack.Text = clsLang.getMessage("cmd_Back")
    End Sub

    Private Sub LoadScreen()
        Select Case [Type]
            Case frm_Cups.ShowType.Change
                Dim sSelect As String
                Dim cmdSelect As SqlCeCommand
                Dim drSelect As SqlCeDataReader

                detView.Visible = False

                ' Only cups stored for the current LanguageID are listed.
                sSelect = "SELECT * FROM tblCupInfo WHERE fldLangID = @LangID"
                cmdSelect = New SqlCeCommand(sSelect, clsDBase.conDatabase)
                cmdSelect.Parameters.Add(New SqlCeParameter("@LangID", LanguageID))
                drSelect = cmdSelect.ExecuteReader

                ' Cleared first so a repeated LoadScreen does not duplicate rows.
                ladvCups.DataRows.Clear()

                Dim MyRow As Resco.Controls.AdvancedList.Row
                Do While drSelect.Read()
                    ' The 15 items match the indexes 0 to 14 filled below.
                    MyRow = New Resco.Controls.AdvancedList.Row(0, 1, 15)
                    MyRow.Item(0) = 0
                    MyRow.Item(1) = drSelect.Item("fldCupTitle")
                    MyRow.Item(2) = clsLang.getMessage("lbl_Country") & ":"
                    MyRow.Item(3) = drSelect.Item("fldCupCountry")
                    MyRow.Item(4) = clsLang.getMessage("lbl_CupStartDate") & ":"
                    ' Stored dates are converted to local time, and "g" formats them as short date
                    ' plus short time.
                    MyRow.Item(5) = Format(CDate(drSelect.Item("fldCupStartDate")).ToLocalTime, "g")
                    MyRow.Item(6) = clsLang.getMessage("lbl_CupEndDate") & ":"
                    MyRow.Item(7) = Format(CDate(drSelect.Item("fldCupEndDate")).ToLocalTime, "g")
                    MyRow.Item(8) = 3
                    ' ToString turns a DBNull placing into an empty string instead of failing.
                    MyRow.Item(9) = drSelect.Item("fldCupWinner").ToString
                    MyRow.Item(10) = 4
                    MyRow.Item(11) = drSelect.Item("fldCupSecond").ToString
                    MyRow.Item(12) = 5
                    MyRow.Item(13) = drSelect.Item("fldCupThird").ToString
                    ' Item 14 goes into the zero-size cell txtCupID, so the ID is never shown, but
                    ' cmdLoad_Click reads it back from here.
                    MyRow.Item(14) = drSelect.Item("fldCupID")
                    ladvCups.DataRows.Add(MyRow)
                Loop
                drSelect.Close()
                drSelect.Dispose()

                cmdLoad.Text = clsLang.getMessage("cmd_Load")
                lblHeader.Text = clsLang.getMessage("lbl_MenLoadCup")

            Case frm_Cups.ShowType.Import
                Dim lstFiles As ArrayList
                Dim Cnt As Integer


                ladvCups.Visible = False
                lstFiles = fileSearch("*.Ccfg")
                ' Count minus one, so Cnt is -1 when no file matched.
                Cnt = lstFiles.Count - 1
                CType(detView.Items.Item(0), ItemComboBox).Clear()
                If Not Cnt = -1 Then
                    For i As Integer = 0 To Cnt
                        CType(detView.Items.Item(0), ItemComboBox).Add(lstFiles.Item(i).ToString)
                    Next
                    ' Preselects the first file so the import button always has a name to use.
                    CType(detView.Items.Item(0), ItemComboBox).SelectedIndex = 0
                Else
                    ' With no files there is nothing to import, so the button is disabled.
                    cmdLoad.Enabled = False
                End If
                cmdLoad.Text = clsLang.getMessage("cmd_Import")
                lblHeader.Text = clsLang.getMessage("lbl_MenImportCup")
        End Select
    End Sub


    ''' <summary>
    ''' Returns the full paths of root entries that have both the Directory and Temporary
    ''' attributes; with none, retVal is declared with upper bound -1 and the result is an empty
    ''' array.
    ''' </summary>
    Public Function FindStorageCards() As String()
        Dim dir As New DirectoryInfo("\")
        Dim results As New ArrayList()
        Dim mask As FileAttributes = FileAttributes.Directory Or FileAttributes.Temporary

        For Each fsi As FileSystemInfo In dir.GetFileSystemInfos()
            If (fsi.Attributes And mask) = mask Then
                results.Add(fsi.FullName)
            End If
        Next

        ' Just convert it to an array of strings
        Dim retVal(results.Count - 1) As String
        For i As Integer = 0 To results.Count - 1
            retVal(i) = CType(results(i), String)
        Next

        Return retVal
    End Function

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Cancel is returned without touching wkCurrCup.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Dim sSelect As String
        Dim cmdSelect As SqlCeCommand

        Select Case [Type]
            Case frm_Cups.ShowType.Change
                If rowselected Then
                    sSelect = "SELECT fldCupID FROM tblCupInfo WHERE fldCupID = @CupID"
                    cmdSelect = New SqlCeCommand(sSelect, clsDBase.conDatabase)
                    ' The hidden ID in item 14 is looked up again, so wkCurrCup gets the value as
                    ' stored in tblCupInfo.
                    cmdSelect.Parameters.Add(New SqlCeParameter("@CupID", CStr(ladvCups.SelectedRow.Item(14))))
                    wkCurrCup = cmdSelect.ExecuteScalar.ToString
                    ' Reset so a later use of the form requires a fresh click.
                    rowselected = False
                    Me.DialogResult = DialogResult.OK
                Else
                    MessageBox.Show(clsLang.getMessage("msgInf_Cup"), clsLang.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                End If
            Case frm_Cups.ShowType.Import
                ' The wait cursor stays on while FillData runs and is restored whether or not an
                ' import succeeded.
                Cursor.Current = Cursors.WaitCursor
                ' The Data subfolder is tried first and the app folder only if that fails.
                ' DialogResult is OK only when one of them was imported.
                If clsDBase.FillData(sAppPath & "\Data\" & detView.Items.Item(0).Text) OrElse clsDBase.FillData(sAppPath & "\" & detView.Items.Item(0).Text) Then
                    Me.DialogResult = DialogResult.OK
                End If
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    Private Sub ladvCups_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvCups.CellClick
        ' Any cell in the row counts as choosing that row.
        e.DataRow.Selected = True
        rowselected = True
    End Sub
End Class
