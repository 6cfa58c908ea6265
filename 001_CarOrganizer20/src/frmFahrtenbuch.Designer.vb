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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFahrtenbuch))
        Me.mnuFahrtenbuch = New System.Windows.Forms.MenuStrip()
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZeitraum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJahr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBenutzerdef = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker()
        Me.grdFahrtenbuch = New System.Windows.Forms.DataGridView()
        Me.grpNeueFahrt = New System.Windows.Forms.GroupBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.txtStartZeit = New System.Windows.Forms.TextBox()
        Me.lblEnde = New System.Windows.Forms.Label()
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker()
        Me.txtEndeZeit = New System.Windows.Forms.TextBox()
        Me.lblKmStart = New System.Windows.Forms.Label()
        Me.txtKmStart = New System.Windows.Forms.TextBox()
        Me.lblKmEnde = New System.Windows.Forms.Label()
        Me.txtKmEnde = New System.Windows.Forms.TextBox()
        Me.lblZiel = New System.Windows.Forms.Label()
        Me.txtReiseZiel = New System.Windows.Forms.TextBox()
        Me.lblZweck = New System.Windows.Forms.Label()
        Me.txtReiseZweck = New System.Windows.Forms.TextBox()
        Me.lblBesPersonen = New System.Windows.Forms.Label()
        Me.txtBesPers = New System.Windows.Forms.TextBox()
        Me.cmdEintragen = New System.Windows.Forms.Button()
        Me.cmdAendern = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.mnuFahrtenbuch.SuspendLayout()
        CType(Me.grdFahrtenbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNeueFahrt.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuFahrtenbuch
        '
        Me.mnuFahrtenbuch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuZeitraum})
        Me.mnuFahrtenbuch.Location = New System.Drawing.Point(0, 0)
        Me.mnuFahrtenbuch.Name = "mnuFahrtenbuch"
        Me.mnuFahrtenbuch.Size = New System.Drawing.Size(760, 24)
        Me.mnuFahrtenbuch.TabIndex = 0
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImport, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Text = "Datei"
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Text = "Importieren..."
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuZeitraum
        '
        Me.mnuZeitraum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonat, Me.mnuJahr, Me.mnuBenutzerdef})
        Me.mnuZeitraum.Name = "mnuZeitraum"
        Me.mnuZeitraum.Text = "Zeitraum"
        '
        'mnuMonat
        '
        Me.mnuMonat.Checked = True
        Me.mnuMonat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMonat.Name = "mnuMonat"
        Me.mnuMonat.Text = "Monatsübersicht"
        '
        'mnuJahr
        '
        Me.mnuJahr.Name = "mnuJahr"
        Me.mnuJahr.Text = "Jahresübersicht"
        '
        'mnuBenutzerdef
        '
        Me.mnuBenutzerdef.Name = "mnuBenutzerdef"
        Me.mnuBenutzerdef.Text = "Benutzerdefiniert..."
        '
        'lblDatum
        '
        Me.lblDatum.Location = New System.Drawing.Point(8, 35)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(56, 20)
        Me.lblDatum.TabIndex = 1
        Me.lblDatum.Text = "Datum"
        '
        'dtpDatum
        '
        Me.dtpDatum.Location = New System.Drawing.Point(64, 32)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(192, 20)
        Me.dtpDatum.TabIndex = 2
        '
        'grdFahrtenbuch
        '
        Me.grdFahrtenbuch.AllowUserToAddRows = False
        Me.grdFahrtenbuch.AllowUserToDeleteRows = False
        Me.grdFahrtenbuch.AllowUserToResizeRows = False
        Me.grdFahrtenbuch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFahrtenbuch.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdFahrtenbuch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFahrtenbuch.Location = New System.Drawing.Point(8, 64)
        Me.grdFahrtenbuch.MultiSelect = False
        Me.grdFahrtenbuch.Name = "grdFahrtenbuch"
        Me.grdFahrtenbuch.ReadOnly = True
        Me.grdFahrtenbuch.RowHeadersVisible = False
        Me.grdFahrtenbuch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFahrtenbuch.Size = New System.Drawing.Size(744, 256)
        Me.grdFahrtenbuch.TabIndex = 3
        '
        'grpNeueFahrt
        '
        Me.grpNeueFahrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNeueFahrt.Controls.Add(Me.lblStart)
        Me.grpNeueFahrt.Controls.Add(Me.dtpStart)
        Me.grpNeueFahrt.Controls.Add(Me.txtStartZeit)
        Me.grpNeueFahrt.Controls.Add(Me.lblKmStart)
        Me.grpNeueFahrt.Controls.Add(Me.txtKmStart)
        Me.grpNeueFahrt.Controls.Add(Me.lblEnde)
        Me.grpNeueFahrt.Controls.Add(Me.dtpEnde)
        Me.grpNeueFahrt.Controls.Add(Me.txtEndeZeit)
        Me.grpNeueFahrt.Controls.Add(Me.lblKmEnde)
        Me.grpNeueFahrt.Controls.Add(Me.txtKmEnde)
        Me.grpNeueFahrt.Controls.Add(Me.lblZiel)
        Me.grpNeueFahrt.Controls.Add(Me.txtReiseZiel)
        Me.grpNeueFahrt.Controls.Add(Me.lblZweck)
        Me.grpNeueFahrt.Controls.Add(Me.txtReiseZweck)
        Me.grpNeueFahrt.Controls.Add(Me.lblBesPersonen)
        Me.grpNeueFahrt.Controls.Add(Me.txtBesPers)
        Me.grpNeueFahrt.Controls.Add(Me.cmdEintragen)
        Me.grpNeueFahrt.Location = New System.Drawing.Point(8, 328)
        Me.grpNeueFahrt.Name = "grpNeueFahrt"
        Me.grpNeueFahrt.Size = New System.Drawing.Size(744, 144)
        Me.grpNeueFahrt.TabIndex = 4
        Me.grpNeueFahrt.TabStop = False
        Me.grpNeueFahrt.Text = "Neue Fahrt"
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(8, 27)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(56, 20)
        Me.lblStart.TabIndex = 20
        Me.lblStart.Text = "Start"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(64, 24)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(192, 20)
        Me.dtpStart.TabIndex = 0
        '
        'txtStartZeit
        '
        Me.txtStartZeit.Location = New System.Drawing.Point(264, 24)
        Me.txtStartZeit.Name = "txtStartZeit"
        Me.txtStartZeit.Size = New System.Drawing.Size(56, 20)
        Me.txtStartZeit.TabIndex = 1
        Me.txtStartZeit.Text = "00:00"
        Me.txtStartZeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblKmStart
        '
        Me.lblKmStart.Location = New System.Drawing.Point(336, 27)
        Me.lblKmStart.Name = "lblKmStart"
        Me.lblKmStart.Size = New System.Drawing.Size(64, 20)
        Me.lblKmStart.TabIndex = 21
        Me.lblKmStart.Text = "km-Stand"
        '
        'txtKmStart
        '
        Me.txtKmStart.Location = New System.Drawing.Point(400, 24)
        Me.txtKmStart.Name = "txtKmStart"
        Me.txtKmStart.Size = New System.Drawing.Size(80, 20)
        Me.txtKmStart.TabIndex = 2
        '
        'lblEnde
        '
        Me.lblEnde.Location = New System.Drawing.Point(8, 59)
        Me.lblEnde.Name = "lblEnde"
        Me.lblEnde.Size = New System.Drawing.Size(56, 20)
        Me.lblEnde.TabIndex = 22
        Me.lblEnde.Text = "Ende"
        '
        'dtpEnde
        '
        Me.dtpEnde.Location = New System.Drawing.Point(64, 56)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.Size = New System.Drawing.Size(192, 20)
        Me.dtpEnde.TabIndex = 3
        '
        'txtEndeZeit
        '
        Me.txtEndeZeit.Location = New System.Drawing.Point(264, 56)
        Me.txtEndeZeit.Name = "txtEndeZeit"
        Me.txtEndeZeit.Size = New System.Drawing.Size(56, 20)
        Me.txtEndeZeit.TabIndex = 4
        Me.txtEndeZeit.Text = "00:00"
        Me.txtEndeZeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblKmEnde
        '
        Me.lblKmEnde.Location = New System.Drawing.Point(336, 59)
        Me.lblKmEnde.Name = "lblKmEnde"
        Me.lblKmEnde.Size = New System.Drawing.Size(64, 20)
        Me.lblKmEnde.TabIndex = 23
        Me.lblKmEnde.Text = "km-Stand"
        '
        'txtKmEnde
        '
        Me.txtKmEnde.Location = New System.Drawing.Point(400, 56)
        Me.txtKmEnde.Name = "txtKmEnde"
        Me.txtKmEnde.Size = New System.Drawing.Size(80, 20)
        Me.txtKmEnde.TabIndex = 5
        '
        'lblZiel
        '
        Me.lblZiel.Location = New System.Drawing.Point(496, 27)
        Me.lblZiel.Name = "lblZiel"
        Me.lblZiel.Size = New System.Drawing.Size(88, 20)
        Me.lblZiel.TabIndex = 24
        Me.lblZiel.Text = "Reiseziel"
        '
        'txtReiseZiel
        '
        Me.txtReiseZiel.Location = New System.Drawing.Point(584, 24)
        Me.txtReiseZiel.Name = "txtReiseZiel"
        Me.txtReiseZiel.Size = New System.Drawing.Size(152, 20)
        Me.txtReiseZiel.TabIndex = 6
        '
        'lblZweck
        '
        Me.lblZweck.Location = New System.Drawing.Point(496, 59)
        Me.lblZweck.Name = "lblZweck"
        Me.lblZweck.Size = New System.Drawing.Size(88, 20)
        Me.lblZweck.TabIndex = 25
        Me.lblZweck.Text = "Reisezweck"
        '
        'txtReiseZweck
        '
        Me.txtReiseZweck.Location = New System.Drawing.Point(584, 56)
        Me.txtReiseZweck.Name = "txtReiseZweck"
        Me.txtReiseZweck.Size = New System.Drawing.Size(152, 20)
        Me.txtReiseZweck.TabIndex = 7
        '
        'lblBesPersonen
        '
        Me.lblBesPersonen.Location = New System.Drawing.Point(464, 91)
        Me.lblBesPersonen.Name = "lblBesPersonen"
        Me.lblBesPersonen.Size = New System.Drawing.Size(120, 20)
        Me.lblBesPersonen.TabIndex = 26
        Me.lblBesPersonen.Text = "Besuchte Personen"
        '
        'txtBesPers
        '
        Me.txtBesPers.Location = New System.Drawing.Point(584, 88)
        Me.txtBesPers.Name = "txtBesPers"
        Me.txtBesPers.Size = New System.Drawing.Size(152, 20)
        Me.txtBesPers.TabIndex = 8
        '
        'cmdEintragen
        '
        Me.cmdEintragen.Enabled = False
        Me.cmdEintragen.Location = New System.Drawing.Point(400, 112)
        Me.cmdEintragen.Name = "cmdEintragen"
        Me.cmdEintragen.Size = New System.Drawing.Size(80, 24)
        Me.cmdEintragen.TabIndex = 9
        Me.cmdEintragen.Text = "Eintragen"
        Me.cmdEintragen.UseVisualStyleBackColor = True
        '
        'cmdAendern
        '
        Me.cmdAendern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAendern.Location = New System.Drawing.Point(8, 480)
        Me.cmdAendern.Name = "cmdAendern"
        Me.cmdAendern.Size = New System.Drawing.Size(96, 24)
        Me.cmdAendern.TabIndex = 5
        Me.cmdAendern.Text = "Ändern..."
        Me.cmdAendern.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdImport.Location = New System.Drawing.Point(112, 480)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(96, 24)
        Me.cmdImport.TabIndex = 6
        Me.cmdImport.Text = "Import..."
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(656, 480)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmFahrtenbuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 512)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdAendern)
        Me.Controls.Add(Me.grpNeueFahrt)
        Me.Controls.Add(Me.grdFahrtenbuch)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.mnuFahrtenbuch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuFahrtenbuch
        Me.MinimumSize = New System.Drawing.Size(776, 550)
        Me.Name = "frmFahrtenbuch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fahrtenbuch"
        Me.mnuFahrtenbuch.ResumeLayout(False)
        Me.mnuFahrtenbuch.PerformLayout()
        CType(Me.grdFahrtenbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNeueFahrt.ResumeLayout(False)
        Me.grpNeueFahrt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuFahrtenbuch As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZeitraum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJahr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBenutzerdef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdFahrtenbuch As System.Windows.Forms.DataGridView
    Friend WithEvents grpNeueFahrt As System.Windows.Forms.GroupBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtStartZeit As System.Windows.Forms.TextBox
    Friend WithEvents lblEnde As System.Windows.Forms.Label
    Friend WithEvents dtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtEndeZeit As System.Windows.Forms.TextBox
    Friend WithEvents lblKmStart As System.Windows.Forms.Label
    Friend WithEvents txtKmStart As System.Windows.Forms.TextBox
    Friend WithEvents lblKmEnde As System.Windows.Forms.Label
    Friend WithEvents txtKmEnde As System.Windows.Forms.TextBox
    Friend WithEvents lblZiel As System.Windows.Forms.Label
    Friend WithEvents txtReiseZiel As System.Windows.Forms.TextBox
    Friend WithEvents lblZweck As System.Windows.Forms.Label
    Friend WithEvents txtReiseZweck As System.Windows.Forms.TextBox
    Friend WithEvents lblBesPersonen As System.Windows.Forms.Label
    Friend WithEvents txtBesPers As System.Windows.Forms.TextBox
    Friend WithEvents cmdEintragen As System.Windows.Forms.Button
    Friend WithEvents cmdAendern As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
