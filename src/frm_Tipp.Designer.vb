Partial Class frm_Tipp
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang der Standardeinstellung, um die
    'Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdMenu As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents ladvFinals As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents pbxBack As System.Windows.Forms.PictureBox
    Friend WithEvents pnlNumBlock As System.Windows.Forms.Panel
    Friend WithEvents pnlPointInt As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx10 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdClear As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdSave As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx7 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx8 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx9 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx4 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx5 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx6 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTeam1Goals As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblTeam2Goals As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents hr As System.Windows.Forms.Panel
    Friend WithEvents dtvTippSettings As Resco.Controls.DetailView.DetailView
    Friend WithEvents pnlOverview As System.Windows.Forms.Panel
    Friend WithEvents lblTippScore As System.Windows.Forms.Label
    Friend WithEvents lblTippSettings As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtvScore As Resco.Controls.DetailView.DetailView
    Friend WithEvents lblScoreSettings As System.Windows.Forms.Label
    Friend WithEvents advL_MenuSys As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents ladvChoice As Resco.Controls.AdvancedList.AdvancedList

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim RowTemplate1 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim ImageCell1 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell3 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell4 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell5 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell6 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell7 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim ImageCell2 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell8 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell1 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate2 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim TextCell12 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate3 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim TextCell2 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell11 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell13 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell14 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell15 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell18 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell16 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell17 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell9 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell10 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell21 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim res As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Tipp))
        Dim ItemTextBox1 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemNumeric1 As Resco.Controls.DetailView.ItemNumeric = New Resco.Controls.DetailView.ItemNumeric
        Dim ItemNumeric2 As Resco.Controls.DetailView.ItemNumeric = New Resco.Controls.DetailView.ItemNumeric
        Dim ItemTextBox2 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemTextBox3 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemTextBox4 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemTextBox5 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemTextBox6 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemTextBox7 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim ItemTextBox8 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        Dim RowTemplate4 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim ImageCell3 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell19 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim RowTemplate5 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim ImageCell4 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell20 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ladvFinals = New Resco.Controls.AdvancedList.AdvancedList
        Me.cmdMenu = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdBack = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pbxBack = New System.Windows.Forms.PictureBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.pnlNumBlock = New System.Windows.Forms.Panel
        Me.lblTeam1Goals = New OpenNETCF.Windows.Forms.ButtonEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTeam2Goals = New OpenNETCF.Windows.Forms.ButtonEx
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
        Me.pnlSettings = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblScoreSettings = New System.Windows.Forms.Label
        Me.dtvTippSettings = New Resco.Controls.DetailView.DetailView
        Me.pnlOverview = New System.Windows.Forms.Panel
        Me.dtvScore = New Resco.Controls.DetailView.DetailView
        Me.lblTippScore = New System.Windows.Forms.Label
        Me.hr = New System.Windows.Forms.Panel
        Me.lblTippSettings = New System.Windows.Forms.Label
        Me.advL_MenuSys = New Resco.Controls.AdvancedList.AdvancedList
        Me.ladvChoice = New Resco.Controls.AdvancedList.AdvancedList
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(0, 2)
        Me.lblHeader.Size = New System.Drawing.Size(240, 20)
        Me.ladvFinals.BackColor = System.Drawing.Color.Snow
        Me.ladvFinals.Border = False
        Me.ladvFinals.GridColor = System.Drawing.Color.Green
        Me.ladvFinals.Location = New System.Drawing.Point(0, 75)
        Me.ladvFinals.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.One
        Me.ladvFinals.Size = New System.Drawing.Size(240, 221)
        ImageCell1.AutoHeight = False
        ImageCell1.Border = Resco.Controls.AdvancedList.BorderType.Bottom
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 2, 16, 12)
        ImageCell1.ImageList = Nothing
        ImageCell1.Name = "fldFlagTeam1"
        TextCell3.Alignment = Resco.Controls.AdvancedList.Alignment.TopRight
        TextCell3.AutoHeight = False
        TextCell3.Bounds = New System.Drawing.Rectangle(16, 0, 76, 16)
        TextCell3.Name = "fldTeam1ID"
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell6.Alignment = Resco.Controls.AdvancedList.Alignment.TopCenter
        TextCell6.AutoHeight = False
        TextCell6.Bounds = New System.Drawing.Rectangle(87, 0, 25, 16)
        TextCell6.Name = "fldTeam1Goals"
        TextCell6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell4.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(112, 0, 6, 16)
        TextCell4.CellSource.ConstantData = ":"
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell7.Alignment = Resco.Controls.AdvancedList.Alignment.TopRight
        TextCell7.AutoHeight = False
        TextCell7.Bounds = New System.Drawing.Rectangle(118, 0, 25, 16)
        TextCell7.Name = "fldTeam2Goals"
        TextCell7.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell5.Alignment = Resco.Controls.AdvancedList.Alignment.TopCenter
        TextCell5.AutoHeight = False
        TextCell5.Bounds = New System.Drawing.Rectangle(135, 0, 81, 16)
        TextCell5.Name = "fldTeam2ID"
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell2.AutoHeight = False
        ImageCell2.Border = Resco.Controls.AdvancedList.BorderType.Bottom
        ImageCell2.Bounds = New System.Drawing.Rectangle(215, 2, 16, 12)
        ImageCell2.ImageList = Nothing
        ImageCell2.Name = "fldFlagTeam2"
        TextCell8.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        TextCell8.AutoHeight = False
        TextCell8.Bounds = New System.Drawing.Rectangle(0, 16, -1, 16)
        TextCell8.Name = "fldStadiumDate"
        TextCell8.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell1.AutoHeight = False
        TextCell1.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell1.Name = "fldGameID"
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.CellTemplates.Add(TextCell3)
        RowTemplate1.CellTemplates.Add(TextCell6)
        RowTemplate1.CellTemplates.Add(TextCell4)
        RowTemplate1.CellTemplates.Add(TextCell7)
        RowTemplate1.CellTemplates.Add(TextCell5)
        RowTemplate1.CellTemplates.Add(ImageCell2)
        RowTemplate1.CellTemplates.Add(TextCell8)
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.Height = 32
        RowTemplate2.BackColor = System.Drawing.Color.Black
        TextCell12.AutoHeight = False
        TextCell12.Bounds = New System.Drawing.Rectangle(0, 1, -1, 18)
        TextCell12.ForeColor = System.Drawing.Color.White
        TextCell12.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        RowTemplate2.CellTemplates.Add(TextCell12)
        RowTemplate2.Height = 19
        TextCell2.AutoHeight = False
        TextCell2.Bounds = New System.Drawing.Rectangle(0, 0, 80, 16)
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell11.AutoHeight = False
        TextCell11.Bounds = New System.Drawing.Rectangle(80, 0, 143, 16)
        TextCell11.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell13.AutoHeight = False
        TextCell13.Bounds = New System.Drawing.Rectangle(0, 16, 80, 16)
        TextCell13.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell14.AutoHeight = False
        TextCell14.Bounds = New System.Drawing.Rectangle(80, 16, -1, 16)
        TextCell14.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell15.AutoHeight = False
        TextCell15.Bounds = New System.Drawing.Rectangle(0, 32, 80, 16)
        TextCell15.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell18.AutoHeight = False
        TextCell18.Bounds = New System.Drawing.Rectangle(80, 32, -1, 16)
        TextCell18.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell16.AutoHeight = False
        TextCell16.Bounds = New System.Drawing.Rectangle(0, 48, 80, 16)
        TextCell16.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell17.AutoHeight = False
        TextCell17.Bounds = New System.Drawing.Rectangle(80, 48, -1, 16)
        TextCell17.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell9.AutoHeight = False
        TextCell9.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell10.AutoHeight = False
        TextCell10.Bounds = New System.Drawing.Rectangle(223, 0, 4, 16)
        TextCell21.AutoHeight = False
        TextCell21.BackColor = System.Drawing.Color.White
        TextCell21.Bounds = New System.Drawing.Rectangle(225, 0, 2, 16)
        TextCell21.ForeColor = System.Drawing.Color.White
        RowTemplate3.CellTemplates.Add(TextCell2)
        RowTemplate3.CellTemplates.Add(TextCell11)
        RowTemplate3.CellTemplates.Add(TextCell13)
        RowTemplate3.CellTemplates.Add(TextCell14)
        RowTemplate3.CellTemplates.Add(TextCell15)
        RowTemplate3.CellTemplates.Add(TextCell18)
        RowTemplate3.CellTemplates.Add(TextCell16)
        RowTemplate3.CellTemplates.Add(TextCell17)
        RowTemplate3.CellTemplates.Add(TextCell9)
        RowTemplate3.CellTemplates.Add(TextCell10)
        RowTemplate3.CellTemplates.Add(TextCell21)
        RowTemplate3.Height = 64
        Me.ladvFinals.Templates.Add(RowTemplate1)
        Me.ladvFinals.Templates.Add(RowTemplate2)
        Me.ladvFinals.Templates.Add(RowTemplate3)
        Me.cmdMenu.ActiveBackColor = System.Drawing.Color.Black
        Me.cmdMenu.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdMenu.BackColor = System.Drawing.Color.Black
        Me.cmdMenu.BorderColor = System.Drawing.Color.Snow
        Me.cmdMenu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdMenu.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdMenu.ForeColor = System.Drawing.Color.Snow
        Me.cmdMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdMenu.Location = New System.Drawing.Point(0, 296)
        Me.cmdMenu.Size = New System.Drawing.Size(120, 24)
        Me.cmdMenu.Text = "men"
        Me.cmdMenu.TransparentImage = False
        Me.cmdBack.ActiveBackColor = System.Drawing.Color.Black
        Me.cmdBack.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdBack.BackColor = System.Drawing.Color.Black
        Me.cmdBack.BorderColor = System.Drawing.Color.Snow
        Me.cmdBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdBack.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdBack.ForeColor = System.Drawing.Color.Snow
        Me.cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBack.Location = New System.Drawing.Point(120, 296)
        Me.cmdBack.Size = New System.Drawing.Size(120, 24)
        Me.cmdBack.Text = "ba"
        Me.cmdBack.TransparentImage = False
        Me.pbxBack.Image = CType(res.GetObject("pbxBack.Image"), System.Drawing.Image)
        Me.pbxBack.Location = New System.Drawing.Point(0, 75)
        Me.pbxBack.Size = New System.Drawing.Size(240, 221)
        Me.pbxBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pnlHeader.BackColor = System.Drawing.Color.Green
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        Me.pnlNumBlock.BackColor = System.Drawing.Color.Black
        Me.pnlNumBlock.Controls.Add(Me.lblTeam1Goals)
        Me.pnlNumBlock.Controls.Add(Me.Label1)
        Me.pnlNumBlock.Controls.Add(Me.lblTeam2Goals)
        Me.pnlNumBlock.Controls.Add(Me.pnlPointInt)
        Me.pnlNumBlock.Location = New System.Drawing.Point(264, 40)
        Me.pnlNumBlock.Size = New System.Drawing.Size(164, 200)
        Me.pnlNumBlock.Visible = False
        Me.lblTeam1Goals.ActiveBackColor = System.Drawing.Color.Green
        Me.lblTeam1Goals.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTeam1Goals.DisabledForeColor = System.Drawing.Color.Snow
        Me.lblTeam1Goals.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblTeam1Goals.ForeColor = System.Drawing.Color.Snow
        Me.lblTeam1Goals.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam1Goals.Location = New System.Drawing.Point(4, 3)
        Me.lblTeam1Goals.Size = New System.Drawing.Size(72, 32)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Snow
        Me.Label1.Location = New System.Drawing.Point(72, 0)
        Me.Label1.Size = New System.Drawing.Size(16, 32)
        Me.Label1.Text = ":"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTeam2Goals.ActiveBackColor = System.Drawing.Color.Green
        Me.lblTeam2Goals.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTeam2Goals.DisabledForeColor = System.Drawing.Color.Snow
        Me.lblTeam2Goals.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblTeam2Goals.ForeColor = System.Drawing.Color.Snow
        Me.lblTeam2Goals.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.lblTeam2Goals.Location = New System.Drawing.Point(88, 3)
        Me.lblTeam2Goals.Size = New System.Drawing.Size(72, 32)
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
        Me.pnlPointInt.Location = New System.Drawing.Point(2, 38)
        Me.pnlPointInt.Size = New System.Drawing.Size(160, 160)
        Me.cmdCancel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdCancel.Image = CType(res.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Location = New System.Drawing.Point(120, 80)
        Me.cmdCancel.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx10.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx10.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx10.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx10.Image = CType(res.GetObject("ButtonEx10.Image"), System.Drawing.Image)
        Me.ButtonEx10.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx10.Location = New System.Drawing.Point(38, 116)
        Me.ButtonEx10.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx10.Text = "0"
        Me.cmdClear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdClear.Image = CType(res.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdClear.Location = New System.Drawing.Point(120, 0)
        Me.cmdClear.Size = New System.Drawing.Size(40, 40)
        Me.cmdSave.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdSave.Image = CType(res.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSave.Location = New System.Drawing.Point(120, 120)
        Me.cmdSave.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx7.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx7.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx7.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx7.Image = CType(res.GetObject("ButtonEx7.Image"), System.Drawing.Image)
        Me.ButtonEx7.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx7.Location = New System.Drawing.Point(77, 77)
        Me.ButtonEx7.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx7.Text = "9"
        Me.ButtonEx8.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx8.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx8.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx8.Image = CType(res.GetObject("ButtonEx8.Image"), System.Drawing.Image)
        Me.ButtonEx8.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx8.Location = New System.Drawing.Point(38, 77)
        Me.ButtonEx8.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx8.Text = "8"
        Me.ButtonEx9.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx9.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx9.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx9.Image = CType(res.GetObject("ButtonEx9.Image"), System.Drawing.Image)
        Me.ButtonEx9.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx9.Location = New System.Drawing.Point(-1, 77)
        Me.ButtonEx9.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx9.Text = "7"
        Me.ButtonEx4.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx4.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx4.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx4.Image = CType(res.GetObject("ButtonEx4.Image"), System.Drawing.Image)
        Me.ButtonEx4.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx4.Location = New System.Drawing.Point(77, 38)
        Me.ButtonEx4.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx4.Text = "6"
        Me.ButtonEx5.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx5.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx5.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx5.Image = CType(res.GetObject("ButtonEx5.Image"), System.Drawing.Image)
        Me.ButtonEx5.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx5.Location = New System.Drawing.Point(38, 38)
        Me.ButtonEx5.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx5.Text = "5"
        Me.ButtonEx6.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx6.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx6.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx6.Image = CType(res.GetObject("ButtonEx6.Image"), System.Drawing.Image)
        Me.ButtonEx6.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx6.Location = New System.Drawing.Point(-1, 38)
        Me.ButtonEx6.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx6.Text = "4"
        Me.ButtonEx3.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx3.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx3.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx3.Image = CType(res.GetObject("ButtonEx3.Image"), System.Drawing.Image)
        Me.ButtonEx3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx3.Location = New System.Drawing.Point(77, -1)
        Me.ButtonEx3.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx3.Text = "3"
        Me.ButtonEx2.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx2.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx2.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx2.Image = CType(res.GetObject("ButtonEx2.Image"), System.Drawing.Image)
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(38, -1)
        Me.ButtonEx2.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx2.Text = "2"
        Me.ButtonEx1.ActiveBackColor = System.Drawing.Color.Green
        Me.ButtonEx1.Font = New System.Drawing.Font("Tahoma", 26.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx1.ForeColor = System.Drawing.Color.Red
        Me.ButtonEx1.Image = CType(res.GetObject("ButtonEx1.Image"), System.Drawing.Image)
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(-1, -1)
        Me.ButtonEx1.Size = New System.Drawing.Size(40, 40)
        Me.ButtonEx1.Text = "1"
        Me.pnlSettings.BackColor = System.Drawing.Color.Green
        Me.pnlSettings.Controls.Add(Me.Panel1)
        Me.pnlSettings.Controls.Add(Me.pnlOverview)
        Me.pnlSettings.Controls.Add(Me.hr)
        Me.pnlSettings.Controls.Add(Me.lblTippSettings)
        Me.pnlSettings.Location = New System.Drawing.Point(432, 0)
        Me.pnlSettings.Size = New System.Drawing.Size(240, 296)
        Me.pnlSettings.Visible = False
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.lblScoreSettings)
        Me.Panel1.Controls.Add(Me.dtvTippSettings)
        Me.Panel1.Location = New System.Drawing.Point(0, 27)
        Me.Panel1.Size = New System.Drawing.Size(240, 91)
        Me.lblScoreSettings.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblScoreSettings.ForeColor = System.Drawing.Color.Snow
        Me.lblScoreSettings.Location = New System.Drawing.Point(4, 8)
        Me.lblScoreSettings.Size = New System.Drawing.Size(240, 20)
        Me.dtvTippSettings.BackColor = System.Drawing.Color.Snow
        Me.dtvTippSettings.ForeColor = System.Drawing.SystemColors.ControlText
        ItemTextBox1.Height = 18
        ItemTextBox1.Label = "name"
        ItemTextBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox1.Name = "txtName"
        ItemTextBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemNumeric1.Height = 18
        ItemNumeric1.Label = "Punkte Genau:"
        ItemNumeric1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemNumeric1.Minimum = CType(1, Decimal)
        ItemNumeric1.Name = "txtPtsMatch"
        ItemNumeric1.NumericValue = CType(1, Decimal)
        ItemNumeric1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemNumeric2.Height = 18
        ItemNumeric2.Label = "Punkte Tendenz"
        ItemNumeric2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemNumeric2.Minimum = CType(1, Decimal)
        ItemNumeric2.Name = "txtPtsDiff"
        ItemNumeric2.NumericValue = CType(1, Decimal)
        ItemNumeric2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.dtvTippSettings.Items.Add(ItemTextBox1)
        Me.dtvTippSettings.Items.Add(ItemNumeric1)
        Me.dtvTippSettings.Items.Add(ItemNumeric2)
        Me.dtvTippSettings.LabelWidth = 111
        Me.dtvTippSettings.Location = New System.Drawing.Point(0, 32)
        Me.dtvTippSettings.Size = New System.Drawing.Size(240, 56)
        Me.pnlOverview.BackColor = System.Drawing.Color.Black
        Me.pnlOverview.Controls.Add(Me.dtvScore)
        Me.pnlOverview.Controls.Add(Me.lblTippScore)
        Me.pnlOverview.Location = New System.Drawing.Point(0, 120)
        Me.pnlOverview.Size = New System.Drawing.Size(240, 176)
        Me.dtvScore.BackColor = System.Drawing.Color.Snow
        Me.dtvScore.Enabled = False
        Me.dtvScore.ForeColor = System.Drawing.SystemColors.ControlText
        ItemTextBox2.Height = 18
        ItemTextBox2.Label = "Vorrunde getippt:"
        ItemTextBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox2.Name = "txtStage1Count"
        ItemTextBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox3.Height = 18
        ItemTextBox3.Label = "Punkte:"
        ItemTextBox3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox3.Name = "txtStage1Pts"
        ItemTextBox3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox4.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        ItemTextBox4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox5.Height = 18
        ItemTextBox5.Label = "Endrunde getippt:"
        ItemTextBox5.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox5.Name = "txtStage2Count"
        ItemTextBox5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox6.Height = 18
        ItemTextBox6.Label = "Punkte:"
        ItemTextBox6.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ItemTextBox6.Name = "txtStage2Pts"
        ItemTextBox6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox7.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        ItemTextBox8.Height = 20
        ItemTextBox8.Label = "Gesamtpunkte:"
        ItemTextBox8.LabelFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        ItemTextBox8.Name = "txtPtsTotal"
        ItemTextBox8.TextFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular)
        Me.dtvScore.Items.Add(ItemTextBox2)
        Me.dtvScore.Items.Add(ItemTextBox3)
        Me.dtvScore.Items.Add(ItemTextBox4)
        Me.dtvScore.Items.Add(ItemTextBox5)
        Me.dtvScore.Items.Add(ItemTextBox6)
        Me.dtvScore.Items.Add(ItemTextBox7)
        Me.dtvScore.Items.Add(ItemTextBox8)
        Me.dtvScore.LabelWidth = 119
        Me.dtvScore.Location = New System.Drawing.Point(0, 32)
        Me.dtvScore.Size = New System.Drawing.Size(240, 136)
        Me.lblTippScore.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTippScore.ForeColor = System.Drawing.Color.Snow
        Me.lblTippScore.Location = New System.Drawing.Point(4, 8)
        Me.lblTippScore.Size = New System.Drawing.Size(240, 20)
        Me.hr.BackColor = System.Drawing.Color.Black
        Me.hr.Location = New System.Drawing.Point(0, 24)
        Me.hr.Size = New System.Drawing.Size(270, 2)
        Me.lblTippSettings.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblTippSettings.ForeColor = System.Drawing.Color.White
        Me.lblTippSettings.Location = New System.Drawing.Point(0, 2)
        Me.lblTippSettings.Size = New System.Drawing.Size(240, 20)
        Me.advL_MenuSys.BackColor = System.Drawing.Color.Snow
        Me.advL_MenuSys.GridColor = System.Drawing.Color.Green
        Me.advL_MenuSys.Location = New System.Drawing.Point(292, 256)
        Me.advL_MenuSys.ScrollbarWidth = 1
        Me.advL_MenuSys.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.One
        Me.advL_MenuSys.Size = New System.Drawing.Size(115, 48)
        ImageCell3.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Border = Resco.Controls.AdvancedList.BorderType.Bottom
        ImageCell3.Bounds = New System.Drawing.Rectangle(3, 3, 24, 24)
        ImageCell3.CellSource.ColumnIndex = 0
        ImageCell3.ImageList = Nothing
        ImageCell3.Name = "imgCell"
        TextCell19.AutoHeight = False
        TextCell19.Bounds = New System.Drawing.Rectangle(32, 8, -1, 20)
        TextCell19.Name = "txtCell"
        TextCell19.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        RowTemplate4.CellTemplates.Add(ImageCell3)
        RowTemplate4.CellTemplates.Add(TextCell19)
        RowTemplate4.Height = 30
        RowTemplate4.Name = "systemMenu"
        Me.advL_MenuSys.Templates.Add(RowTemplate4)
        Me.advL_MenuSys.Visible = False
        Me.ladvChoice.BackColor = System.Drawing.Color.Black
        Me.ladvChoice.GridColor = System.Drawing.Color.Green
        Me.ladvChoice.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.One
        Me.ladvChoice.Size = New System.Drawing.Size(240, 75)
        ImageCell4.AutoHeight = False
        ImageCell4.AutoTransparent = True
        ImageCell4.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        ImageCell4.ImageList = Nothing
        TextCell20.Alignment = Resco.Controls.AdvancedList.Alignment.TopRight
        TextCell20.AutoHeight = False
        TextCell20.BackColor = System.Drawing.Color.Snow
        TextCell20.Bounds = New System.Drawing.Rectangle(24, 0, -1, 24)
        TextCell20.TextFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        RowTemplate5.CellTemplates.Add(ImageCell4)
        RowTemplate5.CellTemplates.Add(TextCell20)
        RowTemplate5.Height = 24
        Me.ladvChoice.Templates.Add(RowTemplate5)
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(698, 416)
        Me.Controls.Add(Me.ladvChoice)
        Me.Controls.Add(Me.advL_MenuSys)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.pnlNumBlock)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ladvFinals)
        Me.Controls.Add(Me.pbxBack)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdMenu)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Text = "mySoccer2008"

    End Sub

End Class
