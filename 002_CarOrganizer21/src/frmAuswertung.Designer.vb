<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuswertung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuswertung))
        Me.mnuAuswertung = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZeitraum = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMonat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuJahr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBenutzerdef = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnsicht = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKraftstVerbr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGesamt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVergleich = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem
        Me.picGrafik = New System.Windows.Forms.PictureBox
        Me.lblAuswertung = New System.Windows.Forms.Label
        Me.grpUebersicht = New System.Windows.Forms.GroupBox
        Me.lblGesamtKost = New System.Windows.Forms.Label
        Me.lblGesamtKostWert = New System.Windows.Forms.Label
        Me.lblGesamtKostWaehr = New System.Windows.Forms.Label
        Me.lblKostDurchSchn = New System.Windows.Forms.Label
        Me.lblKostDurchSchnWert = New System.Windows.Forms.Label
        Me.lblKostDurchSchnWaehr = New System.Windows.Forms.Label
        Me.lblDurchSchnVerbr = New System.Windows.Forms.Label
        Me.lblDurchSchnVerbrWert = New System.Windows.Forms.Label
        Me.lblDurchSchnVerbrEinheit = New System.Windows.Forms.Label
        Me.lblMaxVerbr = New System.Windows.Forms.Label
        Me.lblMaxVerbrWert = New System.Windows.Forms.Label
        Me.lblMaxVerbrEinheit = New System.Windows.Forms.Label
        Me.lblMinVerbr = New System.Windows.Forms.Label
        Me.lblMinVerbrWert = New System.Windows.Forms.Label
        Me.lblMinVerbrEinheit = New System.Windows.Forms.Label
        Me.lblFahrstrecke = New System.Windows.Forms.Label
        Me.lblFahrstreckeWert = New System.Windows.Forms.Label
        Me.lblFahrstreckeEinheit = New System.Windows.Forms.Label
        Me.lblFahrstrDurchSchn = New System.Windows.Forms.Label
        Me.lblFahrstrDurchSchnWert = New System.Windows.Forms.Label
        Me.lblFahrstrDurchSchnEinheit = New System.Windows.Forms.Label
        Me.cmdDrucken = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.mnuAuswertung.SuspendLayout()
        CType(Me.picGrafik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUebersicht.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuAuswertung
        '
        Me.mnuAuswertung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuExtras})
        Me.mnuAuswertung.Location = New System.Drawing.Point(0, 0)
        Me.mnuAuswertung.Name = "mnuAuswertung"
        Me.mnuAuswertung.Size = New System.Drawing.Size(828, 24)
        Me.mnuAuswertung.TabIndex = 0
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDrucken, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Text = "Datei"
        '
        'mnuDrucken
        '
        Me.mnuDrucken.Name = "mnuDrucken"
        Me.mnuDrucken.Text = "Drucken"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZeitraum, Me.mnuAnsicht, Me.mnuVergleich, Me.mnuOptionen})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Text = "Extras"
        '
        'mnuZeitraum
        '
        Me.mnuZeitraum.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonat, Me.mnuJahr, Me.mnuBenutzerdef})
        Me.mnuZeitraum.Name = "mnuZeitraum"
        Me.mnuZeitraum.Text = "Zeitraum"
        '
        'mnuMonat
        '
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
        Me.mnuBenutzerdef.Text = "Benutzerdefiniert"
        '
        'mnuAnsicht
        '
        Me.mnuAnsicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKraftstVerbr, Me.mnuGesamt})
        Me.mnuAnsicht.Name = "mnuAnsicht"
        Me.mnuAnsicht.Text = "Ansicht"
        '
        'mnuKraftstVerbr
        '
        Me.mnuKraftstVerbr.Name = "mnuKraftstVerbr"
        Me.mnuKraftstVerbr.Text = "Kraftstoffverbrauch"
        '
        'mnuGesamt
        '
        Me.mnuGesamt.Name = "mnuGesamt"
        Me.mnuGesamt.Text = "Gesamtübersicht"
        '
        'mnuVergleich
        '
        Me.mnuVergleich.Name = "mnuVergleich"
        Me.mnuVergleich.Text = "Fahrzeugvergleich"
        Me.mnuVergleich.Visible = False
        '
        'mnuOptionen
        '
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Text = "Optionen"
        '
        'picGrafik
        '
        Me.picGrafik.BackColor = System.Drawing.Color.White
        Me.picGrafik.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGrafik.Location = New System.Drawing.Point(12, 36)
        Me.picGrafik.Name = "picGrafik"
        Me.picGrafik.Size = New System.Drawing.Size(540, 400)
        Me.picGrafik.TabIndex = 1
        Me.picGrafik.TabStop = False
        '
        'lblAuswertung
        '
        Me.lblAuswertung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuswertung.Location = New System.Drawing.Point(566, 36)
        Me.lblAuswertung.Name = "lblAuswertung"
        Me.lblAuswertung.Size = New System.Drawing.Size(250, 20)
        Me.lblAuswertung.TabIndex = 2
        Me.lblAuswertung.Text = "Gesamtübersicht"
        '
        'grpUebersicht
        '
        Me.grpUebersicht.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblGesamtKost, Me.lblGesamtKostWert, Me.lblGesamtKostWaehr, Me.lblKostDurchSchn, Me.lblKostDurchSchnWert, Me.lblKostDurchSchnWaehr, Me.lblDurchSchnVerbr, Me.lblDurchSchnVerbrWert, Me.lblDurchSchnVerbrEinheit, Me.lblMaxVerbr, Me.lblMaxVerbrWert, Me.lblMaxVerbrEinheit, Me.lblMinVerbr, Me.lblMinVerbrWert, Me.lblMinVerbrEinheit, Me.lblFahrstrecke, Me.lblFahrstreckeWert, Me.lblFahrstreckeEinheit, Me.lblFahrstrDurchSchn, Me.lblFahrstrDurchSchnWert, Me.lblFahrstrDurchSchnEinheit})
        Me.grpUebersicht.Location = New System.Drawing.Point(566, 62)
        Me.grpUebersicht.Name = "grpUebersicht"
        Me.grpUebersicht.Size = New System.Drawing.Size(250, 304)
        Me.grpUebersicht.TabIndex = 3
        Me.grpUebersicht.TabStop = False
        Me.grpUebersicht.Text = "Monatsübersicht"
        '
        'lblGesamtKost
        '
        Me.lblGesamtKost.Location = New System.Drawing.Point(8, 20)
        Me.lblGesamtKost.Name = "lblGesamtKost"
        Me.lblGesamtKost.Size = New System.Drawing.Size(112, 32)
        Me.lblGesamtKost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGesamtKost.Text = "Gesamtkosten"
        '
        'lblGesamtKostWert
        '
        Me.lblGesamtKostWert.Location = New System.Drawing.Point(124, 20)
        Me.lblGesamtKostWert.Name = "lblGesamtKostWert"
        Me.lblGesamtKostWert.Size = New System.Drawing.Size(64, 32)
        Me.lblGesamtKostWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGesamtKostWert.Text = "0.00"
        '
        'lblGesamtKostWaehr
        '
        Me.lblGesamtKostWaehr.Location = New System.Drawing.Point(192, 20)
        Me.lblGesamtKostWaehr.Name = "lblGesamtKostWaehr"
        Me.lblGesamtKostWaehr.Size = New System.Drawing.Size(52, 32)
        Me.lblGesamtKostWaehr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGesamtKostWaehr.Text = "EUR"
        '
        'lblKostDurchSchn
        '
        Me.lblKostDurchSchn.Location = New System.Drawing.Point(8, 56)
        Me.lblKostDurchSchn.Name = "lblKostDurchSchn"
        Me.lblKostDurchSchn.Size = New System.Drawing.Size(112, 32)
        Me.lblKostDurchSchn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKostDurchSchn.Text = "Kosten pro Tag (Durchschnitt)"
        '
        'lblKostDurchSchnWert
        '
        Me.lblKostDurchSchnWert.Location = New System.Drawing.Point(124, 56)
        Me.lblKostDurchSchnWert.Name = "lblKostDurchSchnWert"
        Me.lblKostDurchSchnWert.Size = New System.Drawing.Size(64, 32)
        Me.lblKostDurchSchnWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKostDurchSchnWert.Text = "0.00"
        '
        'lblKostDurchSchnWaehr
        '
        Me.lblKostDurchSchnWaehr.Location = New System.Drawing.Point(192, 56)
        Me.lblKostDurchSchnWaehr.Name = "lblKostDurchSchnWaehr"
        Me.lblKostDurchSchnWaehr.Size = New System.Drawing.Size(52, 32)
        Me.lblKostDurchSchnWaehr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKostDurchSchnWaehr.Text = "EUR"
        '
        'lblDurchSchnVerbr
        '
        Me.lblDurchSchnVerbr.Location = New System.Drawing.Point(8, 100)
        Me.lblDurchSchnVerbr.Name = "lblDurchSchnVerbr"
        Me.lblDurchSchnVerbr.Size = New System.Drawing.Size(112, 32)
        Me.lblDurchSchnVerbr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDurchSchnVerbr.Text = "Durchschnitts- verbrauch"
        '
        'lblDurchSchnVerbrWert
        '
        Me.lblDurchSchnVerbrWert.Location = New System.Drawing.Point(124, 100)
        Me.lblDurchSchnVerbrWert.Name = "lblDurchSchnVerbrWert"
        Me.lblDurchSchnVerbrWert.Size = New System.Drawing.Size(64, 32)
        Me.lblDurchSchnVerbrWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDurchSchnVerbrWert.Text = "0.00"
        '
        'lblDurchSchnVerbrEinheit
        '
        Me.lblDurchSchnVerbrEinheit.Location = New System.Drawing.Point(192, 100)
        Me.lblDurchSchnVerbrEinheit.Name = "lblDurchSchnVerbrEinheit"
        Me.lblDurchSchnVerbrEinheit.Size = New System.Drawing.Size(52, 32)
        Me.lblDurchSchnVerbrEinheit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDurchSchnVerbrEinheit.Text = "l/100km"
        '
        'lblMaxVerbr
        '
        Me.lblMaxVerbr.Location = New System.Drawing.Point(8, 136)
        Me.lblMaxVerbr.Name = "lblMaxVerbr"
        Me.lblMaxVerbr.Size = New System.Drawing.Size(112, 32)
        Me.lblMaxVerbr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMaxVerbr.Text = "Maximalverbrauch"
        '
        'lblMaxVerbrWert
        '
        Me.lblMaxVerbrWert.Location = New System.Drawing.Point(124, 136)
        Me.lblMaxVerbrWert.Name = "lblMaxVerbrWert"
        Me.lblMaxVerbrWert.Size = New System.Drawing.Size(64, 32)
        Me.lblMaxVerbrWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMaxVerbrWert.Text = "0.00"
        '
        'lblMaxVerbrEinheit
        '
        Me.lblMaxVerbrEinheit.Location = New System.Drawing.Point(192, 136)
        Me.lblMaxVerbrEinheit.Name = "lblMaxVerbrEinheit"
        Me.lblMaxVerbrEinheit.Size = New System.Drawing.Size(52, 32)
        Me.lblMaxVerbrEinheit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMaxVerbrEinheit.Text = "l/100km"
        '
        'lblMinVerbr
        '
        Me.lblMinVerbr.Location = New System.Drawing.Point(8, 172)
        Me.lblMinVerbr.Name = "lblMinVerbr"
        Me.lblMinVerbr.Size = New System.Drawing.Size(112, 32)
        Me.lblMinVerbr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMinVerbr.Text = "Minimalverbrauch"
        '
        'lblMinVerbrWert
        '
        Me.lblMinVerbrWert.Location = New System.Drawing.Point(124, 172)
        Me.lblMinVerbrWert.Name = "lblMinVerbrWert"
        Me.lblMinVerbrWert.Size = New System.Drawing.Size(64, 32)
        Me.lblMinVerbrWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMinVerbrWert.Text = "0.00"
        '
        'lblMinVerbrEinheit
        '
        Me.lblMinVerbrEinheit.Location = New System.Drawing.Point(192, 172)
        Me.lblMinVerbrEinheit.Name = "lblMinVerbrEinheit"
        Me.lblMinVerbrEinheit.Size = New System.Drawing.Size(52, 32)
        Me.lblMinVerbrEinheit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMinVerbrEinheit.Text = "l/100km"
        '
        'lblFahrstrecke
        '
        Me.lblFahrstrecke.Location = New System.Drawing.Point(8, 216)
        Me.lblFahrstrecke.Name = "lblFahrstrecke"
        Me.lblFahrstrecke.Size = New System.Drawing.Size(112, 32)
        Me.lblFahrstrecke.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFahrstrecke.Text = "Fahrstrecke"
        '
        'lblFahrstreckeWert
        '
        Me.lblFahrstreckeWert.Location = New System.Drawing.Point(124, 216)
        Me.lblFahrstreckeWert.Name = "lblFahrstreckeWert"
        Me.lblFahrstreckeWert.Size = New System.Drawing.Size(64, 32)
        Me.lblFahrstreckeWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFahrstreckeWert.Text = "0"
        '
        'lblFahrstreckeEinheit
        '
        Me.lblFahrstreckeEinheit.Location = New System.Drawing.Point(192, 216)
        Me.lblFahrstreckeEinheit.Name = "lblFahrstreckeEinheit"
        Me.lblFahrstreckeEinheit.Size = New System.Drawing.Size(52, 32)
        Me.lblFahrstreckeEinheit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFahrstreckeEinheit.Text = "km"
        '
        'lblFahrstrDurchSchn
        '
        Me.lblFahrstrDurchSchn.Location = New System.Drawing.Point(8, 252)
        Me.lblFahrstrDurchSchn.Name = "lblFahrstrDurchSchn"
        Me.lblFahrstrDurchSchn.Size = New System.Drawing.Size(112, 32)
        Me.lblFahrstrDurchSchn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFahrstrDurchSchn.Text = "Fahrstrecke pro Tag (Durchschnitt)"
        '
        'lblFahrstrDurchSchnWert
        '
        Me.lblFahrstrDurchSchnWert.Location = New System.Drawing.Point(124, 252)
        Me.lblFahrstrDurchSchnWert.Name = "lblFahrstrDurchSchnWert"
        Me.lblFahrstrDurchSchnWert.Size = New System.Drawing.Size(64, 32)
        Me.lblFahrstrDurchSchnWert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFahrstrDurchSchnWert.Text = "0"
        '
        'lblFahrstrDurchSchnEinheit
        '
        Me.lblFahrstrDurchSchnEinheit.Location = New System.Drawing.Point(192, 252)
        Me.lblFahrstrDurchSchnEinheit.Name = "lblFahrstrDurchSchnEinheit"
        Me.lblFahrstrDurchSchnEinheit.Size = New System.Drawing.Size(52, 32)
        Me.lblFahrstrDurchSchnEinheit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFahrstrDurchSchnEinheit.Text = "km"
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(566, 412)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(120, 24)
        Me.cmdDrucken.TabIndex = 4
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(696, 412)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(120, 24)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmAuswertung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 448)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.grpUebersicht)
        Me.Controls.Add(Me.lblAuswertung)
        Me.Controls.Add(Me.picGrafik)
        Me.Controls.Add(Me.mnuAuswertung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuAuswertung
        Me.MaximizeBox = False
        Me.Name = "frmAuswertung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auswertung..."
        Me.mnuAuswertung.ResumeLayout(False)
        Me.mnuAuswertung.PerformLayout()
        CType(Me.picGrafik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUebersicht.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuAuswertung As System.Windows.Forms.MenuStrip
    Friend WithEvents lblFahrstrecke As System.Windows.Forms.Label
    Friend WithEvents lblFahrstreckeWert As System.Windows.Forms.Label
    Friend WithEvents lblFahrstreckeEinheit As System.Windows.Forms.Label
    Friend WithEvents lblFahrstrDurchSchn As System.Windows.Forms.Label
    Friend WithEvents lblFahrstrDurchSchnWert As System.Windows.Forms.Label
    Friend WithEvents lblFahrstrDurchSchnEinheit As System.Windows.Forms.Label
End Class
