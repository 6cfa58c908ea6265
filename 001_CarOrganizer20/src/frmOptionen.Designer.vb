<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabOptionen As System.Windows.Forms.TabControl
    Friend WithEvents tabAllgemein As System.Windows.Forms.TabPage
    Friend WithEvents tabFahrzeuge As System.Windows.Forms.TabPage
    Friend WithEvents tabWaehrungen As System.Windows.Forms.TabPage
    Friend WithEvents grpSprache As System.Windows.Forms.GroupBox
    Friend WithEvents rdbDeutsch As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents grpVerbrauch As System.Windows.Forms.GroupBox
    Friend WithEvents rdbLiterPro100km As System.Windows.Forms.RadioButton
    Friend WithEvents rdbKmProLiter As System.Windows.Forms.RadioButton
    Friend WithEvents grpEinstellungen As System.Windows.Forms.GroupBox
    Friend WithEvents chkBemSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents chkHinwAnz As System.Windows.Forms.CheckBox
    Friend WithEvents chkHinwFahrtBuchAnz As System.Windows.Forms.CheckBox
    Friend WithEvents grpBemerkungen As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBemLoeschen As System.Windows.Forms.Button
    Friend WithEvents lblBemLoeschen As System.Windows.Forms.Label
    Friend WithEvents lstFzg As System.Windows.Forms.ListBox
    Friend WithEvents cmdFzgNeu As System.Windows.Forms.Button
    Friend WithEvents cmdFzgBearbeiten As System.Windows.Forms.Button
    Friend WithEvents cmdFzgLoeschen As System.Windows.Forms.Button
    Friend WithEvents lblDefFzg As System.Windows.Forms.Label
    Friend WithEvents cmbDefFzg As System.Windows.Forms.ComboBox
    Friend WithEvents lstWaehr As System.Windows.Forms.ListBox
    Friend WithEvents lblWaehrName As System.Windows.Forms.Label
    Friend WithEvents txtWaehrName As System.Windows.Forms.TextBox
    Friend WithEvents lblWaehrFaktor As System.Windows.Forms.Label
    Friend WithEvents txtWaehrFaktor As System.Windows.Forms.TextBox
    Friend WithEvents lblWaehrDatum As System.Windows.Forms.Label
    Friend WithEvents lblWaehrDatumWert As System.Windows.Forms.Label
    Friend WithEvents cmdWaehrNeu As System.Windows.Forms.Button
    Friend WithEvents cmdWaehrAendern As System.Windows.Forms.Button
    Friend WithEvents cmdWaehrLoeschen As System.Windows.Forms.Button
    Friend WithEvents lblStdWaehr As System.Windows.Forms.Label
    Friend WithEvents cmbStdWaehr As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdUebernehmen As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionen))
        Me.tabOptionen = New System.Windows.Forms.TabControl
        Me.tabAllgemein = New System.Windows.Forms.TabPage
        Me.tabFahrzeuge = New System.Windows.Forms.TabPage
        Me.tabWaehrungen = New System.Windows.Forms.TabPage
        Me.grpSprache = New System.Windows.Forms.GroupBox
        Me.rdbDeutsch = New System.Windows.Forms.RadioButton
        Me.rdbEnglish = New System.Windows.Forms.RadioButton
        Me.grpVerbrauch = New System.Windows.Forms.GroupBox
        Me.rdbLiterPro100km = New System.Windows.Forms.RadioButton
        Me.rdbKmProLiter = New System.Windows.Forms.RadioButton
        Me.grpEinstellungen = New System.Windows.Forms.GroupBox
        Me.chkBemSpeichern = New System.Windows.Forms.CheckBox
        Me.chkHinwAnz = New System.Windows.Forms.CheckBox
        Me.chkHinwFahrtBuchAnz = New System.Windows.Forms.CheckBox
        Me.grpBemerkungen = New System.Windows.Forms.GroupBox
        Me.cmdBemLoeschen = New System.Windows.Forms.Button
        Me.lblBemLoeschen = New System.Windows.Forms.Label
        Me.lstFzg = New System.Windows.Forms.ListBox
        Me.cmdFzgNeu = New System.Windows.Forms.Button
        Me.cmdFzgBearbeiten = New System.Windows.Forms.Button
        Me.cmdFzgLoeschen = New System.Windows.Forms.Button
        Me.lblDefFzg = New System.Windows.Forms.Label
        Me.cmbDefFzg = New System.Windows.Forms.ComboBox
        Me.lstWaehr = New System.Windows.Forms.ListBox
        Me.lblWaehrName = New System.Windows.Forms.Label
        Me.txtWaehrName = New System.Windows.Forms.TextBox
        Me.lblWaehrFaktor = New System.Windows.Forms.Label
        Me.txtWaehrFaktor = New System.Windows.Forms.TextBox
        Me.lblWaehrDatum = New System.Windows.Forms.Label
        Me.lblWaehrDatumWert = New System.Windows.Forms.Label
        Me.cmdWaehrNeu = New System.Windows.Forms.Button
        Me.cmdWaehrAendern = New System.Windows.Forms.Button
        Me.cmdWaehrLoeschen = New System.Windows.Forms.Button
        Me.lblStdWaehr = New System.Windows.Forms.Label
        Me.cmbStdWaehr = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdUebernehmen = New System.Windows.Forms.Button
        Me.tabOptionen.SuspendLayout()
        Me.tabAllgemein.SuspendLayout()
        Me.tabFahrzeuge.SuspendLayout()
        Me.tabWaehrungen.SuspendLayout()
        Me.grpSprache.SuspendLayout()
        Me.grpVerbrauch.SuspendLayout()
        Me.grpEinstellungen.SuspendLayout()
        Me.grpBemerkungen.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptionen
        '
        Me.tabOptionen.Controls.Add(Me.tabAllgemein)
        Me.tabOptionen.Controls.Add(Me.tabFahrzeuge)
        Me.tabOptionen.Controls.Add(Me.tabWaehrungen)
        Me.tabOptionen.Location = New System.Drawing.Point(8, 8)
        Me.tabOptionen.Name = "tabOptionen"
        Me.tabOptionen.Size = New System.Drawing.Size(416, 300)
        Me.tabOptionen.TabIndex = 0
        '
        'tabAllgemein
        '
        Me.tabAllgemein.Controls.Add(Me.grpSprache)
        Me.tabAllgemein.Controls.Add(Me.grpVerbrauch)
        Me.tabAllgemein.Controls.Add(Me.grpEinstellungen)
        Me.tabAllgemein.Controls.Add(Me.grpBemerkungen)
        Me.tabAllgemein.Location = New System.Drawing.Point(4, 22)
        Me.tabAllgemein.Name = "tabAllgemein"
        Me.tabAllgemein.Size = New System.Drawing.Size(408, 274)
        Me.tabAllgemein.TabIndex = 0
        Me.tabAllgemein.Text = "Allgemein"
        '
        'tabFahrzeuge
        '
        Me.tabFahrzeuge.Controls.Add(Me.lstFzg)
        Me.tabFahrzeuge.Controls.Add(Me.cmdFzgNeu)
        Me.tabFahrzeuge.Controls.Add(Me.cmdFzgBearbeiten)
        Me.tabFahrzeuge.Controls.Add(Me.cmdFzgLoeschen)
        Me.tabFahrzeuge.Controls.Add(Me.lblDefFzg)
        Me.tabFahrzeuge.Controls.Add(Me.cmbDefFzg)
        Me.tabFahrzeuge.Location = New System.Drawing.Point(4, 22)
        Me.tabFahrzeuge.Name = "tabFahrzeuge"
        Me.tabFahrzeuge.Size = New System.Drawing.Size(408, 274)
        Me.tabFahrzeuge.TabIndex = 1
        Me.tabFahrzeuge.Text = "Fahrzeuge"
        '
        'tabWaehrungen
        '
        Me.tabWaehrungen.Controls.Add(Me.lstWaehr)
        Me.tabWaehrungen.Controls.Add(Me.lblWaehrName)
        Me.tabWaehrungen.Controls.Add(Me.txtWaehrName)
        Me.tabWaehrungen.Controls.Add(Me.lblWaehrFaktor)
        Me.tabWaehrungen.Controls.Add(Me.txtWaehrFaktor)
        Me.tabWaehrungen.Controls.Add(Me.lblWaehrDatum)
        Me.tabWaehrungen.Controls.Add(Me.lblWaehrDatumWert)
        Me.tabWaehrungen.Controls.Add(Me.cmdWaehrNeu)
        Me.tabWaehrungen.Controls.Add(Me.cmdWaehrAendern)
        Me.tabWaehrungen.Controls.Add(Me.cmdWaehrLoeschen)
        Me.tabWaehrungen.Controls.Add(Me.lblStdWaehr)
        Me.tabWaehrungen.Controls.Add(Me.cmbStdWaehr)
        Me.tabWaehrungen.Location = New System.Drawing.Point(4, 22)
        Me.tabWaehrungen.Name = "tabWaehrungen"
        Me.tabWaehrungen.Size = New System.Drawing.Size(408, 274)
        Me.tabWaehrungen.TabIndex = 2
        Me.tabWaehrungen.Text = "Währungen"
        '
        'grpSprache
        '
        Me.grpSprache.Controls.Add(Me.rdbDeutsch)
        Me.grpSprache.Controls.Add(Me.rdbEnglish)
        Me.grpSprache.Location = New System.Drawing.Point(8, 8)
        Me.grpSprache.Name = "grpSprache"
        Me.grpSprache.Size = New System.Drawing.Size(188, 72)
        Me.grpSprache.TabIndex = 0
        Me.grpSprache.Text = "Sprache"
        '
        'rdbDeutsch
        '
        Me.rdbDeutsch.Location = New System.Drawing.Point(16, 20)
        Me.rdbDeutsch.Name = "rdbDeutsch"
        Me.rdbDeutsch.Size = New System.Drawing.Size(160, 20)
        Me.rdbDeutsch.TabIndex = 0
        Me.rdbDeutsch.Text = "Deutsch"
        '
        'rdbEnglish
        '
        Me.rdbEnglish.Location = New System.Drawing.Point(16, 44)
        Me.rdbEnglish.Name = "rdbEnglish"
        Me.rdbEnglish.Size = New System.Drawing.Size(160, 20)
        Me.rdbEnglish.TabIndex = 1
        Me.rdbEnglish.Text = "English"
        '
        'grpVerbrauch
        '
        Me.grpVerbrauch.Controls.Add(Me.rdbLiterPro100km)
        Me.grpVerbrauch.Controls.Add(Me.rdbKmProLiter)
        Me.grpVerbrauch.Location = New System.Drawing.Point(212, 8)
        Me.grpVerbrauch.Name = "grpVerbrauch"
        Me.grpVerbrauch.Size = New System.Drawing.Size(188, 72)
        Me.grpVerbrauch.TabIndex = 1
        Me.grpVerbrauch.Text = "Verbrauch in"
        '
        'rdbLiterPro100km
        '
        Me.rdbLiterPro100km.Location = New System.Drawing.Point(16, 20)
        Me.rdbLiterPro100km.Name = "rdbLiterPro100km"
        Me.rdbLiterPro100km.Size = New System.Drawing.Size(160, 20)
        Me.rdbLiterPro100km.TabIndex = 0
        Me.rdbLiterPro100km.Text = "l/100km"
        '
        'rdbKmProLiter
        '
        Me.rdbKmProLiter.Location = New System.Drawing.Point(16, 44)
        Me.rdbKmProLiter.Name = "rdbKmProLiter"
        Me.rdbKmProLiter.Size = New System.Drawing.Size(160, 20)
        Me.rdbKmProLiter.TabIndex = 1
        Me.rdbKmProLiter.Text = "km/l"
        '
        'grpEinstellungen
        '
        Me.grpEinstellungen.Controls.Add(Me.chkBemSpeichern)
        Me.grpEinstellungen.Controls.Add(Me.chkHinwAnz)
        Me.grpEinstellungen.Controls.Add(Me.chkHinwFahrtBuchAnz)
        Me.grpEinstellungen.Location = New System.Drawing.Point(8, 88)
        Me.grpEinstellungen.Name = "grpEinstellungen"
        Me.grpEinstellungen.Size = New System.Drawing.Size(392, 96)
        Me.grpEinstellungen.TabIndex = 2
        Me.grpEinstellungen.Text = "Einstellungen"
        '
        'chkBemSpeichern
        '
        Me.chkBemSpeichern.Location = New System.Drawing.Point(16, 20)
        Me.chkBemSpeichern.Name = "chkBemSpeichern"
        Me.chkBemSpeichern.Size = New System.Drawing.Size(360, 20)
        Me.chkBemSpeichern.TabIndex = 0
        Me.chkBemSpeichern.Text = "Bemerkungen speichern"
        '
        'chkHinwAnz
        '
        Me.chkHinwAnz.Location = New System.Drawing.Point(16, 44)
        Me.chkHinwAnz.Name = "chkHinwAnz"
        Me.chkHinwAnz.Size = New System.Drawing.Size(360, 20)
        Me.chkHinwAnz.TabIndex = 1
        Me.chkHinwAnz.Text = "Hinweise zu Reifen anzeigen"
        '
        'chkHinwFahrtBuchAnz
        '
        Me.chkHinwFahrtBuchAnz.Location = New System.Drawing.Point(16, 68)
        Me.chkHinwFahrtBuchAnz.Name = "chkHinwFahrtBuchAnz"
        Me.chkHinwFahrtBuchAnz.Size = New System.Drawing.Size(360, 20)
        Me.chkHinwFahrtBuchAnz.TabIndex = 2
        Me.chkHinwFahrtBuchAnz.Text = "Hinweis zum Fahrtenbuch anzeigen"
        '
        'grpBemerkungen
        '
        Me.grpBemerkungen.Controls.Add(Me.cmdBemLoeschen)
        Me.grpBemerkungen.Controls.Add(Me.lblBemLoeschen)
        Me.grpBemerkungen.Location = New System.Drawing.Point(8, 192)
        Me.grpBemerkungen.Name = "grpBemerkungen"
        Me.grpBemerkungen.Size = New System.Drawing.Size(392, 72)
        Me.grpBemerkungen.TabIndex = 3
        Me.grpBemerkungen.Text = "Gespeicherte Bemerkungen"
        '
        'cmdBemLoeschen
        '
        Me.cmdBemLoeschen.Location = New System.Drawing.Point(16, 24)
        Me.cmdBemLoeschen.Name = "cmdBemLoeschen"
        Me.cmdBemLoeschen.Size = New System.Drawing.Size(168, 24)
        Me.cmdBemLoeschen.TabIndex = 0
        Me.cmdBemLoeschen.Text = "Bemerkungen löschen"
        '
        'lblBemLoeschen
        '
        Me.lblBemLoeschen.Location = New System.Drawing.Point(200, 20)
        Me.lblBemLoeschen.Name = "lblBemLoeschen"
        Me.lblBemLoeschen.Size = New System.Drawing.Size(184, 44)
        Me.lblBemLoeschen.TabIndex = 1
        Me.lblBemLoeschen.Text = ""
        Me.lblBemLoeschen.Visible = False
        '
        'lstFzg
        '
        Me.lstFzg.Location = New System.Drawing.Point(8, 8)
        Me.lstFzg.Name = "lstFzg"
        Me.lstFzg.Size = New System.Drawing.Size(264, 199)
        Me.lstFzg.TabIndex = 0
        '
        'cmdFzgNeu
        '
        Me.cmdFzgNeu.Location = New System.Drawing.Point(288, 8)
        Me.cmdFzgNeu.Name = "cmdFzgNeu"
        Me.cmdFzgNeu.Size = New System.Drawing.Size(112, 24)
        Me.cmdFzgNeu.TabIndex = 1
        Me.cmdFzgNeu.Text = "Neu"
        '
        'cmdFzgBearbeiten
        '
        Me.cmdFzgBearbeiten.Location = New System.Drawing.Point(288, 40)
        Me.cmdFzgBearbeiten.Name = "cmdFzgBearbeiten"
        Me.cmdFzgBearbeiten.Size = New System.Drawing.Size(112, 24)
        Me.cmdFzgBearbeiten.TabIndex = 2
        Me.cmdFzgBearbeiten.Text = "Bearbeiten"
        '
        'cmdFzgLoeschen
        '
        Me.cmdFzgLoeschen.Location = New System.Drawing.Point(288, 72)
        Me.cmdFzgLoeschen.Name = "cmdFzgLoeschen"
        Me.cmdFzgLoeschen.Size = New System.Drawing.Size(112, 24)
        Me.cmdFzgLoeschen.TabIndex = 3
        Me.cmdFzgLoeschen.Text = "Löschen"
        '
        'lblDefFzg
        '
        Me.lblDefFzg.Location = New System.Drawing.Point(8, 228)
        Me.lblDefFzg.Name = "lblDefFzg"
        Me.lblDefFzg.Size = New System.Drawing.Size(128, 16)
        Me.lblDefFzg.TabIndex = 4
        Me.lblDefFzg.Text = "Standardfahrzeug"
        '
        'cmbDefFzg
        '
        Me.cmbDefFzg.Location = New System.Drawing.Point(144, 224)
        Me.cmbDefFzg.Name = "cmbDefFzg"
        Me.cmbDefFzg.Size = New System.Drawing.Size(256, 21)
        Me.cmbDefFzg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefFzg.TabIndex = 5
        '
        'lstWaehr
        '
        Me.lstWaehr.Location = New System.Drawing.Point(8, 8)
        Me.lstWaehr.Name = "lstWaehr"
        Me.lstWaehr.Size = New System.Drawing.Size(136, 199)
        Me.lstWaehr.TabIndex = 0
        '
        'lblWaehrName
        '
        Me.lblWaehrName.Location = New System.Drawing.Point(160, 12)
        Me.lblWaehrName.Name = "lblWaehrName"
        Me.lblWaehrName.Size = New System.Drawing.Size(104, 16)
        Me.lblWaehrName.TabIndex = 1
        Me.lblWaehrName.Text = "Name"
        '
        'txtWaehrName
        '
        Me.txtWaehrName.Location = New System.Drawing.Point(272, 8)
        Me.txtWaehrName.Name = "txtWaehrName"
        Me.txtWaehrName.Size = New System.Drawing.Size(128, 20)
        Me.txtWaehrName.TabIndex = 2
        '
        'lblWaehrFaktor
        '
        Me.lblWaehrFaktor.Location = New System.Drawing.Point(160, 44)
        Me.lblWaehrFaktor.Name = "lblWaehrFaktor"
        Me.lblWaehrFaktor.Size = New System.Drawing.Size(104, 16)
        Me.lblWaehrFaktor.TabIndex = 3
        Me.lblWaehrFaktor.Text = "Wert in EUR"
        '
        'txtWaehrFaktor
        '
        Me.txtWaehrFaktor.Location = New System.Drawing.Point(272, 40)
        Me.txtWaehrFaktor.Name = "txtWaehrFaktor"
        Me.txtWaehrFaktor.Size = New System.Drawing.Size(128, 20)
        Me.txtWaehrFaktor.TabIndex = 4
        '
        'lblWaehrDatum
        '
        Me.lblWaehrDatum.Location = New System.Drawing.Point(160, 76)
        Me.lblWaehrDatum.Name = "lblWaehrDatum"
        Me.lblWaehrDatum.Size = New System.Drawing.Size(104, 16)
        Me.lblWaehrDatum.TabIndex = 5
        Me.lblWaehrDatum.Text = "Stand"
        '
        'lblWaehrDatumWert
        '
        Me.lblWaehrDatumWert.Location = New System.Drawing.Point(272, 76)
        Me.lblWaehrDatumWert.Name = "lblWaehrDatumWert"
        Me.lblWaehrDatumWert.Size = New System.Drawing.Size(128, 16)
        Me.lblWaehrDatumWert.TabIndex = 6
        Me.lblWaehrDatumWert.Text = ""
        '
        'cmdWaehrNeu
        '
        Me.cmdWaehrNeu.Location = New System.Drawing.Point(288, 112)
        Me.cmdWaehrNeu.Name = "cmdWaehrNeu"
        Me.cmdWaehrNeu.Size = New System.Drawing.Size(112, 24)
        Me.cmdWaehrNeu.TabIndex = 7
        Me.cmdWaehrNeu.Text = "Hinzufügen"
        '
        'cmdWaehrAendern
        '
        Me.cmdWaehrAendern.Location = New System.Drawing.Point(288, 144)
        Me.cmdWaehrAendern.Name = "cmdWaehrAendern"
        Me.cmdWaehrAendern.Size = New System.Drawing.Size(112, 24)
        Me.cmdWaehrAendern.TabIndex = 8
        Me.cmdWaehrAendern.Text = "Ändern"
        '
        'cmdWaehrLoeschen
        '
        Me.cmdWaehrLoeschen.Location = New System.Drawing.Point(288, 176)
        Me.cmdWaehrLoeschen.Name = "cmdWaehrLoeschen"
        Me.cmdWaehrLoeschen.Size = New System.Drawing.Size(112, 24)
        Me.cmdWaehrLoeschen.TabIndex = 9
        Me.cmdWaehrLoeschen.Text = "Löschen"
        '
        'lblStdWaehr
        '
        Me.lblStdWaehr.Location = New System.Drawing.Point(8, 228)
        Me.lblStdWaehr.Name = "lblStdWaehr"
        Me.lblStdWaehr.Size = New System.Drawing.Size(128, 16)
        Me.lblStdWaehr.TabIndex = 10
        Me.lblStdWaehr.Text = "Standardwährung"
        '
        'cmbStdWaehr
        '
        Me.cmbStdWaehr.Location = New System.Drawing.Point(144, 224)
        Me.cmbStdWaehr.Name = "cmbStdWaehr"
        Me.cmbStdWaehr.Size = New System.Drawing.Size(256, 21)
        Me.cmbStdWaehr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStdWaehr.TabIndex = 11
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(144, 316)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(240, 316)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(88, 24)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'cmdUebernehmen
        '
        Me.cmdUebernehmen.Location = New System.Drawing.Point(336, 316)
        Me.cmdUebernehmen.Name = "cmdUebernehmen"
        Me.cmdUebernehmen.Size = New System.Drawing.Size(88, 24)
        Me.cmdUebernehmen.TabIndex = 3
        Me.cmdUebernehmen.Text = "Übernehmen"
        '
        'frmOptionen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdAbbrechen
        Me.ClientSize = New System.Drawing.Size(432, 352)
        Me.Controls.Add(Me.cmdUebernehmen)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabOptionen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptionen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Optionen"
        Me.tabOptionen.ResumeLayout(False)
        Me.tabAllgemein.ResumeLayout(False)
        Me.tabFahrzeuge.ResumeLayout(False)
        Me.tabWaehrungen.ResumeLayout(False)
        Me.grpSprache.ResumeLayout(False)
        Me.grpVerbrauch.ResumeLayout(False)
        Me.grpEinstellungen.ResumeLayout(False)
        Me.grpBemerkungen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
