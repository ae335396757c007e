Partial Class frm_Game
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DetailViewItem1 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox()
        Dim DetailViewItem2 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox()
        Dim DetailViewItem3 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox()
        Dim DetailViewItem4 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Game))
        Me.cmdBack = New OpenNETCF.Windows.Forms.ButtonEx
        Me.dtvGame = New Resco.Controls.DetailView.DetailView
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlTeam1 = New System.Windows.Forms.Panel
        Me.pbxTeam1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblTeam1Goals = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblTeam1Name = New System.Windows.Forms.Label
        Me.pnlTeam2 = New System.Windows.Forms.Panel
        Me.pbxTeam2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblTeam2Goals = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblTeam2Name = New System.Windows.Forms.Label
        Me.pnlNumBlock = New System.Windows.Forms.Panel
        Me.pnlPointInt = New System.Windows.Forms.Panel
        Me.cmdCancel = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx10 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdClear = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSave = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx7 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx8 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx9 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx4 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx5 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx6 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx3 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSaveGame = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlBoarderBlack1 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblInfoMsg = New System.Windows.Forms.Label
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
        Me.cmdBack.Image = CType(resources.GetObject("cmdBack.Image"), System.Drawing.Image)
        Me.cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBack.Location = New System.Drawing.Point(120, 296)
        Me.cmdBack.Size = New System.Drawing.Size(120, 24)
        Me.cmdBack.TransparentImage = False
        '
        'dtvGame
        '
        Me.dtvGame.Enabled = False
        Me.dtvGame.ForeColor = System.Drawing.SystemColors.ControlText
        DetailViewItem1.Label = "Datum:"
        DetailViewItem1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        DetailViewItem1.LabelForeColor = System.Drawing.Color.Green
        DetailViewItem1.Name = "txtDate"
        DetailViewItem1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewItem1.WordWrap = True
        DetailViewItem2.Label = "Spielort:"
        DetailViewItem2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        DetailViewItem2.LabelForeColor = System.Drawing.Color.Green
        DetailViewItem2.Name = "txtCity"
        DetailViewItem2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewItem2.WordWrap = True
        DetailViewItem3.Height = 32
        DetailViewItem3.Label = "Stadion:"
        DetailViewItem3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        DetailViewItem3.LabelForeColor = System.Drawing.Color.Green
        DetailViewItem3.MultiLine = True
        DetailViewItem3.Name = "txtStadium"
        DetailViewItem3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        DetailViewItem3.WordWrap = True
        DetailViewItem4.Height = 144
        DetailViewItem4.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        DetailViewItem4.Label = "Torschützen:"
        DetailViewItem4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        DetailViewItem4.LabelForeColor = System.Drawing.Color.Green
        DetailViewItem4.MultiLine = True
        DetailViewItem4.Name = "txtGoalScorer"
        DetailViewItem4.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        DetailViewItem4.WordWrap = True
        Me.dtvGame.Items.Add(DetailViewItem1)
        Me.dtvGame.Items.Add(DetailViewItem2)
        Me.dtvGame.Items.Add(DetailViewItem3)
        Me.dtvGame.Items.Add(DetailViewItem4)
        Me.dtvGame.LabelWidth = 87
        Me.dtvGame.Location = New System.Drawing.Point(0, 88)
        Me.dtvGame.Size = New System.Drawing.Size(240, 208)
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Green
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.pnlTeam1)
        Me.pnlHeader.Controls.Add(Me.pnlTeam2)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 80)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Snow
        Me.Label1.Location = New System.Drawing.Point(109, 0)
        Me.Label1.Size = New System.Drawing.Size(16, 32)
        Me.Label1.Text = ":"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlTeam1
        '
        Me.pnlTeam1.Controls.Add(Me.pbxTeam1)
        Me.pnlTeam1.Controls.Add(Me.lblTeam1Goals)
        Me.pnlTeam1.Controls.Add(Me.lblTeam1Name)
        Me.pnlTeam1.Size = New System.Drawing.Size(112, 80)
        '
        'pbxTeam1
        '
        Me.pbxTeam1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxTeam1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.pbxTeam1.Location = New System.Drawing.Point(4, 4)
        Me.pbxTeam1.Size = New System.Drawing.Size(48, 32)
        Me.pbxTeam1.TransparentImage = False
        '
        'lblTeam1Goals
        '
        Me.lblTeam1Goals.ActiveBackColor = System.Drawing.Color.Green
        Me.lblTeam1Goals.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTeam1Goals.DisabledForeColor = System.Drawing.Color.Snow
        Me.lblTeam1Goals.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblTeam1Goals.ForeColor = System.Drawing.Color.Snow
        Me.lblTeam1Goals.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam1Goals.Location = New System.Drawing.Point(60, 4)
        Me.lblTeam1Goals.Size = New System.Drawing.Size(48, 32)
        '
        'lblTeam1Name
        '
        Me.lblTeam1Name.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.lblTeam1Name.ForeColor = System.Drawing.Color.Snow
        Me.lblTeam1Name.Location = New System.Drawing.Point(2, 44)
        Me.lblTeam1Name.Size = New System.Drawing.Size(110, 32)
        '
        'pnlTeam2
        '
        Me.pnlTeam2.Controls.Add(Me.pbxTeam2)
        Me.pnlTeam2.Controls.Add(Me.lblTeam2Goals)
        Me.pnlTeam2.Controls.Add(Me.lblTeam2Name)
        Me.pnlTeam2.Location = New System.Drawing.Point(128, 0)
        Me.pnlTeam2.Size = New System.Drawing.Size(112, 80)
        '
        'pbxTeam2
        '
        Me.pbxTeam2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxTeam2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.pbxTeam2.Location = New System.Drawing.Point(61, 4)
        Me.pbxTeam2.Size = New System.Drawing.Size(48, 32)
        Me.pbxTeam2.TransparentImage = False
        '
        'lblTeam2Goals
        '
        Me.lblTeam2Goals.ActiveBackColor = System.Drawing.Color.Green
        Me.lblTeam2Goals.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTeam2Goals.DisabledForeColor = System.Drawing.Color.Snow
        Me.lblTeam2Goals.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblTeam2Goals.ForeColor = System.Drawing.Color.Snow
        Me.lblTeam2Goals.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam2Goals.Location = New System.Drawing.Point(0, 4)
        Me.lblTeam2Goals.Size = New System.Drawing.Size(48, 32)
        '
        'lblTeam2Name
        '
        Me.lblTeam2Name.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.lblTeam2Name.ForeColor = System.Drawing.Color.Snow
        Me.lblTeam2Name.Location = New System.Drawing.Point(0, 44)
        Me.lblTeam2Name.Size = New System.Drawing.Size(110, 32)
        Me.lblTeam2Name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlNumBlock
        '
        Me.pnlNumBlock.BackColor = System.Drawing.Color.Black
        Me.pnlNumBlock.Controls.Add(Me.pnlPointInt)
        Me.pnlNumBlock.Location = New System.Drawing.Point(40, 120)
        Me.pnlNumBlock.Size = New System.Drawing.Size(164, 164)
        Me.pnlNumBlock.Visible = False
        '
        'pnlPointInt
        '
        Me.pnlPointInt.BackColor = System.Drawing.Color.Snow
        Me.pnlPointInt.Controls.Add(Me.cmdCancel)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx10)
        Me.pnlPointInt.Controls.Add(Me.cmdClear)
        Me.pnlPointInt.Controls.Add(Me.cmdSave)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx7)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx8)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx9)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx4)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx5)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx6)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx3)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx2)
        Me.pnlPointInt.Controls.Add(Me.ButtonEx1)
        Me.pnlPointInt.Location = New System.Drawing.Point(2, 2)
        Me.pnlPointInt.Size = New System.Drawing.Size(160, 160)
        '
        'cmdCancel
        '
        Me.cmdCancel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Location = New System.Drawing.Point(120, 80)
        Me.cmdCancel.Size = New System.Drawing.Size(40, 40)
        '
        'ButtonEx10
        '
        Me.ButtonEx10.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx10.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx10.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx10.Image = CType(resources.GetObject("ButtonEx10.Image"), System.Drawing.Image)
        Me.ButtonEx10.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx10.Location = New System.Drawing.Point(38, 116)
        Me.ButtonEx10.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx10.Text = "0"
        '
        'cmdClear
        '
        Me.cmdClear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdClear.Image = CType(resources.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdClear.Location = New System.Drawing.Point(120, 0)
        Me.cmdClear.Size = New System.Drawing.Size(40, 40)
        '
        'cmdSave
        '
        Me.cmdSave.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSave.Location = New System.Drawing.Point(120, 120)
        Me.cmdSave.Size = New System.Drawing.Size(40, 40)
        '
        'ButtonEx7
        '
        Me.ButtonEx7.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx7.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx7.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx7.Image = CType(resources.GetObject("ButtonEx7.Image"), System.Drawing.Image)
        Me.ButtonEx7.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx7.Location = New System.Drawing.Point(77, 77)
        Me.ButtonEx7.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx7.Text = "9"
        '
        'ButtonEx8
        '
        Me.ButtonEx8.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx8.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx8.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx8.Image = CType(resources.GetObject("ButtonEx8.Image"), System.Drawing.Image)
        Me.ButtonEx8.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx8.Location = New System.Drawing.Point(38, 77)
        Me.ButtonEx8.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx8.Text = "8"
        '
        'ButtonEx9
        '
        Me.ButtonEx9.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx9.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx9.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx9.Image = CType(resources.GetObject("ButtonEx9.Image"), System.Drawing.Image)
        Me.ButtonEx9.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx9.Location = New System.Drawing.Point(-1, 77)
        Me.ButtonEx9.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx9.Text = "7"
        '
        'ButtonEx4
        '
        Me.ButtonEx4.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx4.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx4.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx4.Image = CType(resources.GetObject("ButtonEx4.Image"), System.Drawing.Image)
        Me.ButtonEx4.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx4.Location = New System.Drawing.Point(77, 38)
        Me.ButtonEx4.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx4.Text = "6"
        '
        'ButtonEx5
        '
        Me.ButtonEx5.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx5.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx5.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx5.Image = CType(resources.GetObject("ButtonEx5.Image"), System.Drawing.Image)
        Me.ButtonEx5.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx5.Location = New System.Drawing.Point(38, 38)
        Me.ButtonEx5.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx5.Text = "5"
        '
        'ButtonEx6
        '
        Me.ButtonEx6.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx6.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx6.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx6.Image = CType(resources.GetObject("ButtonEx6.Image"), System.Drawing.Image)
        Me.ButtonEx6.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx6.Location = New System.Drawing.Point(-1, 38)
        Me.ButtonEx6.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx6.Text = "4"
        '
        'ButtonEx3
        '
        Me.ButtonEx3.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx3.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx3.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx3.Image = CType(resources.GetObject("ButtonEx3.Image"), System.Drawing.Image)
        Me.ButtonEx3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx3.Location = New System.Drawing.Point(77, -1)
        Me.ButtonEx3.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx3.Text = "3"
        '
        'ButtonEx2
        '
        Me.ButtonEx2.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx2.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx2.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx2.Image = CType(resources.GetObject("ButtonEx2.Image"), System.Drawing.Image)
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(38, -1)
        Me.ButtonEx2.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx2.Text = "2"
        '
        'ButtonEx1
        '
        Me.ButtonEx1.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx1.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx1.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx1.Image = CType(resources.GetObject("ButtonEx1.Image"), System.Drawing.Image)
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(-1, -1)
        Me.ButtonEx1.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx1.Text = "1"
        '
        'cmdSaveGame
        '
        Me.cmdSaveGame.ActiveBackColor = System.Drawing.Color.Black
        Me.cmdSaveGame.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdSaveGame.BackColor = System.Drawing.Color.Black
        Me.cmdSaveGame.BorderColor = System.Drawing.Color.Snow
        Me.cmdSaveGame.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSaveGame.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveGame.ForeColor = System.Drawing.Color.Snow
        Me.cmdSaveGame.Image = CType(resources.GetObject("cmdSaveGame.Image"), System.Drawing.Image)
        Me.cmdSaveGame.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSaveGame.Location = New System.Drawing.Point(0, 296)
        Me.cmdSaveGame.Size = New System.Drawing.Size(120, 24)
        Me.cmdSaveGame.TransparentImage = False
        '
        'pnlBoarderBlack1
        '
        Me.pnlBoarderBlack1.BackColor = System.Drawing.Color.Black
        Me.pnlBoarderBlack1.Location = New System.Drawing.Point(0, 80)
        Me.pnlBoarderBlack1.Size = New System.Drawing.Size(240, 2)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 40)
        Me.Panel1.Size = New System.Drawing.Size(240, 2)
        '
        'lblInfoMsg
        '
        Me.lblInfoMsg.ForeColor = System.Drawing.Color.Red
        Me.lblInfoMsg.Location = New System.Drawing.Point(0, 248)
        Me.lblInfoMsg.Size = New System.Drawing.Size(240, 48)
        '
        'frm_Game
        '
        Me.ClientSize = New System.Drawing.Size(322, 344)
        Me.Controls.Add(Me.pnlNumBlock)
        Me.Controls.Add(Me.lblInfoMsg)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBoarderBlack1)
        Me.Controls.Add(Me.cmdSaveGame)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.dtvGame)
        Me.Controls.Add(Me.cmdBack)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Text = "frm_Game"

    End Sub

    Friend WithEvents cmdBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents dtvGame As Resco.Controls.DetailView.DetailView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonEx7 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx8 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx9 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx4 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx5 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx6 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlNumBlock As System.Windows.Forms.Panel
    Friend WithEvents cmdClear As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSave As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx10 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSaveGame As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlPointInt As System.Windows.Forms.Panel
    Friend WithEvents pnlTeam1 As System.Windows.Forms.Panel
    Friend WithEvents pbxTeam1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblTeam1Goals As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblTeam1Name As System.Windows.Forms.Label
    Friend WithEvents pnlTeam2 As System.Windows.Forms.Panel
    Friend WithEvents pbxTeam2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblTeam2Goals As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblTeam2Name As System.Windows.Forms.Label
    Friend WithEvents pnlBoarderBlack1 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoMsg As System.Windows.Forms.Label
End Class
