' Shows the program's license state and version, and lets an unregistered user enter a license
' key. Load lays out the form from License.REGISTERED and picks the toolbar. A toolbar button sets
' DialogResult, which closes the form and raises Closing. Closing then checks any entered key with
' License before it lets the form close. Giving the key field focus turns SIPmain on, and each
' close path that ends the dialog turns it off.
Partial Public Class frm_Info

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frm_Info_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim LicenseText, VersNr() As String
        ' Registered users see the owner name higher up at y 24 with key entry hidden;
        ' unregistered users get it at y 59, below the shown key field.
        If License.REGISTERED Then
            lblOwnerName.Location = New Point(8, 24)
            lblLicenseInfo.Text = clsLang.getMessage("lbl_Registered")
            lblOwnerName.ForeColor = Color.Black
            lblOwnerName.Text = License.OWNER_NAME
            lblLicenseKey.Visible = False
            dtvLicenseKey.Visible = False
        Else
            lblOwnerName.Location = New Point(8, 59)

            lblLicenseKey.Visible = True
            dtvLicenseKey.Visible = True
            lblLicenseInfo.Text = clsLang.getMessage("lbl_FillLicense")
            ' An empty owner name is flagged in red with a message instead of a blank label.
            If License.OWNER_NAME = "" Then
                lblOwnerName.ForeColor = Color.Red
                lblOwnerName.Text = clsLang.getMessage("msg_NoOwnerName")
            Else
                lblOwnerName.ForeColor = Color.Black
                lblOwnerName.Text = License.OWNER_NAME
            End If
            lblLicenseKey.Text = clsLang.getMessage("lbl_LicenseKey")
        End If
        LicenseText = System.Reflection.Assembly.GetExecutingAssembly().FullName
        VersNr = LicenseText.Split(CChar(","))
        lblVersNr.Text = VersNr(1) & " " & System.Globalization.CultureInfo.CurrentCulture.ToString
        If License.REGISTERED Then
            MakeToolbar(tbarMain, tbarType.choice)
        Else
            MakeToolbar(tbarMain, tbarType.dialog)
        End If

        'Make logo-picturebox transparent
        pbxLogo.Image = FakeTransparency(pbxLogo.Image, Me.BackColor)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns the soft input panel on only when a key field item takes focus.
    ''' </summary>
    Private Sub dtvLicenseKey_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.DetailView.ItemEventArgs) Handles dtvLicenseKey.ItemGotFocus
        If Not SIPmain.Enabled Then SIPmain.Enabled = True
    End Sub
    Private Sub frm_Info_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancel closes at once without touching the license.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            If SIPmain.Enabled Then SIPmain.Enabled = False
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Any typed key replaces the current registration: UnRegister runs first, then Register
        ' with the new text.
        If dtvLicenseKey.Items.Item("dtvtxtLicenseKey").Text <> "" Then
            License.UnRegister()
            If Not License.Register(dtvLicenseKey.Items.Item("dtvtxtLicenseKey").Text) Then
                MessageBox.Show(clsLang.getMessage("msgErr_WrongLicense"), clsLang.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' A rejected key keeps the form open, brings the info panel forward and selects
                ' the whole key so retyping replaces it.
                e.Cancel = True
                pnlInfo.BringToFront()
                dtvLicenseKey.Items.Item("dtvtxtLicenseKey").SetFocus()
                CType(dtvLicenseKey.Items.Item("dtvtxtLicenseKey"), Resco.Controls.DetailView.ItemTextBox).SelectionStart = 0
                CType(dtvLicenseKey.Items.Item("dtvtxtLicenseKey"), Resco.Controls.DetailView.ItemTextBox).SelectionLength = dtvLicenseKey.Items.Item("dtvtxtLicenseKey").Text.Length
            Else
                If SIPmain.Enabled Then SIPmain.Enabled = False
            End If
        Else
            ' An empty key only blocks closing when no license exists; a registered user can close
            ' and keep the current one.
            If Not License.REGISTERED Then
                MessageBox.Show(clsLang.getMessage("msgErr_NoLicenseKey"), clsLang.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                dtvLicenseKey.Items.Item("dtvtxtLicenseKey").SetFocus()
                e.Cancel = True
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        ' Only buttons 0 and 1 act; any other index leaves DialogResult unchanged and the form
        ' open.
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0 'Annuleren - not registered and details filled
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 1 'OK - not registered and details filled
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case Else
        End Select
    End Sub
    Private Sub SIP_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SIPmain.EnabledChanged
        'We're going to use SIP only in this form and in frmTee
        'When SIP appears on screen the screen is resized and makes color changing very,
        'very slow. That's why we don't use, or hide it everywhere in other forms.
    End Sub
End Class
