Partial Public Class frm_Finals

    Dim finType As String

    Public Sub New(ByVal GroupID As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        finType = GroupID

    End Sub

    Private Sub frm_Group_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ladvFinals.Visible = False
        ' Lable Language
        If finType = "8F" Then
            lblHeader.Text = clsLang.getMessage("lbl_Round16OV")
        ElseIf finType = "4F" Then
            lblHeader.Text = clsLang.getMessage("lbl_QuartFinOV")
        Else
            ' Any type other than 8F or 4F, including Nothing, gets the semi-final header.
            lblHeader.Text = clsLang.getMessage("lbl_SemiFinOV")
        End If
        lblHeader.ForeColor = Color.Snow
        ' Cosmetics buttons:
        cmdBack.Image = frmMain.limg16.Images(1)
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdMenu.Image = frmMain.limg16.Images(2)
        cmdMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdMenu.Text = clsLang.getMessage("cmd_Menu")
        ' Overrides the MiddleLeft set above, so the back image ends up right-aligned.
        cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
        cmdBack.Text = clsLang.getMessage("cmd_Back")
        Application.DoEvents()
        LoadData()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ButtonEx1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub AdvancedList2_CellClick(ByVal sender As System.Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles ladvFinals.CellClick
        e.DataRow.Selected = True
        Cursor.Current = Cursors.WaitCursor
        ' Index 8 is the zero-size fldGameID cell, the ninth in the row template; reordering the
        ' templates changes what is passed.
        Dim dlg As New frm_Game(e.DataRow(8))
        Dim myFormSc As New clsFullScreen(dlg)
        ' Only an OK result reloads this list and the cup overview.
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadData()
            frmMain.LoadCup()
        End If
    End Sub


End Class
