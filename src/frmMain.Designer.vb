<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.grpBeregne = New System.Windows.Forms.GroupBox()
        Me.txtBankNummer = New System.Windows.Forms.TextBox()
        Me.lblBankNummer = New System.Windows.Forms.Label()
        Me.cboFodselsnummer = New System.Windows.Forms.ComboBox()
        Me.rbOrganisasjonsnummer = New System.Windows.Forms.RadioButton()
        Me.rbFodselsnummer = New System.Windows.Forms.RadioButton()
        Me.rbBankkontonummer = New System.Windows.Forms.RadioButton()
        Me.txtResult1 = New System.Windows.Forms.TextBox()
        Me.txtResult2 = New System.Windows.Forms.TextBox()
        Me.lblResult1 = New System.Windows.Forms.Label()
        Me.lblResult2 = New System.Windows.Forms.Label()
        Me.panelFodselsnummer = New System.Windows.Forms.Panel()
        Me.dtpTil = New System.Windows.Forms.DateTimePicker()
        Me.dtpFra = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboKjonn = New System.Windows.Forms.ComboBox()
        Me.txtAntall = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBeregne = New System.Windows.Forms.Button()
        Me.txtSjekkOmGyldig = New System.Windows.Forms.TextBox()
        Me.btnSjekkOmGyldig = New System.Windows.Forms.Button()
        Me.txtSjekkResultat = New System.Windows.Forms.TextBox()
        Me.btnAvslutt = New System.Windows.Forms.Button()
        Me.grpSjekke = New System.Windows.Forms.GroupBox()
        Me.rbSjekkAlle = New System.Windows.Forms.RadioButton()
        Me.rbSjekkOrgNr = New System.Windows.Forms.RadioButton()
        Me.rbSjekkBankKontoNr = New System.Windows.Forms.RadioButton()
        Me.rbSjekkFodselsNr = New System.Windows.Forms.RadioButton()
        Me.lblBeregner = New System.Windows.Forms.Label()
        Me.panelBeregne = New System.Windows.Forms.Panel()
        Me.btnBeregneFelter = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpBeregne.SuspendLayout()
        Me.panelFodselsnummer.SuspendLayout()
        Me.grpSjekke.SuspendLayout()
        Me.panelBeregne.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBeregne
        '
        Me.grpBeregne.Controls.Add(Me.txtBankNummer)
        Me.grpBeregne.Controls.Add(Me.lblBankNummer)
        Me.grpBeregne.Controls.Add(Me.cboFodselsnummer)
        Me.grpBeregne.Controls.Add(Me.rbOrganisasjonsnummer)
        Me.grpBeregne.Controls.Add(Me.rbFodselsnummer)
        Me.grpBeregne.Controls.Add(Me.rbBankkontonummer)
        Me.grpBeregne.Location = New System.Drawing.Point(15, 10)
        Me.grpBeregne.Name = "grpBeregne"
        Me.grpBeregne.Size = New System.Drawing.Size(184, 145)
        Me.grpBeregne.TabIndex = 0
        Me.grpBeregne.TabStop = False
        Me.grpBeregne.Text = "Beregne:"
        '
        'txtBankNummer
        '
        Me.txtBankNummer.Location = New System.Drawing.Point(136, 91)
        Me.txtBankNummer.MaxLength = 4
        Me.txtBankNummer.Name = "txtBankNummer"
        Me.txtBankNummer.Size = New System.Drawing.Size(42, 20)
        Me.txtBankNummer.TabIndex = 4
        '
        'lblBankNummer
        '
        Me.lblBankNummer.AutoSize = True
        Me.lblBankNummer.Location = New System.Drawing.Point(24, 95)
        Me.lblBankNummer.Name = "lblBankNummer"
        Me.lblBankNummer.Size = New System.Drawing.Size(106, 13)
        Me.lblBankNummer.TabIndex = 4
        Me.lblBankNummer.Text = "Bankregisternummer:"
        '
        'cboFodselsnummer
        '
        Me.cboFodselsnummer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFodselsnummer.FormattingEnabled = True
        Me.cboFodselsnummer.Items.AddRange(New Object() {"Vanlig fødselsnummer", "D-nummer", "FH-nummer", "H-nummer"})
        Me.cboFodselsnummer.Location = New System.Drawing.Point(27, 42)
        Me.cboFodselsnummer.Name = "cboFodselsnummer"
        Me.cboFodselsnummer.Size = New System.Drawing.Size(151, 21)
        Me.cboFodselsnummer.TabIndex = 2
        '
        'rbOrganisasjonsnummer
        '
        Me.rbOrganisasjonsnummer.AutoSize = True
        Me.rbOrganisasjonsnummer.Location = New System.Drawing.Point(6, 117)
        Me.rbOrganisasjonsnummer.Name = "rbOrganisasjonsnummer"
        Me.rbOrganisasjonsnummer.Size = New System.Drawing.Size(128, 17)
        Me.rbOrganisasjonsnummer.TabIndex = 5
        Me.rbOrganisasjonsnummer.TabStop = True
        Me.rbOrganisasjonsnummer.Text = "Organisasjonsnummer"
        Me.rbOrganisasjonsnummer.UseVisualStyleBackColor = True
        '
        'rbFodselsnummer
        '
        Me.rbFodselsnummer.AutoSize = True
        Me.rbFodselsnummer.Location = New System.Drawing.Point(6, 19)
        Me.rbFodselsnummer.Name = "rbFodselsnummer"
        Me.rbFodselsnummer.Size = New System.Drawing.Size(153, 17)
        Me.rbFodselsnummer.TabIndex = 1
        Me.rbFodselsnummer.TabStop = True
        Me.rbFodselsnummer.Text = "Fødselsnummer (velg type):"
        Me.rbFodselsnummer.UseVisualStyleBackColor = True
        '
        'rbBankkontonummer
        '
        Me.rbBankkontonummer.AutoSize = True
        Me.rbBankkontonummer.Location = New System.Drawing.Point(6, 69)
        Me.rbBankkontonummer.Name = "rbBankkontonummer"
        Me.rbBankkontonummer.Size = New System.Drawing.Size(114, 17)
        Me.rbBankkontonummer.TabIndex = 3
        Me.rbBankkontonummer.TabStop = True
        Me.rbBankkontonummer.Text = "Bankkontonummer"
        Me.rbBankkontonummer.UseVisualStyleBackColor = True
        '
        'txtResult1
        '
        Me.txtResult1.Location = New System.Drawing.Point(15, 174)
        Me.txtResult1.Multiline = True
        Me.txtResult1.Name = "txtResult1"
        Me.txtResult1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtResult1.Size = New System.Drawing.Size(184, 151)
        Me.txtResult1.TabIndex = 10
        '
        'txtResult2
        '
        Me.txtResult2.Location = New System.Drawing.Point(205, 174)
        Me.txtResult2.Multiline = True
        Me.txtResult2.Name = "txtResult2"
        Me.txtResult2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtResult2.Size = New System.Drawing.Size(217, 151)
        Me.txtResult2.TabIndex = 11
        '
        'lblResult1
        '
        Me.lblResult1.AutoSize = True
        Me.lblResult1.Location = New System.Drawing.Point(12, 158)
        Me.lblResult1.Name = "lblResult1"
        Me.lblResult1.Size = New System.Drawing.Size(39, 13)
        Me.lblResult1.TabIndex = 3
        Me.lblResult1.Text = "Label1"
        '
        'lblResult2
        '
        Me.lblResult2.AutoSize = True
        Me.lblResult2.Location = New System.Drawing.Point(202, 158)
        Me.lblResult2.Name = "lblResult2"
        Me.lblResult2.Size = New System.Drawing.Size(39, 13)
        Me.lblResult2.TabIndex = 4
        Me.lblResult2.Text = "Label1"
        '
        'panelFodselsnummer
        '
        Me.panelFodselsnummer.Controls.Add(Me.dtpTil)
        Me.panelFodselsnummer.Controls.Add(Me.dtpFra)
        Me.panelFodselsnummer.Controls.Add(Me.Label4)
        Me.panelFodselsnummer.Controls.Add(Me.Label3)
        Me.panelFodselsnummer.Controls.Add(Me.Label2)
        Me.panelFodselsnummer.Controls.Add(Me.cboKjonn)
        Me.panelFodselsnummer.Location = New System.Drawing.Point(205, 33)
        Me.panelFodselsnummer.Name = "panelFodselsnummer"
        Me.panelFodselsnummer.Size = New System.Drawing.Size(227, 88)
        Me.panelFodselsnummer.TabIndex = 5
        '
        'dtpTil
        '
        Me.dtpTil.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTil.Location = New System.Drawing.Point(108, 56)
        Me.dtpTil.MaxDate = New Date(2039, 12, 31, 0, 0, 0, 0)
        Me.dtpTil.MinDate = New Date(1855, 1, 1, 0, 0, 0, 0)
        Me.dtpTil.Name = "dtpTil"
        Me.dtpTil.Size = New System.Drawing.Size(109, 20)
        Me.dtpTil.TabIndex = 9
        '
        'dtpFra
        '
        Me.dtpFra.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFra.Location = New System.Drawing.Point(108, 30)
        Me.dtpFra.MaxDate = New Date(2039, 12, 31, 0, 0, 0, 0)
        Me.dtpFra.MinDate = New Date(1855, 1, 1, 0, 0, 0, 0)
        Me.dtpFra.Name = "dtpFra"
        Me.dtpFra.Size = New System.Drawing.Size(109, 20)
        Me.dtpFra.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Født til og med:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Født fra og med:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Kjønn:"
        '
        'cboKjonn
        '
        Me.cboKjonn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKjonn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboKjonn.FormattingEnabled = True
        Me.cboKjonn.Items.AddRange(New Object() {"Vilkårlig", "Kun kvinner", "Kun menn"})
        Me.cboKjonn.Location = New System.Drawing.Point(108, 3)
        Me.cboKjonn.Name = "cboKjonn"
        Me.cboKjonn.Size = New System.Drawing.Size(109, 21)
        Me.cboKjonn.TabIndex = 7
        '
        'txtAntall
        '
        Me.txtAntall.Location = New System.Drawing.Point(313, 7)
        Me.txtAntall.MaxLength = 3
        Me.txtAntall.Name = "txtAntall"
        Me.txtAntall.Size = New System.Drawing.Size(55, 20)
        Me.txtAntall.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(208, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Beregne antall:"
        '
        'btnBeregne
        '
        Me.btnBeregne.Location = New System.Drawing.Point(313, 331)
        Me.btnBeregne.Name = "btnBeregne"
        Me.btnBeregne.Size = New System.Drawing.Size(103, 23)
        Me.btnBeregne.TabIndex = 12
        Me.btnBeregne.Text = "Beregne"
        Me.btnBeregne.UseVisualStyleBackColor = True
        '
        'txtSjekkOmGyldig
        '
        Me.txtSjekkOmGyldig.Location = New System.Drawing.Point(7, 66)
        Me.txtSjekkOmGyldig.MaxLength = 200
        Me.txtSjekkOmGyldig.Name = "txtSjekkOmGyldig"
        Me.txtSjekkOmGyldig.Size = New System.Drawing.Size(224, 20)
        Me.txtSjekkOmGyldig.TabIndex = 13
        '
        'btnSjekkOmGyldig
        '
        Me.btnSjekkOmGyldig.Location = New System.Drawing.Point(298, 63)
        Me.btnSjekkOmGyldig.Name = "btnSjekkOmGyldig"
        Me.btnSjekkOmGyldig.Size = New System.Drawing.Size(103, 23)
        Me.btnSjekkOmGyldig.TabIndex = 14
        Me.btnSjekkOmGyldig.Text = "Sjekk om gyldig"
        Me.btnSjekkOmGyldig.UseVisualStyleBackColor = True
        '
        'txtSjekkResultat
        '
        Me.txtSjekkResultat.Location = New System.Drawing.Point(7, 92)
        Me.txtSjekkResultat.Multiline = True
        Me.txtSjekkResultat.Name = "txtSjekkResultat"
        Me.txtSjekkResultat.ReadOnly = True
        Me.txtSjekkResultat.Size = New System.Drawing.Size(394, 53)
        Me.txtSjekkResultat.TabIndex = 11
        Me.txtSjekkResultat.TabStop = False
        '
        'btnAvslutt
        '
        Me.btnAvslutt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAvslutt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAvslutt.Location = New System.Drawing.Point(315, 526)
        Me.btnAvslutt.Name = "btnAvslutt"
        Me.btnAvslutt.Size = New System.Drawing.Size(103, 23)
        Me.btnAvslutt.TabIndex = 15
        Me.btnAvslutt.Text = "Avslutt"
        Me.btnAvslutt.UseVisualStyleBackColor = True
        '
        'grpSjekke
        '
        Me.grpSjekke.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpSjekke.Controls.Add(Me.rbSjekkAlle)
        Me.grpSjekke.Controls.Add(Me.rbSjekkOrgNr)
        Me.grpSjekke.Controls.Add(Me.rbSjekkBankKontoNr)
        Me.grpSjekke.Controls.Add(Me.rbSjekkFodselsNr)
        Me.grpSjekke.Controls.Add(Me.txtSjekkOmGyldig)
        Me.grpSjekke.Controls.Add(Me.btnSjekkOmGyldig)
        Me.grpSjekke.Controls.Add(Me.txtSjekkResultat)
        Me.grpSjekke.Location = New System.Drawing.Point(17, 369)
        Me.grpSjekke.Name = "grpSjekke"
        Me.grpSjekke.Size = New System.Drawing.Size(407, 151)
        Me.grpSjekke.TabIndex = 13
        Me.grpSjekke.TabStop = False
        Me.grpSjekke.Text = "Sjekke om gyldig:"
        '
        'rbSjekkAlle
        '
        Me.rbSjekkAlle.AutoSize = True
        Me.rbSjekkAlle.Checked = True
        Me.rbSjekkAlle.Location = New System.Drawing.Point(141, 43)
        Me.rbSjekkAlle.Name = "rbSjekkAlle"
        Me.rbSjekkAlle.Size = New System.Drawing.Size(42, 17)
        Me.rbSjekkAlle.TabIndex = 18
        Me.rbSjekkAlle.TabStop = True
        Me.rbSjekkAlle.Text = "Alle"
        Me.rbSjekkAlle.UseVisualStyleBackColor = True
        '
        'rbSjekkOrgNr
        '
        Me.rbSjekkOrgNr.AutoSize = True
        Me.rbSjekkOrgNr.Location = New System.Drawing.Point(7, 43)
        Me.rbSjekkOrgNr.Name = "rbSjekkOrgNr"
        Me.rbSjekkOrgNr.Size = New System.Drawing.Size(128, 17)
        Me.rbSjekkOrgNr.TabIndex = 17
        Me.rbSjekkOrgNr.Text = "Organisasjonsnummer"
        Me.rbSjekkOrgNr.UseVisualStyleBackColor = True
        '
        'rbSjekkBankKontoNr
        '
        Me.rbSjekkBankKontoNr.AutoSize = True
        Me.rbSjekkBankKontoNr.Location = New System.Drawing.Point(141, 19)
        Me.rbSjekkBankKontoNr.Name = "rbSjekkBankKontoNr"
        Me.rbSjekkBankKontoNr.Size = New System.Drawing.Size(190, 17)
        Me.rbSjekkBankKontoNr.TabIndex = 16
        Me.rbSjekkBankKontoNr.Text = "Bankkontonummer / IBAN-nummer"
        Me.rbSjekkBankKontoNr.UseVisualStyleBackColor = True
        '
        'rbSjekkFodselsNr
        '
        Me.rbSjekkFodselsNr.AutoSize = True
        Me.rbSjekkFodselsNr.Location = New System.Drawing.Point(7, 20)
        Me.rbSjekkFodselsNr.Name = "rbSjekkFodselsNr"
        Me.rbSjekkFodselsNr.Size = New System.Drawing.Size(101, 17)
        Me.rbSjekkFodselsNr.TabIndex = 15
        Me.rbSjekkFodselsNr.Text = "Fødselsnrummer"
        Me.rbSjekkFodselsNr.UseVisualStyleBackColor = True
        '
        'lblBeregner
        '
        Me.lblBeregner.AutoSize = True
        Me.lblBeregner.Location = New System.Drawing.Point(12, 344)
        Me.lblBeregner.Name = "lblBeregner"
        Me.lblBeregner.Size = New System.Drawing.Size(39, 13)
        Me.lblBeregner.TabIndex = 14
        Me.lblBeregner.Text = "Label5"
        '
        'panelBeregne
        '
        Me.panelBeregne.Controls.Add(Me.Label5)
        Me.panelBeregne.Controls.Add(Me.grpBeregne)
        Me.panelBeregne.Controls.Add(Me.lblBeregner)
        Me.panelBeregne.Controls.Add(Me.txtResult1)
        Me.panelBeregne.Controls.Add(Me.txtResult2)
        Me.panelBeregne.Controls.Add(Me.lblResult1)
        Me.panelBeregne.Controls.Add(Me.btnBeregne)
        Me.panelBeregne.Controls.Add(Me.lblResult2)
        Me.panelBeregne.Controls.Add(Me.Label1)
        Me.panelBeregne.Controls.Add(Me.panelFodselsnummer)
        Me.panelBeregne.Controls.Add(Me.txtAntall)
        Me.panelBeregne.Location = New System.Drawing.Point(2, 2)
        Me.panelBeregne.Name = "panelBeregne"
        Me.panelBeregne.Size = New System.Drawing.Size(435, 360)
        Me.panelBeregne.TabIndex = 16
        '
        'btnBeregneFelter
        '
        Me.btnBeregneFelter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBeregneFelter.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBeregneFelter.Location = New System.Drawing.Point(23, 526)
        Me.btnBeregneFelter.Name = "btnBeregneFelter"
        Me.btnBeregneFelter.Size = New System.Drawing.Size(103, 23)
        Me.btnBeregneFelter.TabIndex = 17
        Me.btnBeregneFelter.Text = "..."
        Me.btnBeregneFelter.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 328)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(278, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Klikk på en linje for å automatisk kopiere til utklippstavlen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnSjekkOmGyldig
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAvslutt
        Me.ClientSize = New System.Drawing.Size(438, 560)
        Me.Controls.Add(Me.btnBeregneFelter)
        Me.Controls.Add(Me.panelBeregne)
        Me.Controls.Add(Me.grpSjekke)
        Me.Controls.Add(Me.btnAvslutt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NummerBeregninger - (C) SolviRen"
        Me.grpBeregne.ResumeLayout(False)
        Me.grpBeregne.PerformLayout()
        Me.panelFodselsnummer.ResumeLayout(False)
        Me.panelFodselsnummer.PerformLayout()
        Me.grpSjekke.ResumeLayout(False)
        Me.grpSjekke.PerformLayout()
        Me.panelBeregne.ResumeLayout(False)
        Me.panelBeregne.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBeregne As System.Windows.Forms.GroupBox
    Friend WithEvents rbFodselsnummer As System.Windows.Forms.RadioButton
    Friend WithEvents rbBankkontonummer As System.Windows.Forms.RadioButton
    Friend WithEvents txtResult1 As System.Windows.Forms.TextBox
    Friend WithEvents txtResult2 As System.Windows.Forms.TextBox
    Friend WithEvents lblResult1 As System.Windows.Forms.Label
    Friend WithEvents lblResult2 As System.Windows.Forms.Label
    Friend WithEvents panelFodselsnummer As System.Windows.Forms.Panel
    Friend WithEvents txtAntall As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBeregne As System.Windows.Forms.Button
    Friend WithEvents txtSjekkOmGyldig As System.Windows.Forms.TextBox
    Friend WithEvents btnSjekkOmGyldig As System.Windows.Forms.Button
    Friend WithEvents txtSjekkResultat As System.Windows.Forms.TextBox
    Friend WithEvents rbOrganisasjonsnummer As System.Windows.Forms.RadioButton
    Friend WithEvents cboKjonn As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAvslutt As System.Windows.Forms.Button
    Friend WithEvents grpSjekke As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFra As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTil As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboFodselsnummer As System.Windows.Forms.ComboBox
    Friend WithEvents lblBeregner As System.Windows.Forms.Label
    Friend WithEvents txtBankNummer As System.Windows.Forms.TextBox
    Friend WithEvents lblBankNummer As System.Windows.Forms.Label
    Friend WithEvents panelBeregne As System.Windows.Forms.Panel
    Friend WithEvents btnBeregneFelter As System.Windows.Forms.Button
    Friend WithEvents rbSjekkAlle As System.Windows.Forms.RadioButton
    Friend WithEvents rbSjekkOrgNr As System.Windows.Forms.RadioButton
    Friend WithEvents rbSjekkBankKontoNr As System.Windows.Forms.RadioButton
    Friend WithEvents rbSjekkFodselsNr As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
