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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabOptionen As System.Windows.Forms.TabControl
    Friend WithEvents tabAllgemein As System.Windows.Forms.TabPage
    Friend WithEvents tabFahrzeuge As System.Windows.Forms.TabPage
    Friend WithEvents tabWaehrungen As System.Windows.Forms.TabPage
    Friend WithEvents lblSprache As System.Windows.Forms.Label
    Friend WithEvents cmbSprache As System.Windows.Forms.ComboBox
    Friend WithEvents chkBemSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents chkHinwAnz As System.Windows.Forms.CheckBox
    Friend WithEvents chkHinwFahrtBuchAnz As System.Windows.Forms.CheckBox
    Friend WithEvents grpEinheitVerbrauch As System.Windows.Forms.GroupBox
    Friend WithEvents rdbLiter100km As System.Windows.Forms.RadioButton
    Friend WithEvents rdbKmLiter As System.Windows.Forms.RadioButton
    Friend WithEvents lblStdFahrtArt As System.Windows.Forms.Label
    Friend WithEvents cmbStdFahrtArt As System.Windows.Forms.ComboBox
    Friend WithEvents lblFzg As System.Windows.Forms.Label
    Friend WithEvents lstFzg As System.Windows.Forms.ListBox
    Friend WithEvents cmdFzgNeu As System.Windows.Forms.Button
    Friend WithEvents cmdFzgBearb As System.Windows.Forms.Button
    Friend WithEvents cmdFzgLoeschen As System.Windows.Forms.Button
    Friend WithEvents lblStdFzg As System.Windows.Forms.Label
    Friend WithEvents cmbStdFzg As System.Windows.Forms.ComboBox
    Friend WithEvents lblWaehr As System.Windows.Forms.Label
    Friend WithEvents lstWaehr As System.Windows.Forms.ListBox
    Friend WithEvents lblWaehrName As System.Windows.Forms.Label
    Friend WithEvents txtWaehrName As System.Windows.Forms.TextBox
    Friend WithEvents lblWaehrFaktor As System.Windows.Forms.Label
    Friend WithEvents txtWaehrFaktor As System.Windows.Forms.TextBox
    Friend WithEvents cmdWaehrNeu As System.Windows.Forms.Button
    Friend WithEvents cmdWaehrAendern As System.Windows.Forms.Button
    Friend WithEvents cmdWaehrLoeschen As System.Windows.Forms.Button
    Friend WithEvents lblStdWaehr As System.Windows.Forms.Label
    Friend WithEvents cmbStdWaehr As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdUebernehmen As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionen))
        Me.tabOptionen = New System.Windows.Forms.TabControl()
        Me.tabAllgemein = New System.Windows.Forms.TabPage()
        Me.tabFahrzeuge = New System.Windows.Forms.TabPage()
        Me.tabWaehrungen = New System.Windows.Forms.TabPage()
        Me.lblSprache = New System.Windows.Forms.Label()
        Me.cmbSprache = New System.Windows.Forms.ComboBox()
        Me.chkBemSpeichern = New System.Windows.Forms.CheckBox()
        Me.chkHinwAnz = New System.Windows.Forms.CheckBox()
        Me.chkHinwFahrtBuchAnz = New System.Windows.Forms.CheckBox()
        Me.grpEinheitVerbrauch = New System.Windows.Forms.GroupBox()
        Me.rdbLiter100km = New System.Windows.Forms.RadioButton()
        Me.rdbKmLiter = New System.Windows.Forms.RadioButton()
        Me.lblStdFahrtArt = New System.Windows.Forms.Label()
        Me.cmbStdFahrtArt = New System.Windows.Forms.ComboBox()
        Me.lblFzg = New System.Windows.Forms.Label()
        Me.lstFzg = New System.Windows.Forms.ListBox()
        Me.cmdFzgNeu = New System.Windows.Forms.Button()
        Me.cmdFzgBearb = New System.Windows.Forms.Button()
        Me.cmdFzgLoeschen = New System.Windows.Forms.Button()
        Me.lblStdFzg = New System.Windows.Forms.Label()
        Me.cmbStdFzg = New System.Windows.Forms.ComboBox()
        Me.lblWaehr = New System.Windows.Forms.Label()
        Me.lstWaehr = New System.Windows.Forms.ListBox()
        Me.lblWaehrName = New System.Windows.Forms.Label()
        Me.txtWaehrName = New System.Windows.Forms.TextBox()
        Me.lblWaehrFaktor = New System.Windows.Forms.Label()
        Me.txtWaehrFaktor = New System.Windows.Forms.TextBox()
        Me.cmdWaehrNeu = New System.Windows.Forms.Button()
        Me.cmdWaehrAendern = New System.Windows.Forms.Button()
        Me.cmdWaehrLoeschen = New System.Windows.Forms.Button()
        Me.lblStdWaehr = New System.Windows.Forms.Label()
        Me.cmbStdWaehr = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdUebernehmen = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.tabOptionen.SuspendLayout()
        Me.tabAllgemein.SuspendLayout()
        Me.grpEinheitVerbrauch.SuspendLayout()
        Me.tabFahrzeuge.SuspendLayout()
        Me.tabWaehrungen.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptionen
        '
        Me.tabOptionen.Controls.Add(Me.tabAllgemein)
        Me.tabOptionen.Controls.Add(Me.tabFahrzeuge)
        Me.tabOptionen.Controls.Add(Me.tabWaehrungen)
        Me.tabOptionen.Location = New System.Drawing.Point(8, 8)
        Me.tabOptionen.Name = "tabOptionen"
        Me.tabOptionen.SelectedIndex = 0
        Me.tabOptionen.Size = New System.Drawing.Size(384, 280)
        Me.tabOptionen.TabIndex = 0
        '
        'tabAllgemein
        '
        Me.tabAllgemein.Controls.Add(Me.lblSprache)
        Me.tabAllgemein.Controls.Add(Me.cmbSprache)
        Me.tabAllgemein.Controls.Add(Me.chkBemSpeichern)
        Me.tabAllgemein.Controls.Add(Me.chkHinwAnz)
        Me.tabAllgemein.Controls.Add(Me.chkHinwFahrtBuchAnz)
        Me.tabAllgemein.Controls.Add(Me.grpEinheitVerbrauch)
        Me.tabAllgemein.Controls.Add(Me.lblStdFahrtArt)
        Me.tabAllgemein.Controls.Add(Me.cmbStdFahrtArt)
        Me.tabAllgemein.Location = New System.Drawing.Point(4, 22)
        Me.tabAllgemein.Name = "tabAllgemein"
        Me.tabAllgemein.Size = New System.Drawing.Size(376, 254)
        Me.tabAllgemein.TabIndex = 0
        Me.tabAllgemein.Text = "Allgemein"
        Me.tabAllgemein.UseVisualStyleBackColor = True
        '
        'tabFahrzeuge
        '
        Me.tabFahrzeuge.Controls.Add(Me.lblFzg)
        Me.tabFahrzeuge.Controls.Add(Me.lstFzg)
        Me.tabFahrzeuge.Controls.Add(Me.cmdFzgNeu)
        Me.tabFahrzeuge.Controls.Add(Me.cmdFzgBearb)
        Me.tabFahrzeuge.Controls.Add(Me.cmdFzgLoeschen)
        Me.tabFahrzeuge.Controls.Add(Me.lblStdFzg)
        Me.tabFahrzeuge.Controls.Add(Me.cmbStdFzg)
        Me.tabFahrzeuge.Location = New System.Drawing.Point(4, 22)
        Me.tabFahrzeuge.Name = "tabFahrzeuge"
        Me.tabFahrzeuge.Size = New System.Drawing.Size(376, 254)
        Me.tabFahrzeuge.TabIndex = 1
        Me.tabFahrzeuge.Text = "Fahrzeuge"
        Me.tabFahrzeuge.UseVisualStyleBackColor = True
        '
        'tabWaehrungen
        '
        Me.tabWaehrungen.Controls.Add(Me.lblWaehr)
        Me.tabWaehrungen.Controls.Add(Me.lstWaehr)
        Me.tabWaehrungen.Controls.Add(Me.lblWaehrName)
        Me.tabWaehrungen.Controls.Add(Me.txtWaehrName)
        Me.tabWaehrungen.Controls.Add(Me.lblWaehrFaktor)
        Me.tabWaehrungen.Controls.Add(Me.txtWaehrFaktor)
        Me.tabWaehrungen.Controls.Add(Me.cmdWaehrNeu)
        Me.tabWaehrungen.Controls.Add(Me.cmdWaehrAendern)
        Me.tabWaehrungen.Controls.Add(Me.cmdWaehrLoeschen)
        Me.tabWaehrungen.Controls.Add(Me.lblStdWaehr)
        Me.tabWaehrungen.Controls.Add(Me.cmbStdWaehr)
        Me.tabWaehrungen.Location = New System.Drawing.Point(4, 22)
        Me.tabWaehrungen.Name = "tabWaehrungen"
        Me.tabWaehrungen.Size = New System.Drawing.Size(376, 254)
        Me.tabWaehrungen.TabIndex = 2
        Me.tabWaehrungen.Text = "Währungen"
        Me.tabWaehrungen.UseVisualStyleBackColor = True
        '
        'lblSprache
        '
        Me.lblSprache.Location = New System.Drawing.Point(8, 16)
        Me.lblSprache.Name = "lblSprache"
        Me.lblSprache.Size = New System.Drawing.Size(144, 16)
        Me.lblSprache.TabIndex = 0
        Me.lblSprache.Text = "Sprache"
        '
        'cmbSprache
        '
        Me.cmbSprache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSprache.Items.AddRange(New Object() {"Deutsch", "English"})
        Me.cmbSprache.Location = New System.Drawing.Point(160, 13)
        Me.cmbSprache.Name = "cmbSprache"
        Me.cmbSprache.Size = New System.Drawing.Size(200, 21)
        Me.cmbSprache.TabIndex = 1
        '
        'chkBemSpeichern
        '
        Me.chkBemSpeichern.Location = New System.Drawing.Point(8, 48)
        Me.chkBemSpeichern.Name = "chkBemSpeichern"
        Me.chkBemSpeichern.Size = New System.Drawing.Size(352, 24)
        Me.chkBemSpeichern.TabIndex = 2
        Me.chkBemSpeichern.Text = "Bemerkungen für Vorschläge speichern"
        '
        'chkHinwAnz
        '
        Me.chkHinwAnz.Location = New System.Drawing.Point(8, 72)
        Me.chkHinwAnz.Name = "chkHinwAnz"
        Me.chkHinwAnz.Size = New System.Drawing.Size(352, 24)
        Me.chkHinwAnz.TabIndex = 3
        Me.chkHinwAnz.Text = "Hinweise (Reifenwechsel) anzeigen"
        '
        'chkHinwFahrtBuchAnz
        '
        Me.chkHinwFahrtBuchAnz.Location = New System.Drawing.Point(8, 96)
        Me.chkHinwFahrtBuchAnz.Name = "chkHinwFahrtBuchAnz"
        Me.chkHinwFahrtBuchAnz.Size = New System.Drawing.Size(352, 24)
        Me.chkHinwFahrtBuchAnz.TabIndex = 4
        Me.chkHinwFahrtBuchAnz.Text = "Hinweis zum Fahrtenbuch anzeigen"
        '
        'grpEinheitVerbrauch
        '
        Me.grpEinheitVerbrauch.Controls.Add(Me.rdbLiter100km)
        Me.grpEinheitVerbrauch.Controls.Add(Me.rdbKmLiter)
        Me.grpEinheitVerbrauch.Location = New System.Drawing.Point(8, 128)
        Me.grpEinheitVerbrauch.Name = "grpEinheitVerbrauch"
        Me.grpEinheitVerbrauch.Size = New System.Drawing.Size(352, 56)
        Me.grpEinheitVerbrauch.TabIndex = 5
        Me.grpEinheitVerbrauch.Text = "Einheit des Kraftstoffverbrauchs"
        '
        'rdbLiter100km
        '
        Me.rdbLiter100km.Location = New System.Drawing.Point(16, 22)
        Me.rdbLiter100km.Name = "rdbLiter100km"
        Me.rdbLiter100km.Size = New System.Drawing.Size(144, 24)
        Me.rdbLiter100km.TabIndex = 0
        Me.rdbLiter100km.Text = "l/100km"
        '
        'rdbKmLiter
        '
        Me.rdbKmLiter.Location = New System.Drawing.Point(184, 22)
        Me.rdbKmLiter.Name = "rdbKmLiter"
        Me.rdbKmLiter.Size = New System.Drawing.Size(144, 24)
        Me.rdbKmLiter.TabIndex = 1
        Me.rdbKmLiter.Text = "km/l"
        '
        'lblStdFahrtArt
        '
        Me.lblStdFahrtArt.Location = New System.Drawing.Point(8, 204)
        Me.lblStdFahrtArt.Name = "lblStdFahrtArt"
        Me.lblStdFahrtArt.Size = New System.Drawing.Size(144, 32)
        Me.lblStdFahrtArt.TabIndex = 6
        Me.lblStdFahrtArt.Text = "Art einer neuen Fahrt"
        '
        'cmbStdFahrtArt
        '
        Me.cmbStdFahrtArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStdFahrtArt.Location = New System.Drawing.Point(160, 201)
        Me.cmbStdFahrtArt.Name = "cmbStdFahrtArt"
        Me.cmbStdFahrtArt.Size = New System.Drawing.Size(200, 21)
        Me.cmbStdFahrtArt.TabIndex = 7
        '
        'lblFzg
        '
        Me.lblFzg.Location = New System.Drawing.Point(8, 8)
        Me.lblFzg.Name = "lblFzg"
        Me.lblFzg.Size = New System.Drawing.Size(240, 16)
        Me.lblFzg.TabIndex = 0
        Me.lblFzg.Text = "Fahrzeuge"
        '
        'lstFzg
        '
        Me.lstFzg.Location = New System.Drawing.Point(8, 28)
        Me.lstFzg.Name = "lstFzg"
        Me.lstFzg.Size = New System.Drawing.Size(240, 160)
        Me.lstFzg.TabIndex = 1
        '
        'cmdFzgNeu
        '
        Me.cmdFzgNeu.Location = New System.Drawing.Point(256, 28)
        Me.cmdFzgNeu.Name = "cmdFzgNeu"
        Me.cmdFzgNeu.Size = New System.Drawing.Size(112, 24)
        Me.cmdFzgNeu.TabIndex = 2
        Me.cmdFzgNeu.Text = "Neu"
        '
        'cmdFzgBearb
        '
        Me.cmdFzgBearb.Location = New System.Drawing.Point(256, 60)
        Me.cmdFzgBearb.Name = "cmdFzgBearb"
        Me.cmdFzgBearb.Size = New System.Drawing.Size(112, 24)
        Me.cmdFzgBearb.TabIndex = 3
        Me.cmdFzgBearb.Text = "Bearbeiten"
        '
        'cmdFzgLoeschen
        '
        Me.cmdFzgLoeschen.Location = New System.Drawing.Point(256, 92)
        Me.cmdFzgLoeschen.Name = "cmdFzgLoeschen"
        Me.cmdFzgLoeschen.Size = New System.Drawing.Size(112, 24)
        Me.cmdFzgLoeschen.TabIndex = 4
        Me.cmdFzgLoeschen.Text = "Löschen"
        '
        'lblStdFzg
        '
        Me.lblStdFzg.Location = New System.Drawing.Point(8, 204)
        Me.lblStdFzg.Name = "lblStdFzg"
        Me.lblStdFzg.Size = New System.Drawing.Size(144, 16)
        Me.lblStdFzg.TabIndex = 5
        Me.lblStdFzg.Text = "Standardfahrzeug"
        '
        'cmbStdFzg
        '
        Me.cmbStdFzg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStdFzg.Location = New System.Drawing.Point(160, 201)
        Me.cmbStdFzg.Name = "cmbStdFzg"
        Me.cmbStdFzg.Size = New System.Drawing.Size(208, 21)
        Me.cmbStdFzg.TabIndex = 6
        '
        'lblWaehr
        '
        Me.lblWaehr.Location = New System.Drawing.Point(8, 8)
        Me.lblWaehr.Name = "lblWaehr"
        Me.lblWaehr.Size = New System.Drawing.Size(160, 16)
        Me.lblWaehr.TabIndex = 0
        Me.lblWaehr.Text = "Währungen"
        '
        'lstWaehr
        '
        Me.lstWaehr.Location = New System.Drawing.Point(8, 28)
        Me.lstWaehr.Name = "lstWaehr"
        Me.lstWaehr.Size = New System.Drawing.Size(160, 160)
        Me.lstWaehr.TabIndex = 1
        '
        'lblWaehrName
        '
        Me.lblWaehrName.Location = New System.Drawing.Point(176, 28)
        Me.lblWaehrName.Name = "lblWaehrName"
        Me.lblWaehrName.Size = New System.Drawing.Size(192, 16)
        Me.lblWaehrName.TabIndex = 2
        Me.lblWaehrName.Text = "Name"
        '
        'txtWaehrName
        '
        Me.txtWaehrName.Location = New System.Drawing.Point(176, 44)
        Me.txtWaehrName.Name = "txtWaehrName"
        Me.txtWaehrName.Size = New System.Drawing.Size(192, 20)
        Me.txtWaehrName.TabIndex = 3
        '
        'lblWaehrFaktor
        '
        Me.lblWaehrFaktor.Location = New System.Drawing.Point(176, 72)
        Me.lblWaehrFaktor.Name = "lblWaehrFaktor"
        Me.lblWaehrFaktor.Size = New System.Drawing.Size(192, 16)
        Me.lblWaehrFaktor.TabIndex = 4
        Me.lblWaehrFaktor.Text = "Wert einer Einheit in EUR"
        '
        'txtWaehrFaktor
        '
        Me.txtWaehrFaktor.Location = New System.Drawing.Point(176, 88)
        Me.txtWaehrFaktor.Name = "txtWaehrFaktor"
        Me.txtWaehrFaktor.Size = New System.Drawing.Size(192, 20)
        Me.txtWaehrFaktor.TabIndex = 5
        '
        'cmdWaehrNeu
        '
        Me.cmdWaehrNeu.Location = New System.Drawing.Point(176, 120)
        Me.cmdWaehrNeu.Name = "cmdWaehrNeu"
        Me.cmdWaehrNeu.Size = New System.Drawing.Size(92, 24)
        Me.cmdWaehrNeu.TabIndex = 6
        Me.cmdWaehrNeu.Text = "Hinzufügen"
        '
        'cmdWaehrAendern
        '
        Me.cmdWaehrAendern.Location = New System.Drawing.Point(276, 120)
        Me.cmdWaehrAendern.Name = "cmdWaehrAendern"
        Me.cmdWaehrAendern.Size = New System.Drawing.Size(92, 24)
        Me.cmdWaehrAendern.TabIndex = 7
        Me.cmdWaehrAendern.Text = "Ändern"
        '
        'cmdWaehrLoeschen
        '
        Me.cmdWaehrLoeschen.Location = New System.Drawing.Point(176, 152)
        Me.cmdWaehrLoeschen.Name = "cmdWaehrLoeschen"
        Me.cmdWaehrLoeschen.Size = New System.Drawing.Size(92, 24)
        Me.cmdWaehrLoeschen.TabIndex = 8
        Me.cmdWaehrLoeschen.Text = "Löschen"
        '
        'lblStdWaehr
        '
        Me.lblStdWaehr.Location = New System.Drawing.Point(8, 204)
        Me.lblStdWaehr.Name = "lblStdWaehr"
        Me.lblStdWaehr.Size = New System.Drawing.Size(144, 16)
        Me.lblStdWaehr.TabIndex = 9
        Me.lblStdWaehr.Text = "Standardwährung"
        '
        'cmbStdWaehr
        '
        Me.cmbStdWaehr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStdWaehr.Location = New System.Drawing.Point(160, 201)
        Me.cmbStdWaehr.Name = "cmbStdWaehr"
        Me.cmbStdWaehr.Size = New System.Drawing.Size(208, 21)
        Me.cmbStdWaehr.TabIndex = 10
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(120, 296)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        '
        'cmdUebernehmen
        '
        Me.cmdUebernehmen.Location = New System.Drawing.Point(212, 296)
        Me.cmdUebernehmen.Name = "cmdUebernehmen"
        Me.cmdUebernehmen.Size = New System.Drawing.Size(88, 24)
        Me.cmdUebernehmen.TabIndex = 2
        Me.cmdUebernehmen.Text = "Übernehmen"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(304, 296)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(88, 24)
        Me.cmdAbbrechen.TabIndex = 3
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'frmOptionen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdAbbrechen
        Me.ClientSize = New System.Drawing.Size(400, 328)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdUebernehmen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabOptionen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptionen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Optionen"
        Me.tabOptionen.ResumeLayout(False)
        Me.tabAllgemein.ResumeLayout(False)
        Me.grpEinheitVerbrauch.ResumeLayout(False)
        Me.tabFahrzeuge.ResumeLayout(False)
        Me.tabWaehrungen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
