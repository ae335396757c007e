Partial Class frm_Overview
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    'Die Dispose-Methode des Formulars zum Bereinigen der Komponentenliste überschreiben.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents cmdBack As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ladvCups As Resco.Controls.AdvancedList.AdvancedList
    Friend WithEvents lbl_GamesOverview As System.Windows.Forms.Label
    Friend WithEvents lbl_FirstRound As System.Windows.Forms.Label
    Friend WithEvents lbl_SecondRound As System.Windows.Forms.Label
    Friend WithEvents lbl_TotalGames As System.Windows.Forms.Label
    Friend WithEvents prgrBarFirstRound As OpenNETCF.Windows.Forms.ProgressBarEx
    Friend WithEvents prgrBarLastRound As OpenNETCF.Windows.Forms.ProgressBarEx
    Friend WithEvents prgrBarTotal As OpenNETCF.Windows.Forms.ProgressBarEx
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim tmplCups As Resco.Controls.AdvancedList.RowTemplate = New Resco.Controls.AdvancedList.RowTemplate()
        Dim imgSelect As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell()
        Dim txtCupTitle As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim lblCountry As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim txtCountry As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim lblStart As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim txtStart As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim lblEnds As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim txtEnds As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim imgFirst As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell()
        Dim txtFirst As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim imgSec As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell()
        Dim txtSec As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim imgThird As Resco.Controls.AdvancedList.ImageCell = New Resco.Controls.AdvancedList.ImageCell()
        Dim txtThird As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Dim txtCupID As Resco.Controls.AdvancedList.TextCell = New Resco.Controls.AdvancedList.TextCell()
        Me.cmdBack = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.ladvCups = New Resco.Controls.AdvancedList.AdvancedList()
        Me.lbl_GamesOverview = New System.Windows.Forms.Label()
        Me.lbl_FirstRound = New System.Windows.Forms.Label()
        Me.prgrBarFirstRound = New OpenNETCF.Windows.Forms.ProgressBarEx()
        Me.prgrBarLastRound = New OpenNETCF.Windows.Forms.ProgressBarEx()
        Me.lbl_SecondRound = New System.Windows.Forms.Label()
        Me.prgrBarTotal = New OpenNETCF.Windows.Forms.ProgressBarEx()
        Me.lbl_TotalGames = New System.Windows.Forms.Label()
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
        Me.cmdBack.TransparentImage = False
        '
        'ladvCups
        '
        Me.ladvCups.BackColor = System.Drawing.Color.Green
        Me.ladvCups.Border = False
        Me.ladvCups.GridColor = System.Drawing.Color.Black
        Me.ladvCups.Location = New System.Drawing.Point(2, 1)
        Me.ladvCups.SelectionMode = Resco.Controls.AdvancedList.SelectionMode.FullRow
        Me.ladvCups.Size = New System.Drawing.Size(236, 122)
        imgSelect.AutoHeight = False
        imgSelect.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        imgSelect.ImageList = Nothing
        imgSelect.Name = "imgSelect"
        txtCupTitle.Alignment = Resco.Controls.AdvancedList.Alignment.MiddleCenter
        txtCupTitle.AutoHeight = False
        txtCupTitle.Bounds = New System.Drawing.Rectangle(24, 0, -1, 24)
        txtCupTitle.Name = "txtCupTitle"
        txtCupTitle.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        lblCountry.AutoHeight = False
        lblCountry.Bounds = New System.Drawing.Rectangle(24, 24, 80, 16)
        lblCountry.Name = "lblCountry"
        lblCountry.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        txtCountry.AutoHeight = False
        txtCountry.Bounds = New System.Drawing.Rectangle(104, 24, -1, 16)
        txtCountry.Name = "txtCountry"
        txtCountry.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        lblStart.AutoHeight = False
        lblStart.Bounds = New System.Drawing.Rectangle(24, 40, 80, 16)
        lblStart.Name = "lblStart"
        lblStart.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        txtStart.AutoHeight = False
        txtStart.Bounds = New System.Drawing.Rectangle(104, 40, -1, 16)
        txtStart.Name = "txtStart"
        txtStart.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        lblEnds.AutoHeight = False
        lblEnds.Bounds = New System.Drawing.Rectangle(24, 56, 80, 16)
        lblEnds.Name = "lblEnds"
        lblEnds.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        txtEnds.AutoHeight = False
        txtEnds.Bounds = New System.Drawing.Rectangle(104, 56, -1, 16)
        txtEnds.Name = "txtEnds"
        txtEnds.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        imgFirst.AutoHeight = False
        imgFirst.AutoTransparent = True
        imgFirst.Bounds = New System.Drawing.Rectangle(24, 72, 16, 16)
        imgFirst.ImageList = Nothing
        imgFirst.Name = "imgFirst"
        txtFirst.AutoHeight = False
        txtFirst.Bounds = New System.Drawing.Rectangle(40, 72, -1, 16)
        txtFirst.Name = "txtFirst"
        txtFirst.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        imgSec.AutoHeight = False
        imgSec.AutoTransparent = True
        imgSec.Bounds = New System.Drawing.Rectangle(40, 88, 16, 16)
        imgSec.ImageList = Nothing
        imgSec.Name = "imgSec"
        txtSec.AutoHeight = False
        txtSec.Bounds = New System.Drawing.Rectangle(56, 88, -1, 16)
        txtSec.Name = "txtSec"
        txtSec.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        imgThird.AutoHeight = False
        imgThird.AutoTransparent = True
        imgThird.Bounds = New System.Drawing.Rectangle(56, 104, 16, 16)
        imgThird.ImageList = Nothing
        imgThird.Name = "imgThird"
        txtThird.AutoHeight = False
        txtThird.Bounds = New System.Drawing.Rectangle(72, 104, -1, 16)
        txtThird.Name = "txtThird"
        txtThird.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        txtCupID.AutoHeight = False
        txtCupID.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        txtCupID.Name = "txtCupID"
        tmplCups.CellTemplates.Add(imgSelect)
        tmplCups.CellTemplates.Add(txtCupTitle)
        tmplCups.CellTemplates.Add(lblCountry)
        tmplCups.CellTemplates.Add(txtCountry)
        tmplCups.CellTemplates.Add(lblStart)
        tmplCups.CellTemplates.Add(txtStart)
        tmplCups.CellTemplates.Add(lblEnds)
        tmplCups.CellTemplates.Add(txtEnds)
        tmplCups.CellTemplates.Add(imgFirst)
        tmplCups.CellTemplates.Add(txtFirst)
        tmplCups.CellTemplates.Add(imgSec)
        tmplCups.CellTemplates.Add(txtSec)
        tmplCups.CellTemplates.Add(imgThird)
        tmplCups.CellTemplates.Add(txtThird)
        tmplCups.CellTemplates.Add(txtCupID)
        tmplCups.Height = 120
        tmplCups.Name = "tmplCups"
        Me.ladvCups.Templates.Add(tmplCups)
        '
        'lbl_GamesOverview
        '
        Me.lbl_GamesOverview.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lbl_GamesOverview.Location = New System.Drawing.Point(8, 128)
        Me.lbl_GamesOverview.Size = New System.Drawing.Size(232, 20)
        '
        'lbl_FirstRound
        '
        Me.lbl_FirstRound.Location = New System.Drawing.Point(8, 152)
        Me.lbl_FirstRound.Size = New System.Drawing.Size(232, 20)
        '
        'prgrBarFirstRound
        '
        Me.prgrBarFirstRound.BackColor = System.Drawing.Color.Snow
        Me.prgrBarFirstRound.BarColor = System.Drawing.Color.Green
        Me.prgrBarFirstRound.BarGradientColor = System.Drawing.Color.White
        Me.prgrBarFirstRound.BorderColor = System.Drawing.Color.Black
        Me.prgrBarFirstRound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.prgrBarFirstRound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.prgrBarFirstRound.GradiantDrawmode = OpenNETCF.Windows.Forms.GradiantDrawMode.HorizontalGradiantFromLeft
        Me.prgrBarFirstRound.Location = New System.Drawing.Point(8, 173)
        Me.prgrBarFirstRound.Maximum = 10
        Me.prgrBarFirstRound.Minimum = 0
        Me.prgrBarFirstRound.ProgressBarExStyle = OpenNETCF.Windows.Forms.ProgressBarExStyle.PercentOnly
        Me.prgrBarFirstRound.ShowPercentValueText = False
        Me.prgrBarFirstRound.ShowValueText = False
        Me.prgrBarFirstRound.Size = New System.Drawing.Size(216, 23)
        Me.prgrBarFirstRound.Step = 0
        Me.prgrBarFirstRound.Text = "0%"
        Me.prgrBarFirstRound.Value = 0
        '
        'prgrBarLastRound
        '
        Me.prgrBarLastRound.BackColor = System.Drawing.Color.Snow
        Me.prgrBarLastRound.BarColor = System.Drawing.Color.Green
        Me.prgrBarLastRound.BarGradientColor = System.Drawing.Color.White
        Me.prgrBarLastRound.BorderColor = System.Drawing.Color.Black
        Me.prgrBarLastRound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.prgrBarLastRound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.prgrBarLastRound.GradiantDrawmode = OpenNETCF.Windows.Forms.GradiantDrawMode.HorizontalGradiantFromLeft
        Me.prgrBarLastRound.Location = New System.Drawing.Point(8, 221)
        Me.prgrBarLastRound.Maximum = 10
        Me.prgrBarLastRound.Minimum = 0
        Me.prgrBarLastRound.ProgressBarExStyle = OpenNETCF.Windows.Forms.ProgressBarExStyle.PercentOnly
        Me.prgrBarLastRound.ShowPercentValueText = False
        Me.prgrBarLastRound.ShowValueText = False
        Me.prgrBarLastRound.Size = New System.Drawing.Size(216, 23)
        Me.prgrBarLastRound.Step = 0
        Me.prgrBarLastRound.Text = "0%"
        Me.prgrBarLastRound.Value = 0
        '
        'lbl_SecondRound
        '
        Me.lbl_SecondRound.Location = New System.Drawing.Point(8, 200)
        Me.lbl_SecondRound.Size = New System.Drawing.Size(232, 20)
        '
        'prgrBarTotal
        '
        Me.prgrBarTotal.BackColor = System.Drawing.Color.Snow
        Me.prgrBarTotal.BarColor = System.Drawing.Color.Green
        Me.prgrBarTotal.BarGradientColor = System.Drawing.Color.White
        Me.prgrBarTotal.BorderColor = System.Drawing.Color.Black
        Me.prgrBarTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.prgrBarTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.prgrBarTotal.GradiantDrawmode = OpenNETCF.Windows.Forms.GradiantDrawMode.HorizontalGradiantFromLeft
        Me.prgrBarTotal.Location = New System.Drawing.Point(8, 270)
        Me.prgrBarTotal.Maximum = 10
        Me.prgrBarTotal.Minimum = 0
        Me.prgrBarTotal.ProgressBarExStyle = OpenNETCF.Windows.Forms.ProgressBarExStyle.PercentOnly
        Me.prgrBarTotal.ShowPercentValueText = False
        Me.prgrBarTotal.ShowValueText = False
        Me.prgrBarTotal.Size = New System.Drawing.Size(216, 23)
        Me.prgrBarTotal.Step = 0
        Me.prgrBarTotal.Text = "0%"
        Me.prgrBarTotal.Value = 0
        '
        'lbl_TotalGames
        '
        Me.lbl_TotalGames.Location = New System.Drawing.Point(8, 250)
        Me.lbl_TotalGames.Size = New System.Drawing.Size(232, 20)
        '
        'frm_Overview
        '
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(570, 344)
        Me.Controls.Add(Me.prgrBarTotal)
        Me.Controls.Add(Me.lbl_TotalGames)
        Me.Controls.Add(Me.prgrBarLastRound)
        Me.Controls.Add(Me.lbl_SecondRound)
        Me.Controls.Add(Me.prgrBarFirstRound)
        Me.Controls.Add(Me.lbl_FirstRound)
        Me.Controls.Add(Me.lbl_GamesOverview)
        Me.Controls.Add(Me.ladvCups)
        Me.Controls.Add(Me.cmdBack)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Text = "frm_Cups"

    End Sub

#End Region

End Class
