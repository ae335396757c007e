Partial Public Class frm_Cups
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Friend WithEvents cmdBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents detView As Resco.Controls.DetailView.DetailView
    Friend WithEvents ladvCups As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdLoad As OpenNETCF.Windows.Forms.ButtonEx

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim item1 As Resco.Controls.DetailView.ItemComboBox = New Resco.Controls.DetailView.ItemComboBox
        Dim template1 As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate
        Dim imageCell1 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim textCell1 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell2 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell3 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell4 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell5 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell6 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell7 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imageCell2 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim textCell8 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imageCell3 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim textCell9 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim imageCell4 As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell
        Dim textCell10 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Dim textCell11 As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell
        Me.cmdBack = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.cmdLoad = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.detView = New Resco.Controls.DetailView.DetailView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.ladvCups = New Resco.Controls.AdvancedList.AdvancedList()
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
        Me.cmdBack.Location = New System.Drawing.Point(120, 296)
        Me.cmdBack.Size = New System.Drawing.Size(120, 24)
        Me.cmdBack.Text = "ba"
        Me.cmdBack.TransparentImage = False
        '
        'cmdLoad
        '
        Me.cmdLoad.ActiveBackColor = System.Drawing.Color.Black
        Me.cmdLoad.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdLoad.BackColor = System.Drawing.Color.Black
        Me.cmdLoad.BorderColor = System.Drawing.Color.Snow
        Me.cmdLoad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdLoad.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdLoad.ForeColor = System.Drawing.Color.Snow
        Me.cmdLoad.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLoad.Location = New System.Drawing.Point(0, 296)
        Me.cmdLoad.Size = New System.Drawing.Size(120, 24)
        Me.cmdLoad.Text = "lo"
        '
        'detView
        '
        Me.detView.ForeColor = System.Drawing.SystemColors.ControlText
        item1.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        item1.Height = 20
        item1.Label = "Meisterschaften:"
        item1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        item1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        item1.LabelHeight = 16
        item1.Name = "cbxCup"
        item1.Style = Resco.Controls.DetailView.RescoItemStyle.Frame
        item1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detView.Items.Add(item1)
        Me.detView.LabelWidth = 103
        Me.detView.Location = New System.Drawing.Point(0, 32)
        Me.detView.Size = New System.Drawing.Size(240, 208)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Green
        Me.Panel1.Controls.Add(Me.lblHeader)
        Me.Panel1.Size = New System.Drawing.Size(240, 32)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.Snow
        Me.lblHeader.Location = New System.Drawing.Point(10, 6)
        Me.lblHeader.Size = New System.Drawing.Size(220, 20)
        '
        'ladvCups
        '
        Me.ladvCups.BackColor = System.Drawing.Color.Green
        Me.ladvCups.Border = False
        Me.ladvCups.GridColor = System.Drawing.Color.Black
        Me.ladvCups.Location = New System.Drawing.Point(2, 34)
        Me.ladvCups.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.FullRowSelect
        Me.ladvCups.Size = New System.Drawing.Size(236, 260)
        imageCell1.AutoHeight = False
        imageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        imageCell1.ImageList = Nothing
        imageCell1.Name = "imgSelect"
        textCell1.Alignment = Resco.Controls.AdvancedList.Alignment.MiddleLeft
        textCell1.AutoHeight = False
        textCell1.Bounds = New System.Drawing.Rectangle(24, 0, -1, 24)
        textCell1.Name = "txtCupTitle"
        textCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        textCell2.AutoHeight = False
        textCell2.Bounds = New System.Drawing.Rectangle(24, 24, 80, 16)
        textCell2.Name = "lblCountry"
        textCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        textCell3.AutoHeight = False
        textCell3.Bounds = New System.Drawing.Rectangle(104, 24, -1, 16)
        textCell3.Name = "txtCountry"
        textCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        textCell4.AutoHeight = False
        textCell4.Bounds = New System.Drawing.Rectangle(24, 40, 80, 16)
        textCell4.Name = "lblStart"
        textCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        textCell5.AutoHeight = False
        textCell5.Bounds = New System.Drawing.Rectangle(104, 40, -1, 16)
        textCell5.Name = "txtStart"
        textCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        textCell6.AutoHeight = False
        textCell6.Bounds = New System.Drawing.Rectangle(24, 56, 80, 16)
        textCell6.Name = "lblEnds"
        textCell6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        textCell7.AutoHeight = False
        textCell7.Bounds = New System.Drawing.Rectangle(104, 56, -1, 16)
        textCell7.Name = "txtEnds"
        textCell7.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        imageCell2.AutoHeight = False
        imageCell2.AutoTransparent = True
        imageCell2.Bounds = New System.Drawing.Rectangle(24, 72, 16, 16)
        imageCell2.ImageList = Nothing
        imageCell2.Name = "imgFirst"
        textCell8.AutoHeight = False
        textCell8.Bounds = New System.Drawing.Rectangle(40, 72, -1, 16)
        textCell8.Name = "txtFirst"
        textCell8.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        imageCell3.AutoHeight = False
        imageCell3.AutoTransparent = True
        imageCell3.Bounds = New System.Drawing.Rectangle(40, 88, 16, 16)
        imageCell3.ImageList = Nothing
        imageCell3.Name = "imgSec"
        textCell9.AutoHeight = False
        textCell9.Bounds = New System.Drawing.Rectangle(56, 88, -1, 16)
        textCell9.Name = "txtSec"
        textCell9.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        imageCell4.AutoHeight = False
        imageCell4.AutoTransparent = True
        imageCell4.Bounds = New System.Drawing.Rectangle(56, 104, 16, 16)
        imageCell4.ImageList = Nothing
        imageCell4.Name = "imgThird"
        textCell10.AutoHeight = False
        textCell10.Bounds = New System.Drawing.Rectangle(72, 104, -1, 16)
        textCell10.Name = "txtThird"
        textCell10.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        textCell11.AutoHeight = False
        textCell11.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        textCell11.Name = "txtCupID"
        template1.CellTemplates.Add(imageCell1)
        template1.CellTemplates.Add(textCell1)
        template1.CellTemplates.Add(textCell2)
        template1.CellTemplates.Add(textCell3)
        template1.CellTemplates.Add(textCell4)
        template1.CellTemplates.Add(textCell5)
        template1.CellTemplates.Add(textCell6)
        template1.CellTemplates.Add(textCell7)
        template1.CellTemplates.Add(imageCell2)
        template1.CellTemplates.Add(textCell8)
        template1.CellTemplates.Add(imageCell3)
        template1.CellTemplates.Add(textCell9)
        template1.CellTemplates.Add(imageCell4)
        template1.CellTemplates.Add(textCell10)
        template1.CellTemplates.Add(textCell11)
        template1.Height = 120
        template1.Name = "tmplCups"
        Me.ladvCups.Templates.Add(template1)
        '
        'frm_Cups
        '
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(570, 344)
        Me.Controls.Add(Me.ladvCups)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.detView)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdLoad)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Text = "frm_Cups"

    End Sub

End Class
