Imports mySoccer2010.modMain

Partial Public Class frm_Update
    Private Backup As Boolean = False
    Private Sub frm_Update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdExit.Image = frmMain.limg16.Images(1)
        cmdExit.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight

        cmdMenu.Image = frmMain.limg16.Images(2)
        cmdMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft

        cmdMenu.Text = clsLang.getMessage("cmd_Menu")
        cmdMenu.Text = clsLang.getMessage("cmd_Start")
        cmdExit.Text = clsLang.getMessage("cmd_Back")
        detView.Items("cbxAction").Label = clsLang.getMessage("lbl_UpdAction")
        detView.Items("cbxLocation").Label = clsLang.getMessage("lbl_UpdLocation")
        detView.Items("cbxFiles").Label = clsLang.getMessage("lbl_UpdChooseFile")

        lblHeader.Text = clsLang.getMessage("lbl_HeadUpdate")


        'Arten abrufen
        Dim sTxt As String
        sTxt = clsLang.getMessage("lbl_InternetUpdate")
        CType(detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).Add(sTxt)
        sTxt = clsLang.getMessage("lbl_LocalUpdate")
        CType(detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).Add(sTxt)

        ' Index 0 of cbxAction is the internet update and index 1 is the local update, matching
        ' the order the entries were added above. detView_ItemChanged, Save and fileSearch all
        ' branch on these indices.
        CType(detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds cbxLocation in a fixed order: index 0 is My Documents, index 1 is the program
    ''' directory and the rest are storage cards. Index 1 holds a translated label, not a usable
    ''' path, so Save and fileSearch swap in sAppPath whenever index 1 is selected.
    ''' </summary>
    Private Sub GetPaths()
        Dim sTxt As String
        CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).Clear()

        'Paths abrufen
        sTxt = "\My Documents"
        CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).Add(sTxt)
        sTxt = "\" & clsLang.getMessage("lbl_ProgramDirectory")
        CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).Add(sTxt)

        'Storage Cards anzeigen
        Dim storeCards() As String

        'Add all the availiable storage cards to the combo box
        sTxt = ""
        ' An empty array adds nothing, leaving only the two fixed entries.
        storeCards = FindStorageCards()
        For Each sTxt In storeCards
            CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).Add(sTxt)
        Next

    End Sub
    ''' <summary>
    ''' Scans the root of the file system and returns the full names of the entries flagged as both
    ''' Directory and Temporary, which is how Windows CE marks mounted storage cards.
    ''' </summary>
    Public Function FindStorageCards() As String()

        Dim dirInfo As New System.IO.DirectoryInfo("\")
        Dim di As System.IO.FileSystemInfo
        Dim dirs As New System.Collections.ArrayList()
        Dim dirAttributes As System.IO.FileAttributes = IO.FileAttributes.Directory Or IO.FileAttributes.Temporary

        For Each di In dirInfo.GetFileSystemInfos()
            ' Both bits must be set. A plain folder, which has Directory without Temporary, fails
            ' the masked comparison.
            If (di.Attributes And dirAttributes) = dirAttributes Then
                dirs.Add(di.FullName)
            End If
        Next
        ' When nothing matched, dirs.Count - 1 is -1, so this declares a zero-length array and the
        ' copy loop does not run.
        Dim s(dirs.Count - 1) As String
        For i As Integer = 0 To dirs.Count - 1
            s(i) = CType(dirs(i), String)
        Next

        Return s
    End Function
    ''' <summary>
    ''' Switching the action rebuilds the locations and shows the location and file pickers only for
    ''' a local update. Changing the location refreshes the file list, but only in local mode.
    ''' </summary>
    Private Sub detView_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.DetailView.ItemEventArgs) Handles detView.ItemChanged
        If e.Name = "cbxAction" Then
            If CType(e.item, Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0 Then
                'Internet
                GetPaths()
                detView.Items("cbxFiles").Visible = False
                detView.Items("cbxLocation").Visible = False

            ElseIf CType(e.item, Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1 Then
                'Lokaler Speicher
                GetPaths()
                fileSearch()

                detView.Items("cbxLocation").Visible = True
                detView.Items("cbxFiles").Visible = True

            End If
            ' Whichever mode was chosen, the location resets to its first entry, My Documents,
            ' because GetPaths has just cleared and refilled the list.
            CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0
            'Suche nach entsprechenden Dateien
        ElseIf e.Name = "cbxLocation" Then
            If CType(detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1 Then fileSearch()


        End If
    End Sub
    ''' <summary>
    ''' Returns True only when UpdateCup accepts the file. Any exception returns False, and a failed
    ''' download or a rejected file reaches the end of the function, which returns Boolean's default
    ''' of False.
    ''' </summary>
    Private Function Save() As Boolean
        Dim sPfad As String

        'Internet  Update
        If CType(detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0 Then
            Try
                'Download File
                Application.DoEvents()
                lblInfo.Visible = True
                ProgressBarEx1.Value = 0
                ProgressBarEx1.Visible = True
                lblInfo.Text = clsLang.getMessage("lbl_InfDownloadFile")

                Dim url As String
                Dim dl As cls_Update

                ' The file name comes from wkCurrCup: for a cup "A" the request ends in
                ' "A_results.Cres". The download is saved under sAppPath with that same name, and
                ' this local copy is what UpdateCup receives.
                url = "http://www.updates.example/files/" & wkCurrCup & "_results.Cres"
                dl = New cls_Update
                If dl.GetFile(url, sAppPath & "\" & wkCurrCup & "_results.Cres") Then
                    If UpdateCup(sAppPath & "\" & wkCurrCup & "_results.Cres") Then Return True
                End If

            Catch ex As Exception
                Return False
            End Try

            'manueller Update
        ElseIf CType(detView.Items("cbxAction"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1 Then
            Try
                ' An empty selection happens when fileSearch found no .Cres files or failed. The
                ' error message names the file field by appending its label.
                If detView.Items("cbxFiles").Text = "" Then

                    With clsLang
                        MessageBox.Show(.getMessage("msgErr_Saving") & detView.Items("cbxFiles").Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End With
                    Return False
                End If
                'Dateipfad
                If CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1 Then
                    sPfad = sAppPath & "\"

                Else
                    ' Other locations are real paths, for example "\My Documents" becomes "\My
                    ' Documents\" followed by the chosen file name.
                    sPfad = detView.Items("cbxLocation").Text & "\"
                End If
                sPfad = sPfad & detView.Items("cbxFiles").Text

                If UpdateCup(sPfad) Then Return True
            Catch ex As Exception
                Return False
            End Try

        End If
    End Function
    ''' <summary>
    ''' Fills cbxFiles with the names of the *.Cres files in the selected location. Any exception is
    ''' swallowed, which leaves the list empty after the Clear.
    ''' </summary>
    Private Sub fileSearch()
        Try
            CType(detView.Items("cbxFiles"), Resco.Controls.DetailView.ItemComboBox).Clear()
            'Pfad auslesen
            Dim di As System.IO.DirectoryInfo
            If CType(detView.Items("cbxLocation"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 1 Then
                di = New System.IO.DirectoryInfo(sAppPath)
            Else
                ' The directory is read from the item's Value here, while Save builds its path
                ' from the item's Text.
                di = New System.IO.DirectoryInfo(detView.Items("cbxLocation").Value)
            End If
            Dim r() As System.IO.FileInfo = di.GetFiles("*.Cres")

            For count As Integer = 0 To r.GetUpperBound(0)
                CType(detView.Items("cbxFiles"), Resco.Controls.DetailView.ItemComboBox).Add(r(count).Name)
            Next
            'Item Enabled
            If CType(detView.Items("cbxFiles"), Resco.Controls.DetailView.ItemComboBox).Items.GetUpperBound(0) = -1 Then
                detView.Items("cbxFiles").Enabled = False
            Else
                detView.Items("cbxFiles").Enabled = True
                CType(detView.Items("cbxFiles"), Resco.Controls.DetailView.ItemComboBox).SelectedIndex = 0
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        ' Either outcome resets and hides the progress bar that Save showed for the download, and
        ' lblInfo keeps a success or error message.
        If Save() Then
            lblInfo.Text = clsLang.getMessage("lblInf_UpdateSuccess")
            ProgressBarEx1.Value = 0
            ProgressBarEx1.Visible = False
        Else
            lblInfo.Text = clsLang.getMessage("lblInf_UpdateError")
            ProgressBarEx1.Value = 0
            ProgressBarEx1.Visible = False
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' The dialog always closes with OK, whether or not an update ran.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
