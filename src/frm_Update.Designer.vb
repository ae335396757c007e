<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Update
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents detView As Resco.Controls.DetailView.DetailView
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents cmdMenu As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdExit As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ProgressBarEx1 As OpenNETCF.Windows.Forms.ProgressBarEx
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ItemComboBox1 As Resco.Controls.DetailView.ItemComboBox = New Resco.Controls.DetailView.ItemComboBox
        Dim ItemComboBox2 As Resco.Controls.DetailView.ItemComboBox
        Dim ItemComboBox3 As Resco.Controls.DetailView.ItemComboBox
        Dim ItemTextBox1 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        ItemComboBox2 = New Resco.Controls.DetailView.ItemComboBox
        Dim ItemTextBox2 As Resco.Controls.DetailView.ItemTextBox = New Resco.Controls.DetailView.ItemTextBox
        ItemComboBox3 = New Resco.Controls.DetailView.ItemComboBox
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.ProgressBarEx1 = New OpenNETCF.Windows.Forms.ProgressBarEx
        Me.detView = New Resco.Controls.DetailView.DetailView
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.cmdMenu = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdExit = New OpenNETCF.Windows.Forms.ButtonEx
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.lblInfo)
        Me.pnlControl.Controls.Add(Me.ProgressBarEx1)
        Me.pnlControl.Controls.Add(Me.detView)
        Me.pnlControl.Controls.Add(Me.pnlHeader)
        Me.pnlControl.Size = New System.Drawing.Size(240, 296)
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(8, 112)
        Me.lblInfo.Size = New System.Drawing.Size(224, 48)
        '
        'ProgressBarEx1
        '
        Me.ProgressBarEx1.BackColor = System.Drawing.Color.Snow
        Me.ProgressBarEx1.BarColor = System.Drawing.Color.Green
        Me.ProgressBarEx1.BarGradientColor = System.Drawing.Color.White
        Me.ProgressBarEx1.BorderColor = System.Drawing.Color.Black
        Me.ProgressBarEx1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProgressBarEx1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProgressBarEx1.GradiantDrawmode = OpenNETCF.Windows.Forms.GradiantDrawMode.Horizontal
        Me.ProgressBarEx1.Location = New System.Drawing.Point(8, 168)
        Me.ProgressBarEx1.Maximum = 100
        Me.ProgressBarEx1.Minimum = 0
        Me.ProgressBarEx1.ProgressBarExStyle = OpenNETCF.Windows.Forms.ProgressBarExStyle.Frame
        Me.ProgressBarEx1.ShowPercentValueText = False
        Me.ProgressBarEx1.ShowValueText = False
        Me.ProgressBarEx1.Size = New System.Drawing.Size(224, 23)
        Me.ProgressBarEx1.Step = 0
        Me.ProgressBarEx1.Text = "0%"
        Me.ProgressBarEx1.Value = 0
        Me.ProgressBarEx1.Visible = False
        '
        'detView
        '
        Me.detView.ForeColor = System.Drawing.SystemColors.ControlText
        ItemComboBox1.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        ItemComboBox1.Height = 18
        ItemComboBox1.Label = "Aktion:"
        ItemComboBox1.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox1.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox1.Name = "cbxAction"
        ItemComboBox1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox1.Height = 6
        ItemTextBox1.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        ItemComboBox2.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        ItemComboBox2.Height = 18
        ItemComboBox2.Label = "Speicherort:"
        ItemComboBox2.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox2.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox2.Name = "cbxLocation"
        ItemComboBox2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemTextBox2.Height = 6
        ItemTextBox2.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        ItemComboBox3.DropDownStyle = Resco.Controls.DetailView.RescoComboBoxStyle.DropDownList
        ItemComboBox3.Height = 18
        ItemComboBox3.Label = "Datei auswählen:"
        ItemComboBox3.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        ItemComboBox3.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ItemComboBox3.Name = "cbxFiles"
        ItemComboBox3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.detView.Items.Add(ItemComboBox1)
        Me.detView.Items.Add(ItemTextBox1)
        Me.detView.Items.Add(ItemComboBox2)
        Me.detView.Items.Add(ItemTextBox2)
        Me.detView.Items.Add(ItemComboBox3)
        Me.detView.LabelWidth = 73
        Me.detView.Location = New System.Drawing.Point(0, 32)
        Me.detView.Size = New System.Drawing.Size(240, 72)
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Green
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Size = New System.Drawing.Size(240, 24)
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.Snow
        Me.lblHeader.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdMenu
        '
        Me.cmdMenu.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdMenu.BackColor = System.Drawing.Color.Black
        Me.cmdMenu.BorderColor = System.Drawing.Color.White
        Me.cmdMenu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdMenu.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdMenu.ForeColor = System.Drawing.Color.Snow
        Me.cmdMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdMenu.Location = New System.Drawing.Point(0, 296)
        Me.cmdMenu.Size = New System.Drawing.Size(120, 24)
        Me.cmdMenu.Text = "men"
        Me.cmdMenu.TransparentImage = False
        '
        'cmdExit
        '
        Me.cmdExit.ActiveForeColor = System.Drawing.Color.Green
        Me.cmdExit.BackColor = System.Drawing.Color.Black
        Me.cmdExit.BorderColor = System.Drawing.Color.White
        Me.cmdExit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdExit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdExit.ForeColor = System.Drawing.Color.Snow
        Me.cmdExit.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdExit.Location = New System.Drawing.Point(120, 296)
        Me.cmdExit.Size = New System.Drawing.Size(120, 24)
        Me.cmdExit.Text = "ex"
        Me.cmdExit.TransparentImage = False
        '
        'frm_Update
        '
        Me.ClientSize = New System.Drawing.Size(330, 369)
        Me.Controls.Add(Me.cmdMenu)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.pnlControl)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Shop2Go"

    End Sub

End Class
