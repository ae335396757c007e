Imports OpenNETCF.Drawing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Lots
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents detView As Resco.Controls.DetailView.DetailView
    Friend WithEvents ladvTeams As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdSave As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Lots))
        Dim cbxCup As Resco.Controls.DetailView.ItemComboBox = New Resco.Controls.DetailView.ItemComboBox
        Dim tmplHeader As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim tmplRows As Resco.Controls.AdvancedList.RowTemplate
        Dim tmplHeaderCell As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        tmplRows = New Resco.Controls.AdvancedList.RowTemplate
        Dim txtTeam As Resco.Controls.AdvancedList.TextCell
        Dim txtGroup As Resco.Controls.AdvancedList.TextCell
        Dim txtTeamID As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim lblRank As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txtRank As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim lblNewRank As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txt1 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txt2 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txt3 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim txt4 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        txtTeam = New Resco.Controls.AdvancedList.TextCell
        txtGroup = New Resco.Controls.AdvancedList.TextCell
        Me.cmdBack = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSave = New OpenNETCF.Windows.Forms.ButtonEx
        Me.detView = New Resco.Controls.DetailView.DetailView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ladvTeams = New Resco.Controls.AdvancedList.AdvancedList
        '
        'cmdBack
        '
        Me.cmdBack.ActiveBackColor = System.Drawing.Color.Black
        Me.cmdBack.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdBack.BackColor = System.Drawing.Color.Black
        Me.cmdBack.BorderColor = System.Drawing.Color.Snow
        Me.cmdBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdBack.ForeColor = System.Drawing.Color.Snow
        Me.cmdBack.ImageAlign = ContentAlignment.MiddleCenter
        Me.cmdBack.Location = New System.Drawing.Point(120, 296)
        Me.cmdBack.Size = New System.Drawing.Size(120, 24)
        Me.cmdBack.Text = "ba"
        Me.cmdBack.TransparentImage = False
        '
        'cmdSave
        '
        Me.cmdSave.ActiveBackColor = System.Drawing.Color.Black
        Me.cmdSave.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdSave.BackColor = System.Drawing.Color.Black
        Me.cmdSave.BorderColor = System.Drawing.Color.Snow
        Me.cmdSave.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ForeColor = System.Drawing.Color.Snow
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = ContentAlignment.MiddleCenter
        Me.cmdSave.Location = New System.Drawing.Point(0, 296)
        Me.cmdSave.Size = New System.Drawing.Size(120, 24)
        Me.cmdSave.Text = "lo"
        '
        'detView
        '
        Me.detView.ForeColor = System.Drawing.SystemColors.ControlText
        '
        'cbxCup
        '
        cbxCup.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        cbxCup.Height = 20
        cbxCup.Label = clsLang.getMessage("lbl_Import_Cups")
        cbxCup.LabelAlignment = HorizontalAlignment.Left
        cbxCup.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        cbxCup.LabelHeight = 16
        cbxCup.Name = "cbxCup"
        cbxCup.Style = Resco.Controls.DetailView.RescoItemStyle.Frame
        cbxCup.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detView.Items.Add(cbxCup)
        Me.detView.LabelWidth = 103
        Me.detView.Location = New System.Drawing.Point(0, 32)
        Me.detView.Size = New System.Drawing.Size(240, 208)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Green
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblHeader)
        Me.Panel1.Size = New System.Drawing.Size(240, 32)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(0, 30)
        Me.Panel2.Size = New System.Drawing.Size(240, 2)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.Snow
        Me.lblHeader.Location = New System.Drawing.Point(10, 6)
        Me.lblHeader.Size = New System.Drawing.Size(220, 20)
        '
        'ladvTeams
        '
        Me.ladvTeams.BackColor = System.Drawing.Color.Green
        Me.ladvTeams.Border = False
        Me.ladvTeams.GridColor = System.Drawing.Color.Black
        Me.ladvTeams.Location = New System.Drawing.Point(2, 34)
        Me.ladvTeams.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.FullRow
        Me.ladvTeams.Size = New System.Drawing.Size(236, 260)
        '
        'tmplHeader
        '
        tmplHeaderCell.Alignment = Resco.Controls.AdvancedList.Alignment.BottomLeft
        tmplHeaderCell.AutoHeight = False
        tmplHeaderCell.BackColor = System.Drawing.Color.Black
        tmplHeaderCell.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        tmplHeaderCell.ForeColor = System.Drawing.Color.White
        tmplHeaderCell.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        tmplHeader.CellTemplates.Add(tmplHeaderCell)
        tmplHeader.Name = "tmplHeader"
        '
        'txtTeamID
        '
        txtTeamID.AutoHeight = False
        txtTeamID.BackColor = System.Drawing.Color.White
        txtTeamID.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        txtTeamID.ForeColor = System.Drawing.Color.Black
        txtTeamID.Name = "txtTeamID"
        txtTeamID.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        '
        'lblRank
        '
        lblRank.AutoHeight = False
        lblRank.BackColor = System.Drawing.Color.White
        lblRank.Bounds = New System.Drawing.Rectangle(0, 16, 137, 16)
        lblRank.ForeColor = System.Drawing.Color.Black
        lblRank.Name = "lblCurrRank"
        lblRank.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        '
        'txtRank
        '
        txtRank.AutoHeight = False
        txtRank.BackColor = System.Drawing.Color.White
        txtRank.Bounds = New System.Drawing.Rectangle(137, 16, 30, 16)
        txtRank.ForeColor = System.Drawing.Color.Black
        txtRank.Name = "txtRank"
        txtRank.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        '
        'lblNewRank
        '
        lblNewRank.AutoHeight = False
        lblNewRank.BackColor = System.Drawing.Color.White
        lblNewRank.Bounds = New System.Drawing.Rectangle(0, 32, 137, 16)
        lblNewRank.ForeColor = System.Drawing.Color.Black
        lblNewRank.Name = "lblNewRank"
        lblNewRank.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'txt1
        '
        txt1.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        txt1.AutoHeight = False
        txt1.BackColor = System.Drawing.Color.White
        txt1.Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
        txt1.Bounds = New System.Drawing.Rectangle(137, 32, 20, 16)
        txt1.CellSource.ConstantData = "1"
        txt1.ForeColor = System.Drawing.Color.Black
        txt1.Name = "txt1"
        txt1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'txt2
        '
        txt2.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        txt2.AutoHeight = False
        txt2.BackColor = System.Drawing.Color.White
        txt2.Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
        txt2.Bounds = New System.Drawing.Rectangle(157, 32, 20, 16)
        txt2.CellSource.ConstantData = "2"
        txt2.ForeColor = System.Drawing.Color.Black
        txt2.Name = "txt2"
        txt2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'txt3
        '
        txt3.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        txt3.AutoHeight = False
        txt3.BackColor = System.Drawing.Color.White
        txt3.Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
        txt3.Bounds = New System.Drawing.Rectangle(177, 32, 20, 16)
        txt3.CellSource.ConstantData = "3"
        txt3.ForeColor = System.Drawing.Color.Black
        txt3.Name = "txt3"
        txt3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'txt4
        '
        txt4.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        txt4.AutoHeight = False
        txt4.BackColor = System.Drawing.Color.White
        txt4.Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
        txt4.Bounds = New System.Drawing.Rectangle(197, 32, 20, 16)
        txt4.CellSource.ConstantData = "4"
        txt4.ForeColor = System.Drawing.Color.Black
        txt4.Name = "txt4"
        txt4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'txtTeam
        '
        txtTeam.AutoHeight = False
        txtTeam.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtTeam.Name = "txtTeam"
        '
        'txtGroup
        '
        txtGroup.AutoHeight = False
        txtGroup.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtGroup.Name = "txtGroup"
        '
        'tmplRows
        '
        tmplRows.CellTemplates.Add(txtTeamID)
        tmplRows.CellTemplates.Add(lblRank)
        tmplRows.CellTemplates.Add(txtRank)
        tmplRows.CellTemplates.Add(lblNewRank)
        tmplRows.CellTemplates.Add(txt1)
        tmplRows.CellTemplates.Add(txt2)
        tmplRows.CellTemplates.Add(txt3)
        tmplRows.CellTemplates.Add(txt4)
        tmplRows.CellTemplates.Add(txtTeam)
        tmplRows.CellTemplates.Add(txtGroup)
        tmplRows.Height = 48
        tmplRows.Name = "tmplRows"
        Me.ladvTeams.Templates.Add(tmplHeader)
        Me.ladvTeams.Templates.Add(tmplRows)
        '
        'frm_Lots
        '
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(570, 344)
        Me.Controls.Add(Me.ladvTeams)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.detView)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdSave)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Text = "frm_Cups"

    End Sub
End Class
