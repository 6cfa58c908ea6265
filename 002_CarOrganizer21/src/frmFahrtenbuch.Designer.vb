<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFahrtenbuch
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
        Me.mnuFahrtenbuch = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrenner1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSchliessen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZeitraum = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMonat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuJahr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBenutzerdef = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDatum = New System.Windows.Forms.Label
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.grdFahrtenbuch = New System.Windows.Forms.DataGridView
        Me.grpNeuerEintrag = New System.Windows.Forms.GroupBox
        Me.cmdAendern = New System.Windows.Forms.Button
        Me.cmdSchliessen = New System.Windows.Forms.Button
        Me.lblStart = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.cmbStartStunde = New System.Windows.Forms.ComboBox
        Me.lblDoppelPktStart = New System.Windows.Forms.Label
        Me.cmbStartMinute = New System.Windows.Forms.ComboBox
        Me.lblKmStart = New System.Windows.Forms.Label
        Me.txtKmStart = New System.Windows.Forms.TextBox
        Me.lblArt = New System.Windows.Forms.Label
        Me.cmbPrivGesch = New System.Windows.Forms.ComboBox
        Me.lblEnde = New System.Windows.Forms.Label
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker
        Me.cmbEndeStunde = New System.Windows.Forms.ComboBox
        Me.lblDoppelPktEnde = New System.Windows.Forms.Label
        Me.cmbEndeMinute = New System.Windows.Forms.ComboBox
        Me.lblKmEnde = New System.Windows.Forms.Label
        Me.txtKmEnde = New System.Windows.Forms.TextBox
        Me.lblZiel = New System.Windows.Forms.Label
        Me.txtReiseZiel = New System.Windows.Forms.TextBox
        Me.lblZweck = New System.Windows.Forms.Label
        Me.txtReiseZweck = New System.Windows.Forms.TextBox
        Me.lblBesPersonen = New System.Windows.Forms.Label
        Me.txtBesPers = New System.Windows.Forms.TextBox
        Me.cmdEintragen = New System.Windows.Forms.Button
        Me.mnuFahrtenbuch.SuspendLayout()
        CType(Me.grdFahrtenbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNeuerEintrag.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuFahrtenbuch
        '
        Me.mnuFahrtenbuch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuZeitraum})
        Me.mnuFahrtenbuch.Location = New System.Drawing.Point(0, 0)
        Me.mnuFahrtenbuch.Size = New System.Drawing.Size(800, 24)
        Me.mnuFahrtenbuch.Name = "mnuFahrtenbuch"
        Me.mnuFahrtenbuch.TabIndex = 0
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImport, Me.mnuDrucken, Me.mnuTrenner1, Me.mnuSchliessen})
        Me.mnuDatei.Text = "Datei"
        Me.mnuDatei.Name = "mnuDatei"
        '
        'mnuImport
        '
        Me.mnuImport.Text = "Importieren..."
        Me.mnuImport.Name = "mnuImport"
        '
        'mnuDrucken
        '
        Me.mnuDrucken.Text = "Drucken..."
        Me.mnuDrucken.Name = "mnuDrucken"
        '
        'mnuTrenner1
        '
        Me.mnuTrenner1.Name = "mnuTrenner1"
        '
        'mnuSchliessen
        '
        Me.mnuSchliessen.Text = "Schließen"
        Me.mnuSchliessen.Name = "mnuSchliessen"
        '
        'mnuZeitraum
        '
        Me.mnuZeitraum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonat, Me.mnuJahr, Me.mnuBenutzerdef})
        Me.mnuZeitraum.Text = "Zeitraum"
        Me.mnuZeitraum.Name = "mnuZeitraum"
        '
        'mnuMonat
        '
        Me.mnuMonat.Checked = True
        Me.mnuMonat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMonat.Text = "Monat"
        Me.mnuMonat.Name = "mnuMonat"
        '
        'mnuJahr
        '
        Me.mnuJahr.Text = "Jahr"
        Me.mnuJahr.Name = "mnuJahr"
        '
        'mnuBenutzerdef
        '
        Me.mnuBenutzerdef.Text = "Benutzerdefiniert..."
        Me.mnuBenutzerdef.Name = "mnuBenutzerdef"
        '
        'lblDatum
        '
        Me.lblDatum.Location = New System.Drawing.Point(8, 34)
        Me.lblDatum.Size = New System.Drawing.Size(60, 20)
        Me.lblDatum.Text = "Datum"
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.TabIndex = 1
        '
        'dtpDatum
        '
        Me.dtpDatum.Location = New System.Drawing.Point(72, 30)
        Me.dtpDatum.Size = New System.Drawing.Size(200, 20)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.TabIndex = 2
        '
        'grdFahrtenbuch
        '
        Me.grdFahrtenbuch.AllowUserToAddRows = False
        Me.grdFahrtenbuch.AllowUserToDeleteRows = False
        Me.grdFahrtenbuch.AllowUserToResizeRows = False
        Me.grdFahrtenbuch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFahrtenbuch.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdFahrtenbuch.Location = New System.Drawing.Point(8, 60)
        Me.grdFahrtenbuch.MultiSelect = False
        Me.grdFahrtenbuch.ReadOnly = True
        Me.grdFahrtenbuch.RowHeadersVisible = False
        Me.grdFahrtenbuch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFahrtenbuch.Size = New System.Drawing.Size(784, 296)
        Me.grdFahrtenbuch.Name = "grdFahrtenbuch"
        Me.grdFahrtenbuch.TabIndex = 4
        '
        'grpNeuerEintrag
        '
        Me.grpNeuerEintrag.Controls.Add(Me.lblStart)
        Me.grpNeuerEintrag.Controls.Add(Me.dtpStart)
        Me.grpNeuerEintrag.Controls.Add(Me.cmbStartStunde)
        Me.grpNeuerEintrag.Controls.Add(Me.lblDoppelPktStart)
        Me.grpNeuerEintrag.Controls.Add(Me.cmbStartMinute)
        Me.grpNeuerEintrag.Controls.Add(Me.lblKmStart)
        Me.grpNeuerEintrag.Controls.Add(Me.txtKmStart)
        Me.grpNeuerEintrag.Controls.Add(Me.lblArt)
        Me.grpNeuerEintrag.Controls.Add(Me.cmbPrivGesch)
        Me.grpNeuerEintrag.Controls.Add(Me.lblEnde)
        Me.grpNeuerEintrag.Controls.Add(Me.dtpEnde)
        Me.grpNeuerEintrag.Controls.Add(Me.cmbEndeStunde)
        Me.grpNeuerEintrag.Controls.Add(Me.lblDoppelPktEnde)
        Me.grpNeuerEintrag.Controls.Add(Me.cmbEndeMinute)
        Me.grpNeuerEintrag.Controls.Add(Me.lblKmEnde)
        Me.grpNeuerEintrag.Controls.Add(Me.txtKmEnde)
        Me.grpNeuerEintrag.Controls.Add(Me.lblZiel)
        Me.grpNeuerEintrag.Controls.Add(Me.txtReiseZiel)
        Me.grpNeuerEintrag.Controls.Add(Me.lblZweck)
        Me.grpNeuerEintrag.Controls.Add(Me.txtReiseZweck)
        Me.grpNeuerEintrag.Controls.Add(Me.lblBesPersonen)
        Me.grpNeuerEintrag.Controls.Add(Me.txtBesPers)
        Me.grpNeuerEintrag.Controls.Add(Me.cmdEintragen)
        Me.grpNeuerEintrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpNeuerEintrag.Location = New System.Drawing.Point(8, 364)
        Me.grpNeuerEintrag.Size = New System.Drawing.Size(784, 150)
        Me.grpNeuerEintrag.Text = "Neue Fahrt"
        Me.grpNeuerEintrag.Name = "grpNeuerEintrag"
        Me.grpNeuerEintrag.TabIndex = 5
        '
        'cmdAendern
        '
        Me.cmdAendern.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.cmdAendern.Location = New System.Drawing.Point(8, 524)
        Me.cmdAendern.Size = New System.Drawing.Size(120, 26)
        Me.cmdAendern.Text = "Ändern..."
        Me.cmdAendern.Name = "cmdAendern"
        Me.cmdAendern.TabIndex = 6
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmdSchliessen.Location = New System.Drawing.Point(672, 524)
        Me.cmdSchliessen.Size = New System.Drawing.Size(120, 26)
        Me.cmdSchliessen.Text = "Schließen"
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.TabIndex = 7
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(8, 24)
        Me.lblStart.Size = New System.Drawing.Size(64, 20)
        Me.lblStart.Text = "Start"
        Me.lblStart.Name = "lblStart"
        Me.lblStart.TabIndex = 0
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(80, 20)
        Me.dtpStart.Size = New System.Drawing.Size(184, 20)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.TabIndex = 1
        '
        'cmbStartStunde
        '
        Me.cmbStartStunde.Location = New System.Drawing.Point(272, 20)
        Me.cmbStartStunde.Size = New System.Drawing.Size(44, 21)
        Me.cmbStartStunde.Name = "cmbStartStunde"
        Me.cmbStartStunde.TabIndex = 2
        '
        'lblDoppelPktStart
        '
        Me.lblDoppelPktStart.Location = New System.Drawing.Point(318, 24)
        Me.lblDoppelPktStart.Size = New System.Drawing.Size(8, 20)
        Me.lblDoppelPktStart.Text = ":"
        Me.lblDoppelPktStart.Name = "lblDoppelPktStart"
        Me.lblDoppelPktStart.TabIndex = 3
        '
        'cmbStartMinute
        '
        Me.cmbStartMinute.Location = New System.Drawing.Point(328, 20)
        Me.cmbStartMinute.Size = New System.Drawing.Size(44, 21)
        Me.cmbStartMinute.Name = "cmbStartMinute"
        Me.cmbStartMinute.TabIndex = 4
        '
        'lblKmStart
        '
        Me.lblKmStart.Location = New System.Drawing.Point(392, 24)
        Me.lblKmStart.Size = New System.Drawing.Size(72, 20)
        Me.lblKmStart.Text = "km-Stand"
        Me.lblKmStart.Name = "lblKmStart"
        Me.lblKmStart.TabIndex = 5
        '
        'txtKmStart
        '
        Me.txtKmStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKmStart.Location = New System.Drawing.Point(468, 20)
        Me.txtKmStart.Size = New System.Drawing.Size(96, 20)
        Me.txtKmStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKmStart.Name = "txtKmStart"
        Me.txtKmStart.TabIndex = 6
        '
        'lblArt
        '
        Me.lblArt.Location = New System.Drawing.Point(584, 24)
        Me.lblArt.Size = New System.Drawing.Size(48, 20)
        Me.lblArt.Text = "Art"
        Me.lblArt.Name = "lblArt"
        Me.lblArt.TabIndex = 7
        '
        'cmbPrivGesch
        '
        Me.cmbPrivGesch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrivGesch.Location = New System.Drawing.Point(636, 20)
        Me.cmbPrivGesch.Size = New System.Drawing.Size(136, 21)
        Me.cmbPrivGesch.Name = "cmbPrivGesch"
        Me.cmbPrivGesch.TabIndex = 8
        '
        'lblEnde
        '
        Me.lblEnde.Location = New System.Drawing.Point(8, 54)
        Me.lblEnde.Size = New System.Drawing.Size(64, 20)
        Me.lblEnde.Text = "Ende"
        Me.lblEnde.Name = "lblEnde"
        Me.lblEnde.TabIndex = 9
        '
        'dtpEnde
        '
        Me.dtpEnde.Location = New System.Drawing.Point(80, 50)
        Me.dtpEnde.Size = New System.Drawing.Size(184, 20)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.TabIndex = 10
        '
        'cmbEndeStunde
        '
        Me.cmbEndeStunde.Location = New System.Drawing.Point(272, 50)
        Me.cmbEndeStunde.Size = New System.Drawing.Size(44, 21)
        Me.cmbEndeStunde.Name = "cmbEndeStunde"
        Me.cmbEndeStunde.TabIndex = 11
        '
        'lblDoppelPktEnde
        '
        Me.lblDoppelPktEnde.Location = New System.Drawing.Point(318, 54)
        Me.lblDoppelPktEnde.Size = New System.Drawing.Size(8, 20)
        Me.lblDoppelPktEnde.Text = ":"
        Me.lblDoppelPktEnde.Name = "lblDoppelPktEnde"
        Me.lblDoppelPktEnde.TabIndex = 12
        '
        'cmbEndeMinute
        '
        Me.cmbEndeMinute.Location = New System.Drawing.Point(328, 50)
        Me.cmbEndeMinute.Size = New System.Drawing.Size(44, 21)
        Me.cmbEndeMinute.Name = "cmbEndeMinute"
        Me.cmbEndeMinute.TabIndex = 13
        '
        'lblKmEnde
        '
        Me.lblKmEnde.Location = New System.Drawing.Point(392, 54)
        Me.lblKmEnde.Size = New System.Drawing.Size(72, 20)
        Me.lblKmEnde.Text = "km-Stand"
        Me.lblKmEnde.Name = "lblKmEnde"
        Me.lblKmEnde.TabIndex = 14
        '
        'txtKmEnde
        '
        Me.txtKmEnde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKmEnde.Location = New System.Drawing.Point(468, 50)
        Me.txtKmEnde.Size = New System.Drawing.Size(96, 20)
        Me.txtKmEnde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKmEnde.Name = "txtKmEnde"
        Me.txtKmEnde.TabIndex = 15
        '
        'lblZiel
        '
        Me.lblZiel.Location = New System.Drawing.Point(8, 86)
        Me.lblZiel.Size = New System.Drawing.Size(110, 20)
        Me.lblZiel.Text = "Reiseziel"
        Me.lblZiel.Name = "lblZiel"
        Me.lblZiel.TabIndex = 16
        '
        'txtReiseZiel
        '
        Me.txtReiseZiel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReiseZiel.Location = New System.Drawing.Point(120, 84)
        Me.txtReiseZiel.Size = New System.Drawing.Size(250, 20)
        Me.txtReiseZiel.Name = "txtReiseZiel"
        Me.txtReiseZiel.TabIndex = 17
        '
        'lblZweck
        '
        Me.lblZweck.Location = New System.Drawing.Point(392, 86)
        Me.lblZweck.Size = New System.Drawing.Size(90, 20)
        Me.lblZweck.Text = "Reisezweck"
        Me.lblZweck.Name = "lblZweck"
        Me.lblZweck.TabIndex = 18
        '
        'txtReiseZweck
        '
        Me.txtReiseZweck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReiseZweck.Location = New System.Drawing.Point(484, 84)
        Me.txtReiseZweck.Size = New System.Drawing.Size(288, 20)
        Me.txtReiseZweck.Name = "txtReiseZweck"
        Me.txtReiseZweck.TabIndex = 19
        '
        'lblBesPersonen
        '
        Me.lblBesPersonen.Location = New System.Drawing.Point(8, 118)
        Me.lblBesPersonen.Size = New System.Drawing.Size(110, 20)
        Me.lblBesPersonen.Text = "Besuchte Personen"
        Me.lblBesPersonen.Name = "lblBesPersonen"
        Me.lblBesPersonen.TabIndex = 20
        '
        'txtBesPers
        '
        Me.txtBesPers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBesPers.Location = New System.Drawing.Point(120, 116)
        Me.txtBesPers.Size = New System.Drawing.Size(526, 20)
        Me.txtBesPers.Name = "txtBesPers"
        Me.txtBesPers.TabIndex = 21
        '
        'cmdEintragen
        '
        Me.cmdEintragen.Location = New System.Drawing.Point(660, 112)
        Me.cmdEintragen.Size = New System.Drawing.Size(112, 26)
        Me.cmdEintragen.Text = "Eintragen"
        Me.cmdEintragen.Name = "cmdEintragen"
        Me.cmdEintragen.TabIndex = 22
        '
        'frmFahrtenbuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 558)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.cmdAendern)
        Me.Controls.Add(Me.grpNeuerEintrag)
        Me.Controls.Add(Me.grdFahrtenbuch)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.mnuFahrtenbuch)
        Me.MainMenuStrip = Me.mnuFahrtenbuch
        Me.MinimumSize = New System.Drawing.Size(816, 400)
        Me.Name = "frmFahrtenbuch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fahrtenbuch"
        Me.mnuFahrtenbuch.ResumeLayout(False)
        Me.mnuFahrtenbuch.PerformLayout()
        CType(Me.grdFahrtenbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNeuerEintrag.ResumeLayout(False)
        Me.grpNeuerEintrag.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuFahrtenbuch As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrenner1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSchliessen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZeitraum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJahr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBenutzerdef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdFahrtenbuch As System.Windows.Forms.DataGridView
    Friend WithEvents grpNeuerEintrag As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAendern As System.Windows.Forms.Button
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbStartStunde As System.Windows.Forms.ComboBox
    Friend WithEvents lblDoppelPktStart As System.Windows.Forms.Label
    Friend WithEvents cmbStartMinute As System.Windows.Forms.ComboBox
    Friend WithEvents lblKmStart As System.Windows.Forms.Label
    Friend WithEvents txtKmStart As System.Windows.Forms.TextBox
    Friend WithEvents lblArt As System.Windows.Forms.Label
    Friend WithEvents cmbPrivGesch As System.Windows.Forms.ComboBox
    Friend WithEvents lblEnde As System.Windows.Forms.Label
    Friend WithEvents dtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbEndeStunde As System.Windows.Forms.ComboBox
    Friend WithEvents lblDoppelPktEnde As System.Windows.Forms.Label
    Friend WithEvents cmbEndeMinute As System.Windows.Forms.ComboBox
    Friend WithEvents lblKmEnde As System.Windows.Forms.Label
    Friend WithEvents txtKmEnde As System.Windows.Forms.TextBox
    Friend WithEvents lblZiel As System.Windows.Forms.Label
    Friend WithEvents txtReiseZiel As System.Windows.Forms.TextBox
    Friend WithEvents lblZweck As System.Windows.Forms.Label
    Friend WithEvents txtReiseZweck As System.Windows.Forms.TextBox
    Friend WithEvents lblBesPersonen As System.Windows.Forms.Label
    Friend WithEvents txtBesPers As System.Windows.Forms.TextBox
    Friend WithEvents cmdEintragen As System.Windows.Forms.Button
End Class
