<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Me.mnuHaupt = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnsicht = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZeitraum = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFahrtenbuch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAuswertung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVollversion = New System.Windows.Forms.ToolStripMenuItem
        Me.lblMonat = New System.Windows.Forms.Label
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.lblZeitraum = New System.Windows.Forms.Label
        Me.grdKosten = New System.Windows.Forms.DataGridView
        Me.colKostenart = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDatum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBemerkung = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBetrag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWaehrung = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblGesamt = New System.Windows.Forms.Label
        Me.lblGesamtSumme = New System.Windows.Forms.Label
        Me.lblZwischen = New System.Windows.Forms.Label
        Me.lblZwischenSumme = New System.Windows.Forms.Label
        Me.cmdAendern = New System.Windows.Forms.Button
        Me.grpEintrag = New System.Windows.Forms.GroupBox
        Me.lblKostenart = New System.Windows.Forms.Label
        Me.cmbKostenart = New System.Windows.Forms.ComboBox
        Me.lblEingDatum = New System.Windows.Forms.Label
        Me.dtpEingDatum = New System.Windows.Forms.DateTimePicker
        Me.lblKmStand = New System.Windows.Forms.Label
        Me.txtKmStand = New System.Windows.Forms.TextBox
        Me.lblMenge = New System.Windows.Forms.Label
        Me.txtMenge = New System.Windows.Forms.TextBox
        Me.chkVoll = New System.Windows.Forms.CheckBox
        Me.lblBemerkung = New System.Windows.Forms.Label
        Me.txtBemerkung = New System.Windows.Forms.TextBox
        Me.lblBetrag = New System.Windows.Forms.Label
        Me.txtBetrag = New System.Windows.Forms.TextBox
        Me.cmbWaehrung = New System.Windows.Forms.ComboBox
        Me.cmdEintragen = New System.Windows.Forms.Button
        Me.mnuHaupt.SuspendLayout()
        CType(Me.grdKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEintrag.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuHaupt
        '
        Me.mnuHaupt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuAnsicht, Me.mnuExtras, Me.mnuHilfe})
        Me.mnuHaupt.Location = New System.Drawing.Point(0, 0)
        Me.mnuHaupt.Name = "mnuHaupt"
        Me.mnuHaupt.Size = New System.Drawing.Size(640, 24)
        Me.mnuHaupt.TabIndex = 0
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Text = "Datei"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuAnsicht
        '
        Me.mnuAnsicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZeitraum})
        Me.mnuAnsicht.Name = "mnuAnsicht"
        Me.mnuAnsicht.Text = "Ansicht"
        '
        'mnuZeitraum
        '
        Me.mnuZeitraum.Name = "mnuZeitraum"
        Me.mnuZeitraum.Text = "Benutzerdefinierter Zeitraum..."
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFahrtenbuch, Me.mnuAuswertung, Me.mnuOptionen})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Text = "Extras"
        '
        'mnuFahrtenbuch
        '
        Me.mnuFahrtenbuch.Name = "mnuFahrtenbuch"
        Me.mnuFahrtenbuch.Text = "Fahrtenbuch"
        '
        'mnuAuswertung
        '
        Me.mnuAuswertung.Name = "mnuAuswertung"
        Me.mnuAuswertung.Text = "Auswertung"
        '
        'mnuOptionen
        '
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Text = "Optionen"
        '
        'mnuHilfe
        '
        Me.mnuHilfe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVollversion})
        Me.mnuHilfe.Name = "mnuHilfe"
        Me.mnuHilfe.Text = "?"
        '
        'mnuVollversion
        '
        Me.mnuVollversion.Name = "mnuVollversion"
        Me.mnuVollversion.Text = "Vollversion kaufen / anmelden"
        '
        'lblMonat
        '
        Me.lblMonat.Location = New System.Drawing.Point(12, 36)
        Me.lblMonat.Name = "lblMonat"
        Me.lblMonat.Size = New System.Drawing.Size(60, 20)
        Me.lblMonat.TabIndex = 1
        Me.lblMonat.Text = "Monat:"
        '
        'dtpDatum
        '
        Me.dtpDatum.CustomFormat = "MMMM yyyy"
        Me.dtpDatum.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDatum.Location = New System.Drawing.Point(75, 33)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(150, 20)
        Me.dtpDatum.TabIndex = 2
        '
        'lblZeitraum
        '
        Me.lblZeitraum.Location = New System.Drawing.Point(240, 36)
        Me.lblZeitraum.Name = "lblZeitraum"
        Me.lblZeitraum.Size = New System.Drawing.Size(388, 20)
        Me.lblZeitraum.TabIndex = 3
        '
        'grdKosten
        '
        Me.grdKosten.AllowUserToAddRows = False
        Me.grdKosten.AllowUserToDeleteRows = False
        Me.grdKosten.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colKostenart, Me.colDatum, Me.colBemerkung, Me.colBetrag, Me.colWaehrung})
        Me.grdKosten.Location = New System.Drawing.Point(12, 62)
        Me.grdKosten.MultiSelect = True
        Me.grdKosten.Name = "grdKosten"
        Me.grdKosten.ReadOnly = True
        Me.grdKosten.RowHeadersVisible = False
        Me.grdKosten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdKosten.Size = New System.Drawing.Size(616, 250)
        Me.grdKosten.TabIndex = 4
        '
        'colKostenart
        '
        Me.colKostenart.DataPropertyName = "Kostenart"
        Me.colKostenart.HeaderText = "Kostenart"
        Me.colKostenart.Name = "colKostenart"
        Me.colKostenart.ReadOnly = True
        '
        'colDatum
        '
        Me.colDatum.DataPropertyName = "Datum"
        Me.colDatum.DefaultCellStyle.Format = "d"
        Me.colDatum.HeaderText = "Datum"
        Me.colDatum.Name = "colDatum"
        Me.colDatum.ReadOnly = True
        '
        'colBemerkung
        '
        Me.colBemerkung.DataPropertyName = "Bemerkung"
        Me.colBemerkung.HeaderText = "Bemerkung"
        Me.colBemerkung.Name = "colBemerkung"
        Me.colBemerkung.ReadOnly = True
        '
        'colBetrag
        '
        Me.colBetrag.DataPropertyName = "Betrag"
        Me.colBetrag.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colBetrag.DefaultCellStyle.Format = "0.00"
        Me.colBetrag.HeaderText = "Betrag"
        Me.colBetrag.Name = "colBetrag"
        Me.colBetrag.ReadOnly = True
        '
        'colWaehrung
        '
        Me.colWaehrung.DataPropertyName = "Waehrung"
        Me.colWaehrung.HeaderText = "Währung"
        Me.colWaehrung.Name = "colWaehrung"
        Me.colWaehrung.ReadOnly = True
        '
        'lblGesamt
        '
        Me.lblGesamt.Location = New System.Drawing.Point(12, 321)
        Me.lblGesamt.Name = "lblGesamt"
        Me.lblGesamt.Size = New System.Drawing.Size(105, 20)
        Me.lblGesamt.TabIndex = 5
        Me.lblGesamt.Text = "Gesamtsumme:"
        '
        'lblGesamtSumme
        '
        Me.lblGesamtSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGesamtSumme.Location = New System.Drawing.Point(120, 321)
        Me.lblGesamtSumme.Name = "lblGesamtSumme"
        Me.lblGesamtSumme.Size = New System.Drawing.Size(120, 20)
        Me.lblGesamtSumme.TabIndex = 6
        '
        'lblZwischen
        '
        Me.lblZwischen.Location = New System.Drawing.Point(255, 321)
        Me.lblZwischen.Name = "lblZwischen"
        Me.lblZwischen.Size = New System.Drawing.Size(105, 20)
        Me.lblZwischen.TabIndex = 7
        Me.lblZwischen.Text = "Zwischensumme:"
        '
        'lblZwischenSumme
        '
        Me.lblZwischenSumme.Location = New System.Drawing.Point(363, 321)
        Me.lblZwischenSumme.Name = "lblZwischenSumme"
        Me.lblZwischenSumme.Size = New System.Drawing.Size(120, 20)
        Me.lblZwischenSumme.TabIndex = 8
        '
        'cmdAendern
        '
        Me.cmdAendern.Location = New System.Drawing.Point(508, 317)
        Me.cmdAendern.Name = "cmdAendern"
        Me.cmdAendern.Size = New System.Drawing.Size(120, 24)
        Me.cmdAendern.TabIndex = 9
        Me.cmdAendern.Text = "Eintrag ändern"
        '
        'grpEintrag
        '
        Me.grpEintrag.Controls.Add(Me.lblKostenart)
        Me.grpEintrag.Controls.Add(Me.cmbKostenart)
        Me.grpEintrag.Controls.Add(Me.lblEingDatum)
        Me.grpEintrag.Controls.Add(Me.dtpEingDatum)
        Me.grpEintrag.Controls.Add(Me.lblKmStand)
        Me.grpEintrag.Controls.Add(Me.txtKmStand)
        Me.grpEintrag.Controls.Add(Me.lblMenge)
        Me.grpEintrag.Controls.Add(Me.txtMenge)
        Me.grpEintrag.Controls.Add(Me.chkVoll)
        Me.grpEintrag.Controls.Add(Me.lblBemerkung)
        Me.grpEintrag.Controls.Add(Me.txtBemerkung)
        Me.grpEintrag.Controls.Add(Me.lblBetrag)
        Me.grpEintrag.Controls.Add(Me.txtBetrag)
        Me.grpEintrag.Controls.Add(Me.cmbWaehrung)
        Me.grpEintrag.Controls.Add(Me.cmdEintragen)
        Me.grpEintrag.Location = New System.Drawing.Point(12, 350)
        Me.grpEintrag.Name = "grpEintrag"
        Me.grpEintrag.Size = New System.Drawing.Size(616, 150)
        Me.grpEintrag.TabIndex = 10
        Me.grpEintrag.TabStop = False
        Me.grpEintrag.Text = "Neuer Eintrag"
        '
        'lblKostenart
        '
        Me.lblKostenart.Location = New System.Drawing.Point(10, 25)
        Me.lblKostenart.Name = "lblKostenart"
        Me.lblKostenart.Size = New System.Drawing.Size(100, 20)
        Me.lblKostenart.TabIndex = 0
        Me.lblKostenart.Text = "Kostenart"
        '
        'cmbKostenart
        '
        Me.cmbKostenart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKostenart.Location = New System.Drawing.Point(115, 22)
        Me.cmbKostenart.Name = "cmbKostenart"
        Me.cmbKostenart.Size = New System.Drawing.Size(150, 21)
        Me.cmbKostenart.TabIndex = 1
        '
        'lblEingDatum
        '
        Me.lblEingDatum.Location = New System.Drawing.Point(300, 25)
        Me.lblEingDatum.Name = "lblEingDatum"
        Me.lblEingDatum.Size = New System.Drawing.Size(80, 20)
        Me.lblEingDatum.TabIndex = 2
        Me.lblEingDatum.Text = "Datum"
        '
        'dtpEingDatum
        '
        Me.dtpEingDatum.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEingDatum.Location = New System.Drawing.Point(385, 22)
        Me.dtpEingDatum.Name = "dtpEingDatum"
        Me.dtpEingDatum.Size = New System.Drawing.Size(150, 20)
        Me.dtpEingDatum.TabIndex = 3
        '
        'lblKmStand
        '
        Me.lblKmStand.Location = New System.Drawing.Point(10, 55)
        Me.lblKmStand.Name = "lblKmStand"
        Me.lblKmStand.Size = New System.Drawing.Size(100, 20)
        Me.lblKmStand.TabIndex = 4
        Me.lblKmStand.Text = "Km Stand"
        '
        'txtKmStand
        '
        Me.txtKmStand.Location = New System.Drawing.Point(115, 52)
        Me.txtKmStand.Name = "txtKmStand"
        Me.txtKmStand.Size = New System.Drawing.Size(100, 20)
        Me.txtKmStand.TabIndex = 5
        '
        'lblMenge
        '
        Me.lblMenge.Location = New System.Drawing.Point(300, 55)
        Me.lblMenge.Name = "lblMenge"
        Me.lblMenge.Size = New System.Drawing.Size(80, 20)
        Me.lblMenge.TabIndex = 6
        Me.lblMenge.Text = "Menge [l]"
        '
        'txtMenge
        '
        Me.txtMenge.Location = New System.Drawing.Point(385, 52)
        Me.txtMenge.Name = "txtMenge"
        Me.txtMenge.Size = New System.Drawing.Size(80, 20)
        Me.txtMenge.TabIndex = 7
        '
        'chkVoll
        '
        Me.chkVoll.Location = New System.Drawing.Point(480, 52)
        Me.chkVoll.Name = "chkVoll"
        Me.chkVoll.Size = New System.Drawing.Size(125, 20)
        Me.chkVoll.TabIndex = 8
        Me.chkVoll.Text = "voll getankt"
        '
        'lblBemerkung
        '
        Me.lblBemerkung.Location = New System.Drawing.Point(10, 55)
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Size = New System.Drawing.Size(100, 20)
        Me.lblBemerkung.TabIndex = 9
        Me.lblBemerkung.Text = "Bemerkungen"
        Me.lblBemerkung.Visible = False
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Location = New System.Drawing.Point(115, 52)
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(420, 20)
        Me.txtBemerkung.TabIndex = 10
        Me.txtBemerkung.Visible = False
        '
        'lblBetrag
        '
        Me.lblBetrag.Location = New System.Drawing.Point(10, 85)
        Me.lblBetrag.Name = "lblBetrag"
        Me.lblBetrag.Size = New System.Drawing.Size(100, 20)
        Me.lblBetrag.TabIndex = 11
        Me.lblBetrag.Text = "Betrag"
        '
        'txtBetrag
        '
        Me.txtBetrag.Location = New System.Drawing.Point(115, 82)
        Me.txtBetrag.Name = "txtBetrag"
        Me.txtBetrag.Size = New System.Drawing.Size(100, 20)
        Me.txtBetrag.TabIndex = 12
        '
        'cmbWaehrung
        '
        Me.cmbWaehrung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWaehrung.Location = New System.Drawing.Point(225, 82)
        Me.cmbWaehrung.Name = "cmbWaehrung"
        Me.cmbWaehrung.Size = New System.Drawing.Size(80, 21)
        Me.cmbWaehrung.TabIndex = 13
        '
        'cmdEintragen
        '
        Me.cmdEintragen.Location = New System.Drawing.Point(415, 80)
        Me.cmdEintragen.Name = "cmdEintragen"
        Me.cmdEintragen.Size = New System.Drawing.Size(120, 24)
        Me.cmdEintragen.TabIndex = 14
        Me.cmdEintragen.Text = "Eintragen"
        '
        'frmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 512)
        Me.Controls.Add(Me.grpEintrag)
        Me.Controls.Add(Me.cmdAendern)
        Me.Controls.Add(Me.lblZwischenSumme)
        Me.Controls.Add(Me.lblZwischen)
        Me.Controls.Add(Me.lblGesamtSumme)
        Me.Controls.Add(Me.lblGesamt)
        Me.Controls.Add(Me.grdKosten)
        Me.Controls.Add(Me.lblZeitraum)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.lblMonat)
        Me.Controls.Add(Me.mnuHaupt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuHaupt
        Me.MaximizeBox = False
        Me.Name = "frmHaupt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CarOrganizer 2.1"
        Me.mnuHaupt.ResumeLayout(False)
        Me.mnuHaupt.PerformLayout()
        CType(Me.grdKosten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEintrag.ResumeLayout(False)
        Me.grpEintrag.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuHaupt As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnsicht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZeitraum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFahrtenbuch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAuswertung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVollversion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMonat As System.Windows.Forms.Label
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblZeitraum As System.Windows.Forms.Label
    Friend WithEvents grdKosten As System.Windows.Forms.DataGridView
    Friend WithEvents colKostenart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBemerkung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBetrag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWaehrung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblGesamt As System.Windows.Forms.Label
    Friend WithEvents lblGesamtSumme As System.Windows.Forms.Label
    Friend WithEvents lblZwischen As System.Windows.Forms.Label
    Friend WithEvents lblZwischenSumme As System.Windows.Forms.Label
    Friend WithEvents cmdAendern As System.Windows.Forms.Button
    Friend WithEvents grpEintrag As System.Windows.Forms.GroupBox
    Friend WithEvents lblKostenart As System.Windows.Forms.Label
    Friend WithEvents cmbKostenart As System.Windows.Forms.ComboBox
    Friend WithEvents lblEingDatum As System.Windows.Forms.Label
    Friend WithEvents dtpEingDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblKmStand As System.Windows.Forms.Label
    Friend WithEvents txtKmStand As System.Windows.Forms.TextBox
    Friend WithEvents lblMenge As System.Windows.Forms.Label
    Friend WithEvents txtMenge As System.Windows.Forms.TextBox
    Friend WithEvents chkVoll As System.Windows.Forms.CheckBox
    Friend WithEvents lblBemerkung As System.Windows.Forms.Label
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents lblBetrag As System.Windows.Forms.Label
    Friend WithEvents txtBetrag As System.Windows.Forms.TextBox
    Friend WithEvents cmbWaehrung As System.Windows.Forms.ComboBox
    Friend WithEvents cmdEintragen As System.Windows.Forms.Button
End Class
