<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Finals
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents limgFlags As System.Windows.Forms.ImageList
    Friend WithEvents cmdBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdMenu As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents ladvFinals As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents pbxBack As System.Windows.Forms.PictureBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RowTemplate1 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim ImageCell1 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell1 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell2 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell3 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell4 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell5 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim ImageCell2 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim TextCell6 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim TextCell7 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Finals))
        Me.limgFlags = New System.Windows.Forms.ImageList
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ladvFinals = New Resco.Controls.AdvancedList.AdvancedList
        Me.cmdMenu = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdBack = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pbxBack = New System.Windows.Forms.PictureBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        '
        'limgFlags
        '
        Me.limgFlags.ImageSize = New System.Drawing.Size(16, 12)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(0, 2)
        Me.lblHeader.Size = New System.Drawing.Size(240, 20)
        '
        'ladvFinals
        '
        Me.ladvFinals.BackColor = System.Drawing.Color.Snow
        Me.ladvFinals.Border = false
        Me.ladvFinals.GridColor = System.Drawing.Color.Green
        Me.ladvFinals.Location = New System.Drawing.Point(0, 26)
        Me.ladvFinals.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.FullRowClickSelect
        Me.ladvFinals.Size = New System.Drawing.Size(240, 264)
        ImageCell1.AutoHeight = false
        ImageCell1.Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 2, 16, 12)
        ImageCell1.ImageList = Me.limgFlags
        ImageCell1.Name = "fldFlagTeam1"
        TextCell1.Alignment = Resco.Controls.AdvancedList.Alignment.TopRight
        TextCell1.AutoHeight = false
        TextCell1.Bounds = New System.Drawing.Rectangle(16, 0, 73, 16)
        TextCell1.Name = "fldTeam1ID"
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell2.Alignment = Resco.Controls.AdvancedList.Alignment.TopCenter
        TextCell2.AutoHeight = false
        TextCell2.Bounds = New System.Drawing.Rectangle(87, 0, 25, 16)
        TextCell2.Name = "fldTeam1Goals"
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell3.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        TextCell3.AutoHeight = false
        TextCell3.Bounds = New System.Drawing.Rectangle(112, 0, 6, 16)
        TextCell3.CellSource.ConstantData = ":"
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell4.Alignment = Resco.Controls.AdvancedList.Alignment.TopRight
        TextCell4.AutoHeight = false
        TextCell4.Bounds = New System.Drawing.Rectangle(118, 0, 25, 16)
        TextCell4.Name = "fldTeam2Goals"
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell5.Alignment = Resco.Controls.AdvancedList.Alignment.TopCenter
        TextCell5.AutoHeight = false
        TextCell5.Bounds = New System.Drawing.Rectangle(143, 0, 81, 16)
        TextCell5.Name = "fldTeam2ID"
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell2.AutoHeight = false
        ImageCell2.Border = Resco.Controls.AdvancedList.BorderType.SingleBorder
        ImageCell2.Bounds = New System.Drawing.Rectangle(224, 2, 16, 12)
        ImageCell2.ImageList = Me.limgFlags
        ImageCell2.Name = "fldFlagTeam2"
        TextCell6.Alignment = Resco.Controls.AdvancedList.Alignment.TopLeft
        TextCell6.AutoHeight = false
        TextCell6.Bounds = New System.Drawing.Rectangle(0, 16, -1, 16)
        TextCell6.Name = "fldStadiumDate"
        TextCell6.TextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        TextCell7.AutoHeight = false
        TextCell7.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell7.Name = "fldGameID"
        RowTemplate1.CellTemplates.Add(ImageCell1)
        RowTemplate1.CellTemplates.Add(TextCell1)
        RowTemplate1.CellTemplates.Add(TextCell2)
        RowTemplate1.CellTemplates.Add(TextCell3)
        RowTemplate1.CellTemplates.Add(TextCell4)
        RowTemplate1.CellTemplates.Add(TextCell5)
        RowTemplate1.CellTemplates.Add(ImageCell2)
        RowTemplate1.CellTemplates.Add(TextCell6)
        RowTemplate1.CellTemplates.Add(TextCell7)
        RowTemplate1.Height = 32
        Me.ladvFinals.Templates.Add(RowTemplate1)
        '
        'cmdMenu
        '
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
        Me.cmdMenu.TransparentImage = false
        Me.cmdMenu.Visible = false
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
        Me.cmdBack.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBack.Location = New System.Drawing.Point(0, 296)
        Me.cmdBack.Size = New System.Drawing.Size(240, 24)
        Me.cmdBack.Text = "ba"
        Me.cmdBack.TransparentImage = false
        '
        'pbxBack
        '
        Me.pbxBack.Image = CType(resources.GetObject("pbxBack.Image"), System.Drawing.Image)
        Me.pbxBack.Location = New System.Drawing.Point(0, 24)
        Me.pbxBack.Size = New System.Drawing.Size(240, 272)
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Green
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'frm_Finals
        '
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(346, 352)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ladvFinals)
        Me.Controls.Add(Me.pbxBack)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdMenu)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Text = "mySoccer2008"

    End Sub
End Class
