<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mnuHaupt = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBenutzerdef = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAuswertung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFahrtenbuch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnmeldung = New System.Windows.Forms.ToolStripMenuItem
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.cmdAendern = New System.Windows.Forms.Button
        Me.grdKosten = New System.Windows.Forms.DataGridView
        Me.grpEingabe = New System.Windows.Forms.GroupBox
        Me.lblKostenart = New System.Windows.Forms.Label
        Me.cmbKostenart = New System.Windows.Forms.ComboBox
        Me.lblBem_1 = New System.Windows.Forms.Label
        Me.txtKmStand = New System.Windows.Forms.TextBox
        Me.cmbBemerkungen = New System.Windows.Forms.ComboBox
        Me.lblBem_2 = New System.Windows.Forms.Label
        Me.txtKraftstMenge = New System.Windows.Forms.TextBox
        Me.lblBetrag = New System.Windows.Forms.Label
        Me.txtBetrag = New System.Windows.Forms.TextBox
        Me.cmbWaehrung = New System.Windows.Forms.ComboBox
        Me.cmdEintragen = New System.Windows.Forms.Button
        Me.mnuHaupt.SuspendLayout()
        CType(Me.grdKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEingabe.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuHaupt
        '
        Me.mnuHaupt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuExtras, Me.mnuHilfe})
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
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBenutzerdef, Me.mnuAuswertung, Me.mnuFahrtenbuch, Me.mnuOptionen})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Text = "Extras"
        '
        'mnuBenutzerdef
        '
        Me.mnuBenutzerdef.Name = "mnuBenutzerdef"
        Me.mnuBenutzerdef.Text = "Benutzerdefinierter Zeitraum..."
        '
        'mnuAuswertung
        '
        Me.mnuAuswertung.Name = "mnuAuswertung"
        Me.mnuAuswertung.Text = "Auswertung..."
        '
        'mnuFahrtenbuch
        '
        Me.mnuFahrtenbuch.Name = "mnuFahrtenbuch"
        Me.mnuFahrtenbuch.Text = "Fahrtenbuch..."
        '
        'mnuOptionen
        '
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Text = "Optionen..."
        '
        'mnuHilfe
        '
        Me.mnuHilfe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnmeldung})
        Me.mnuHilfe.Name = "mnuHilfe"
        Me.mnuHilfe.Text = "?"
        '
        'mnuAnmeldung
        '
        Me.mnuAnmeldung.Name = "mnuAnmeldung"
        Me.mnuAnmeldung.Text = "Vollversion kaufen / anmelden"
        '
        'dtpDatum
        '
        Me.dtpDatum.Location = New System.Drawing.Point(12, 32)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(200, 20)
        Me.dtpDatum.TabIndex = 1
        '
        'cmdAendern
        '
        Me.cmdAendern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAendern.Location = New System.Drawing.Point(508, 30)
        Me.cmdAendern.Name = "cmdAendern"
        Me.cmdAendern.Size = New System.Drawing.Size(120, 24)
        Me.cmdAendern.TabIndex = 2
        Me.cmdAendern.Text = "Eintrag ändern"
        Me.cmdAendern.UseVisualStyleBackColor = True
        '
        'grdKosten
        '
        Me.grdKosten.AllowUserToAddRows = False
        Me.grdKosten.AllowUserToDeleteRows = False
        Me.grdKosten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdKosten.Location = New System.Drawing.Point(12, 62)
        Me.grdKosten.MultiSelect = False
        Me.grdKosten.Name = "grdKosten"
        Me.grdKosten.ReadOnly = True
        Me.grdKosten.RowHeadersVisible = False
        Me.grdKosten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdKosten.Size = New System.Drawing.Size(616, 262)
        Me.grdKosten.TabIndex = 3
        '
        'grpEingabe
        '
        Me.grpEingabe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEingabe.Controls.Add(Me.lblKostenart)
        Me.grpEingabe.Controls.Add(Me.cmbKostenart)
        Me.grpEingabe.Controls.Add(Me.lblBem_1)
        Me.grpEingabe.Controls.Add(Me.txtKmStand)
        Me.grpEingabe.Controls.Add(Me.cmbBemerkungen)
        Me.grpEingabe.Controls.Add(Me.lblBem_2)
        Me.grpEingabe.Controls.Add(Me.txtKraftstMenge)
        Me.grpEingabe.Controls.Add(Me.lblBetrag)
        Me.grpEingabe.Controls.Add(Me.txtBetrag)
        Me.grpEingabe.Controls.Add(Me.cmbWaehrung)
        Me.grpEingabe.Controls.Add(Me.cmdEintragen)
        Me.grpEingabe.Location = New System.Drawing.Point(12, 332)
        Me.grpEingabe.Name = "grpEingabe"
        Me.grpEingabe.Size = New System.Drawing.Size(616, 96)
        Me.grpEingabe.TabIndex = 4
        Me.grpEingabe.TabStop = False
        Me.grpEingabe.Text = "Neuer Eintrag"
        '
        'lblKostenart
        '
        Me.lblKostenart.Location = New System.Drawing.Point(8, 24)
        Me.lblKostenart.Name = "lblKostenart"
        Me.lblKostenart.Size = New System.Drawing.Size(80, 16)
        Me.lblKostenart.TabIndex = 0
        Me.lblKostenart.Text = "Kostenart"
        '
        'cmbKostenart
        '
        Me.cmbKostenart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKostenart.Location = New System.Drawing.Point(8, 44)
        Me.cmbKostenart.Name = "cmbKostenart"
        Me.cmbKostenart.Size = New System.Drawing.Size(120, 21)
        Me.cmbKostenart.TabIndex = 1
        '
        'lblBem_1
        '
        Me.lblBem_1.Location = New System.Drawing.Point(140, 24)
        Me.lblBem_1.Name = "lblBem_1"
        Me.lblBem_1.Size = New System.Drawing.Size(96, 16)
        Me.lblBem_1.TabIndex = 2
        Me.lblBem_1.Text = "Km Stand"
        '
        'txtKmStand
        '
        Me.txtKmStand.Location = New System.Drawing.Point(140, 44)
        Me.txtKmStand.Name = "txtKmStand"
        Me.txtKmStand.Size = New System.Drawing.Size(96, 20)
        Me.txtKmStand.TabIndex = 3
        '
        'cmbBemerkungen
        '
        Me.cmbBemerkungen.Location = New System.Drawing.Point(140, 44)
        Me.cmbBemerkungen.Name = "cmbBemerkungen"
        Me.cmbBemerkungen.Size = New System.Drawing.Size(204, 21)
        Me.cmbBemerkungen.TabIndex = 3
        Me.cmbBemerkungen.Visible = False
        '
        'lblBem_2
        '
        Me.lblBem_2.Location = New System.Drawing.Point(248, 24)
        Me.lblBem_2.Name = "lblBem_2"
        Me.lblBem_2.Size = New System.Drawing.Size(96, 16)
        Me.lblBem_2.TabIndex = 4
        Me.lblBem_2.Text = "Menge [l]"
        '
        'txtKraftstMenge
        '
        Me.txtKraftstMenge.Location = New System.Drawing.Point(248, 44)
        Me.txtKraftstMenge.Name = "txtKraftstMenge"
        Me.txtKraftstMenge.Size = New System.Drawing.Size(96, 20)
        Me.txtKraftstMenge.TabIndex = 5
        '
        'lblBetrag
        '
        Me.lblBetrag.Location = New System.Drawing.Point(356, 24)
        Me.lblBetrag.Name = "lblBetrag"
        Me.lblBetrag.Size = New System.Drawing.Size(80, 16)
        Me.lblBetrag.TabIndex = 6
        Me.lblBetrag.Text = "Betrag"
        '
        'txtBetrag
        '
        Me.txtBetrag.Location = New System.Drawing.Point(356, 44)
        Me.txtBetrag.Name = "txtBetrag"
        Me.txtBetrag.Size = New System.Drawing.Size(72, 20)
        Me.txtBetrag.TabIndex = 7
        Me.txtBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbWaehrung
        '
        Me.cmbWaehrung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWaehrung.Location = New System.Drawing.Point(434, 44)
        Me.cmbWaehrung.Name = "cmbWaehrung"
        Me.cmbWaehrung.Size = New System.Drawing.Size(64, 21)
        Me.cmbWaehrung.TabIndex = 8
        '
        'cmdEintragen
        '
        Me.cmdEintragen.Location = New System.Drawing.Point(508, 42)
        Me.cmdEintragen.Name = "cmdEintragen"
        Me.cmdEintragen.Size = New System.Drawing.Size(96, 24)
        Me.cmdEintragen.TabIndex = 9
        Me.cmdEintragen.Text = "Eintragen"
        Me.cmdEintragen.UseVisualStyleBackColor = True
        '
        'frmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 440)
        Me.Controls.Add(Me.grpEingabe)
        Me.Controls.Add(Me.grdKosten)
        Me.Controls.Add(Me.cmdAendern)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.mnuHaupt)
        Me.MainMenuStrip = Me.mnuHaupt
        Me.Name = "frmHaupt"
        Me.Text = "CarOrganizer 2.0"
        Me.mnuHaupt.ResumeLayout(False)
        Me.mnuHaupt.PerformLayout()
        CType(Me.grdKosten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEingabe.ResumeLayout(False)
        Me.grpEingabe.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuHaupt As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBenutzerdef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAuswertung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFahrtenbuch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnmeldung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdAendern As System.Windows.Forms.Button
    Friend WithEvents grdKosten As System.Windows.Forms.DataGridView
    Friend WithEvents grpEingabe As System.Windows.Forms.GroupBox
    Friend WithEvents lblKostenart As System.Windows.Forms.Label
    Friend WithEvents cmbKostenart As System.Windows.Forms.ComboBox
    Friend WithEvents lblBem_1 As System.Windows.Forms.Label
    Friend WithEvents txtKmStand As System.Windows.Forms.TextBox
    Friend WithEvents cmbBemerkungen As System.Windows.Forms.ComboBox
    Friend WithEvents lblBem_2 As System.Windows.Forms.Label
    Friend WithEvents txtKraftstMenge As System.Windows.Forms.TextBox
    Friend WithEvents lblBetrag As System.Windows.Forms.Label
    Friend WithEvents txtBetrag As System.Windows.Forms.TextBox
    Friend WithEvents cmbWaehrung As System.Windows.Forms.ComboBox
    Friend WithEvents cmdEintragen As System.Windows.Forms.Button
End Class
