<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuswertungOptionen
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form Designer generierter Code"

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

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents dlgColAusw As System.Windows.Forms.ColorDialog
    Friend WithEvents tabAuswOptionen As System.Windows.Forms.TabControl
    Friend WithEvents tabKraftst As System.Windows.Forms.TabPage
    Friend WithEvents chkWerteAnzKraftst As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLinienFarben_02 As System.Windows.Forms.Button
    Friend WithEvents lblLinienFarbenKraftst_02 As System.Windows.Forms.Label
    Friend WithEvents lblMittelwert As System.Windows.Forms.Label
    Friend WithEvents lblKraftstKost As System.Windows.Forms.Label
    Friend WithEvents cmdLinienFarben_01 As System.Windows.Forms.Button
    Friend WithEvents lblLinienFarbenKraftst_01 As System.Windows.Forms.Label
    Friend WithEvents lblFarbenKraftst As System.Windows.Forms.Label
    Friend WithEvents cmdHintergrFarbeKraftst As System.Windows.Forms.Button
    Friend WithEvents lblHintergrFarbeKraftstWert As System.Windows.Forms.Label
    Friend WithEvents lblHintergrFarbeKraftst As System.Windows.Forms.Label
    Friend WithEvents lblSonstiges As System.Windows.Forms.Label
    Friend WithEvents lblFixeKosten As System.Windows.Forms.Label
    Friend WithEvents lblService As System.Windows.Forms.Label
    Friend WithEvents lblTanken As System.Windows.Forms.Label
    Friend WithEvents cmdDiagrFarben_04 As System.Windows.Forms.Button
    Friend WithEvents cmdDiagrFarben_03 As System.Windows.Forms.Button
    Friend WithEvents cmdDiagrFarben_02 As System.Windows.Forms.Button
    Friend WithEvents cmdDiagrFarben_01 As System.Windows.Forms.Button
    Friend WithEvents lblDiagrFarben_04 As System.Windows.Forms.Label
    Friend WithEvents lblDiagrFarben_03 As System.Windows.Forms.Label
    Friend WithEvents lblDiagrFarben_02 As System.Windows.Forms.Label
    Friend WithEvents lblDiagrFarben_01 As System.Windows.Forms.Label
    Friend WithEvents lblDiagrFarben As System.Windows.Forms.Label
    Friend WithEvents cmdSaeuleKraftst As System.Windows.Forms.Button
    Friend WithEvents lblSaeulenFarbeKraftst As System.Windows.Forms.Label
    Friend WithEvents lblVerbrauch As System.Windows.Forms.Label
    Friend WithEvents cmdHintergrFarbeGesamt As System.Windows.Forms.Button
    Friend WithEvents lblHintergrFarbeGesamtWert As System.Windows.Forms.Label
    Friend WithEvents lblHintergrFarbeGesamt As System.Windows.Forms.Label
    Friend WithEvents chkWerteAnzGesamt As System.Windows.Forms.CheckBox
    Friend WithEvents grpDarst As System.Windows.Forms.GroupBox
    Friend WithEvents rdbTorte As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSaeule As System.Windows.Forms.RadioButton
    Friend WithEvents tabVergleich As System.Windows.Forms.TabPage
    Friend WithEvents cmdHintergrFarbeVergleich As System.Windows.Forms.Button
    Friend WithEvents lblHintergrFarbeVergleichWert As System.Windows.Forms.Label
    Friend WithEvents lblHintergrFarbeVergleich As System.Windows.Forms.Label
    Friend WithEvents grpVergleichFahrzeuge As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVergleichFzg4 As System.Windows.Forms.Button
    Friend WithEvents cmdVergleichFzg3 As System.Windows.Forms.Button
    Friend WithEvents cmdVergleichFzg2 As System.Windows.Forms.Button
    Friend WithEvents cmdVergleichFzg1 As System.Windows.Forms.Button
    Friend WithEvents lblVerglFzg4Wert As System.Windows.Forms.Label
    Friend WithEvents lblVerglFzg3Wert As System.Windows.Forms.Label
    Friend WithEvents lblVerglFzg2Wert As System.Windows.Forms.Label
    Friend WithEvents lblVerglFzg1Wert As System.Windows.Forms.Label
    Friend WithEvents lblVergleichFzg4 As System.Windows.Forms.Label
    Friend WithEvents lblVergleichFzg3 As System.Windows.Forms.Label
    Friend WithEvents lblVergleichFzg2 As System.Windows.Forms.Label
    Friend WithEvents lblVergleichFzg1 As System.Windows.Forms.Label
    Friend WithEvents lblVergleichHinweis As System.Windows.Forms.Label
    Friend WithEvents chkVergleichWerteAnz As System.Windows.Forms.CheckBox
    Friend WithEvents chkVergleichKompAuft As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLinienFarben_03 As System.Windows.Forms.Button
    Friend WithEvents lblLinienFarbenKraftst_03 As System.Windows.Forms.Label
    Friend WithEvents lblFahrstrecke As System.Windows.Forms.Label
    Friend WithEvents tabGesamt As System.Windows.Forms.TabPage
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuswertungOptionen))
        Me.dlgColAusw = New System.Windows.Forms.ColorDialog
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.tabAuswOptionen = New System.Windows.Forms.TabControl
        Me.tabKraftst = New System.Windows.Forms.TabPage
        Me.cmdLinienFarben_03 = New System.Windows.Forms.Button
        Me.lblLinienFarbenKraftst_03 = New System.Windows.Forms.Label
        Me.lblFahrstrecke = New System.Windows.Forms.Label
        Me.lblVerbrauch = New System.Windows.Forms.Label
        Me.lblSaeulenFarbeKraftst = New System.Windows.Forms.Label
        Me.cmdSaeuleKraftst = New System.Windows.Forms.Button
        Me.chkWerteAnzKraftst = New System.Windows.Forms.CheckBox
        Me.cmdLinienFarben_02 = New System.Windows.Forms.Button
        Me.lblLinienFarbenKraftst_02 = New System.Windows.Forms.Label
        Me.lblMittelwert = New System.Windows.Forms.Label
        Me.lblKraftstKost = New System.Windows.Forms.Label
        Me.cmdLinienFarben_01 = New System.Windows.Forms.Button
        Me.lblLinienFarbenKraftst_01 = New System.Windows.Forms.Label
        Me.lblFarbenKraftst = New System.Windows.Forms.Label
        Me.cmdHintergrFarbeKraftst = New System.Windows.Forms.Button
        Me.lblHintergrFarbeKraftstWert = New System.Windows.Forms.Label
        Me.lblHintergrFarbeKraftst = New System.Windows.Forms.Label
        Me.tabGesamt = New System.Windows.Forms.TabPage
        Me.grpDarst = New System.Windows.Forms.GroupBox
        Me.rdbSaeule = New System.Windows.Forms.RadioButton
        Me.rdbTorte = New System.Windows.Forms.RadioButton
        Me.chkWerteAnzGesamt = New System.Windows.Forms.CheckBox
        Me.cmdHintergrFarbeGesamt = New System.Windows.Forms.Button
        Me.lblHintergrFarbeGesamtWert = New System.Windows.Forms.Label
        Me.lblHintergrFarbeGesamt = New System.Windows.Forms.Label
        Me.lblSonstiges = New System.Windows.Forms.Label
        Me.lblFixeKosten = New System.Windows.Forms.Label
        Me.lblService = New System.Windows.Forms.Label
        Me.lblTanken = New System.Windows.Forms.Label
        Me.cmdDiagrFarben_04 = New System.Windows.Forms.Button
        Me.cmdDiagrFarben_03 = New System.Windows.Forms.Button
        Me.cmdDiagrFarben_02 = New System.Windows.Forms.Button
        Me.cmdDiagrFarben_01 = New System.Windows.Forms.Button
        Me.lblDiagrFarben_04 = New System.Windows.Forms.Label
        Me.lblDiagrFarben_03 = New System.Windows.Forms.Label
        Me.lblDiagrFarben_02 = New System.Windows.Forms.Label
        Me.lblDiagrFarben_01 = New System.Windows.Forms.Label
        Me.lblDiagrFarben = New System.Windows.Forms.Label
        Me.tabVergleich = New System.Windows.Forms.TabPage
        Me.chkVergleichKompAuft = New System.Windows.Forms.CheckBox
        Me.chkVergleichWerteAnz = New System.Windows.Forms.CheckBox
        Me.grpVergleichFahrzeuge = New System.Windows.Forms.GroupBox
        Me.lblVergleichFzg4 = New System.Windows.Forms.Label
        Me.lblVergleichFzg3 = New System.Windows.Forms.Label
        Me.lblVergleichHinweis = New System.Windows.Forms.Label
        Me.lblVergleichFzg2 = New System.Windows.Forms.Label
        Me.lblVergleichFzg1 = New System.Windows.Forms.Label
        Me.cmdVergleichFzg4 = New System.Windows.Forms.Button
        Me.cmdVergleichFzg3 = New System.Windows.Forms.Button
        Me.cmdVergleichFzg2 = New System.Windows.Forms.Button
        Me.cmdVergleichFzg1 = New System.Windows.Forms.Button
        Me.lblVerglFzg4Wert = New System.Windows.Forms.Label
        Me.lblVerglFzg3Wert = New System.Windows.Forms.Label
        Me.lblVerglFzg2Wert = New System.Windows.Forms.Label
        Me.lblVerglFzg1Wert = New System.Windows.Forms.Label
        Me.cmdHintergrFarbeVergleich = New System.Windows.Forms.Button
        Me.lblHintergrFarbeVergleichWert = New System.Windows.Forms.Label
        Me.lblHintergrFarbeVergleich = New System.Windows.Forms.Label
        Me.tabAuswOptionen.SuspendLayout()
        Me.tabKraftst.SuspendLayout()
        Me.tabGesamt.SuspendLayout()
        Me.grpDarst.SuspendLayout()
        Me.tabVergleich.SuspendLayout()
        Me.grpVergleichFahrzeuge.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(216, 352)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(122, 352)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'tabAuswOptionen
        '
        Me.tabAuswOptionen.Controls.Add(Me.tabKraftst)
        Me.tabAuswOptionen.Controls.Add(Me.tabGesamt)
        Me.tabAuswOptionen.Controls.Add(Me.tabVergleich)
        Me.tabAuswOptionen.Location = New System.Drawing.Point(12, 12)
        Me.tabAuswOptionen.Name = "tabAuswOptionen"
        Me.tabAuswOptionen.SelectedIndex = 0
        Me.tabAuswOptionen.Size = New System.Drawing.Size(287, 334)
        Me.tabAuswOptionen.TabIndex = 0
        Me.tabAuswOptionen.TabStop = False
        '
        'tabKraftst
        '
        Me.tabKraftst.Controls.Add(Me.cmdLinienFarben_03)
        Me.tabKraftst.Controls.Add(Me.lblLinienFarbenKraftst_03)
        Me.tabKraftst.Controls.Add(Me.lblFahrstrecke)
        Me.tabKraftst.Controls.Add(Me.lblVerbrauch)
        Me.tabKraftst.Controls.Add(Me.lblSaeulenFarbeKraftst)
        Me.tabKraftst.Controls.Add(Me.cmdSaeuleKraftst)
        Me.tabKraftst.Controls.Add(Me.chkWerteAnzKraftst)
        Me.tabKraftst.Controls.Add(Me.cmdLinienFarben_02)
        Me.tabKraftst.Controls.Add(Me.lblLinienFarbenKraftst_02)
        Me.tabKraftst.Controls.Add(Me.lblMittelwert)
        Me.tabKraftst.Controls.Add(Me.lblKraftstKost)
        Me.tabKraftst.Controls.Add(Me.cmdLinienFarben_01)
        Me.tabKraftst.Controls.Add(Me.lblLinienFarbenKraftst_01)
        Me.tabKraftst.Controls.Add(Me.lblFarbenKraftst)
        Me.tabKraftst.Controls.Add(Me.cmdHintergrFarbeKraftst)
        Me.tabKraftst.Controls.Add(Me.lblHintergrFarbeKraftstWert)
        Me.tabKraftst.Controls.Add(Me.lblHintergrFarbeKraftst)
        Me.tabKraftst.Location = New System.Drawing.Point(4, 22)
        Me.tabKraftst.Name = "tabKraftst"
        Me.tabKraftst.Padding = New System.Windows.Forms.Padding(3)
        Me.tabKraftst.Size = New System.Drawing.Size(279, 308)
        Me.tabKraftst.TabIndex = 0
        Me.tabKraftst.Text = "Kraftstoffkosten/Fahrstrecke"
        Me.tabKraftst.UseVisualStyleBackColor = True
        '
        'cmdLinienFarben_03
        '
        Me.cmdLinienFarben_03.Location = New System.Drawing.Point(156, 176)
        Me.cmdLinienFarben_03.Name = "cmdLinienFarben_03"
        Me.cmdLinienFarben_03.Size = New System.Drawing.Size(34, 22)
        Me.cmdLinienFarben_03.TabIndex = 36
        Me.cmdLinienFarben_03.Text = "..."
        '
        'lblLinienFarbenKraftst_03
        '
        Me.lblLinienFarbenKraftst_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLinienFarbenKraftst_03.Location = New System.Drawing.Point(110, 176)
        Me.lblLinienFarbenKraftst_03.Name = "lblLinienFarbenKraftst_03"
        Me.lblLinienFarbenKraftst_03.Size = New System.Drawing.Size(32, 20)
        Me.lblLinienFarbenKraftst_03.TabIndex = 38
        '
        'lblFahrstrecke
        '
        Me.lblFahrstrecke.Location = New System.Drawing.Point(198, 180)
        Me.lblFahrstrecke.Name = "lblFahrstrecke"
        Me.lblFahrstrecke.Size = New System.Drawing.Size(80, 16)
        Me.lblFahrstrecke.TabIndex = 37
        Me.lblFahrstrecke.Text = "Fahrstrecke"
        '
        'lblVerbrauch
        '
        Me.lblVerbrauch.Location = New System.Drawing.Point(198, 72)
        Me.lblVerbrauch.Name = "lblVerbrauch"
        Me.lblVerbrauch.Size = New System.Drawing.Size(76, 16)
        Me.lblVerbrauch.TabIndex = 35
        Me.lblVerbrauch.Text = "Verbrauch"
        '
        'lblSaeulenFarbeKraftst
        '
        Me.lblSaeulenFarbeKraftst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSaeulenFarbeKraftst.Location = New System.Drawing.Point(110, 68)
        Me.lblSaeulenFarbeKraftst.Name = "lblSaeulenFarbeKraftst"
        Me.lblSaeulenFarbeKraftst.Size = New System.Drawing.Size(32, 20)
        Me.lblSaeulenFarbeKraftst.TabIndex = 34
        '
        'cmdSaeuleKraftst
        '
        Me.cmdSaeuleKraftst.Location = New System.Drawing.Point(156, 67)
        Me.cmdSaeuleKraftst.Name = "cmdSaeuleKraftst"
        Me.cmdSaeuleKraftst.Size = New System.Drawing.Size(34, 22)
        Me.cmdSaeuleKraftst.TabIndex = 3
        Me.cmdSaeuleKraftst.Text = "..."
        Me.cmdSaeuleKraftst.UseVisualStyleBackColor = True
        '
        'chkWerteAnzKraftst
        '
        Me.chkWerteAnzKraftst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWerteAnzKraftst.Location = New System.Drawing.Point(9, 213)
        Me.chkWerteAnzKraftst.Name = "chkWerteAnzKraftst"
        Me.chkWerteAnzKraftst.Size = New System.Drawing.Size(168, 24)
        Me.chkWerteAnzKraftst.TabIndex = 6
        Me.chkWerteAnzKraftst.Text = "Werte anzeigen"
        '
        'cmdLinienFarben_02
        '
        Me.cmdLinienFarben_02.Location = New System.Drawing.Point(156, 140)
        Me.cmdLinienFarben_02.Name = "cmdLinienFarben_02"
        Me.cmdLinienFarben_02.Size = New System.Drawing.Size(34, 22)
        Me.cmdLinienFarben_02.TabIndex = 5
        Me.cmdLinienFarben_02.Text = "..."
        '
        'lblLinienFarbenKraftst_02
        '
        Me.lblLinienFarbenKraftst_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLinienFarbenKraftst_02.Location = New System.Drawing.Point(110, 140)
        Me.lblLinienFarbenKraftst_02.Name = "lblLinienFarbenKraftst_02"
        Me.lblLinienFarbenKraftst_02.Size = New System.Drawing.Size(32, 20)
        Me.lblLinienFarbenKraftst_02.TabIndex = 31
        '
        'lblMittelwert
        '
        Me.lblMittelwert.Location = New System.Drawing.Point(198, 144)
        Me.lblMittelwert.Name = "lblMittelwert"
        Me.lblMittelwert.Size = New System.Drawing.Size(80, 16)
        Me.lblMittelwert.TabIndex = 30
        Me.lblMittelwert.Text = "Mittelwert"
        '
        'lblKraftstKost
        '
        Me.lblKraftstKost.Location = New System.Drawing.Point(198, 108)
        Me.lblKraftstKost.Name = "lblKraftstKost"
        Me.lblKraftstKost.Size = New System.Drawing.Size(88, 16)
        Me.lblKraftstKost.TabIndex = 29
        Me.lblKraftstKost.Text = "Kraftstoffkosten"
        '
        'cmdLinienFarben_01
        '
        Me.cmdLinienFarben_01.Location = New System.Drawing.Point(156, 104)
        Me.cmdLinienFarben_01.Name = "cmdLinienFarben_01"
        Me.cmdLinienFarben_01.Size = New System.Drawing.Size(34, 22)
        Me.cmdLinienFarben_01.TabIndex = 4
        Me.cmdLinienFarben_01.Text = "..."
        '
        'lblLinienFarbenKraftst_01
        '
        Me.lblLinienFarbenKraftst_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLinienFarbenKraftst_01.Location = New System.Drawing.Point(110, 104)
        Me.lblLinienFarbenKraftst_01.Name = "lblLinienFarbenKraftst_01"
        Me.lblLinienFarbenKraftst_01.Size = New System.Drawing.Size(32, 20)
        Me.lblLinienFarbenKraftst_01.TabIndex = 28
        '
        'lblFarbenKraftst
        '
        Me.lblFarbenKraftst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarbenKraftst.Location = New System.Drawing.Point(6, 72)
        Me.lblFarbenKraftst.Name = "lblFarbenKraftst"
        Me.lblFarbenKraftst.Size = New System.Drawing.Size(96, 16)
        Me.lblFarbenKraftst.TabIndex = 27
        Me.lblFarbenKraftst.Text = "Farben"
        '
        'cmdHintergrFarbeKraftst
        '
        Me.cmdHintergrFarbeKraftst.Location = New System.Drawing.Point(156, 19)
        Me.cmdHintergrFarbeKraftst.Name = "cmdHintergrFarbeKraftst"
        Me.cmdHintergrFarbeKraftst.Size = New System.Drawing.Size(34, 22)
        Me.cmdHintergrFarbeKraftst.TabIndex = 2
        Me.cmdHintergrFarbeKraftst.Text = "..."
        '
        'lblHintergrFarbeKraftstWert
        '
        Me.lblHintergrFarbeKraftstWert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHintergrFarbeKraftstWert.Location = New System.Drawing.Point(110, 19)
        Me.lblHintergrFarbeKraftstWert.Name = "lblHintergrFarbeKraftstWert"
        Me.lblHintergrFarbeKraftstWert.Size = New System.Drawing.Size(32, 20)
        Me.lblHintergrFarbeKraftstWert.TabIndex = 5
        '
        'lblHintergrFarbeKraftst
        '
        Me.lblHintergrFarbeKraftst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHintergrFarbeKraftst.Location = New System.Drawing.Point(6, 22)
        Me.lblHintergrFarbeKraftst.Name = "lblHintergrFarbeKraftst"
        Me.lblHintergrFarbeKraftst.Size = New System.Drawing.Size(107, 15)
        Me.lblHintergrFarbeKraftst.TabIndex = 3
        Me.lblHintergrFarbeKraftst.Text = "Hintergrundfarbe"
        '
        'tabGesamt
        '
        Me.tabGesamt.Controls.Add(Me.grpDarst)
        Me.tabGesamt.Controls.Add(Me.chkWerteAnzGesamt)
        Me.tabGesamt.Controls.Add(Me.cmdHintergrFarbeGesamt)
        Me.tabGesamt.Controls.Add(Me.lblHintergrFarbeGesamtWert)
        Me.tabGesamt.Controls.Add(Me.lblHintergrFarbeGesamt)
        Me.tabGesamt.Controls.Add(Me.lblSonstiges)
        Me.tabGesamt.Controls.Add(Me.lblFixeKosten)
        Me.tabGesamt.Controls.Add(Me.lblService)
        Me.tabGesamt.Controls.Add(Me.lblTanken)
        Me.tabGesamt.Controls.Add(Me.cmdDiagrFarben_04)
        Me.tabGesamt.Controls.Add(Me.cmdDiagrFarben_03)
        Me.tabGesamt.Controls.Add(Me.cmdDiagrFarben_02)
        Me.tabGesamt.Controls.Add(Me.cmdDiagrFarben_01)
        Me.tabGesamt.Controls.Add(Me.lblDiagrFarben_04)
        Me.tabGesamt.Controls.Add(Me.lblDiagrFarben_03)
        Me.tabGesamt.Controls.Add(Me.lblDiagrFarben_02)
        Me.tabGesamt.Controls.Add(Me.lblDiagrFarben_01)
        Me.tabGesamt.Controls.Add(Me.lblDiagrFarben)
        Me.tabGesamt.Location = New System.Drawing.Point(4, 22)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGesamt.Size = New System.Drawing.Size(279, 308)
        Me.tabGesamt.TabIndex = 1
        Me.tabGesamt.Text = "Übersichten"
        Me.tabGesamt.UseVisualStyleBackColor = True
        '
        'grpDarst
        '
        Me.grpDarst.Controls.Add(Me.rdbSaeule)
        Me.grpDarst.Controls.Add(Me.rdbTorte)
        Me.grpDarst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDarst.Location = New System.Drawing.Point(9, 188)
        Me.grpDarst.Name = "grpDarst"
        Me.grpDarst.Size = New System.Drawing.Size(264, 68)
        Me.grpDarst.TabIndex = 33
        Me.grpDarst.TabStop = False
        Me.grpDarst.Text = "Darstellung"
        '
        'rdbSaeule
        '
        Me.rdbSaeule.AutoSize = True
        Me.rdbSaeule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSaeule.Location = New System.Drawing.Point(6, 42)
        Me.rdbSaeule.Name = "rdbSaeule"
        Me.rdbSaeule.Size = New System.Drawing.Size(103, 17)
        Me.rdbSaeule.TabIndex = 1
        Me.rdbSaeule.TabStop = True
        Me.rdbSaeule.Text = "Säulendiagramm"
        Me.rdbSaeule.UseVisualStyleBackColor = True
        '
        'rdbTorte
        '
        Me.rdbTorte.AutoSize = True
        Me.rdbTorte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbTorte.Location = New System.Drawing.Point(6, 19)
        Me.rdbTorte.Name = "rdbTorte"
        Me.rdbTorte.Size = New System.Drawing.Size(101, 17)
        Me.rdbTorte.TabIndex = 0
        Me.rdbTorte.TabStop = True
        Me.rdbTorte.Text = "Tortendiagramm"
        Me.rdbTorte.UseVisualStyleBackColor = True
        '
        'chkWerteAnzGesamt
        '
        Me.chkWerteAnzGesamt.AutoSize = True
        Me.chkWerteAnzGesamt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWerteAnzGesamt.Location = New System.Drawing.Point(12, 275)
        Me.chkWerteAnzGesamt.Name = "chkWerteAnzGesamt"
        Me.chkWerteAnzGesamt.Size = New System.Drawing.Size(115, 17)
        Me.chkWerteAnzGesamt.TabIndex = 32
        Me.chkWerteAnzGesamt.Text = "Werte anzeigen"
        Me.chkWerteAnzGesamt.UseVisualStyleBackColor = True
        '
        'cmdHintergrFarbeGesamt
        '
        Me.cmdHintergrFarbeGesamt.Location = New System.Drawing.Point(156, 19)
        Me.cmdHintergrFarbeGesamt.Name = "cmdHintergrFarbeGesamt"
        Me.cmdHintergrFarbeGesamt.Size = New System.Drawing.Size(34, 22)
        Me.cmdHintergrFarbeGesamt.TabIndex = 7
        Me.cmdHintergrFarbeGesamt.Text = "..."
        '
        'lblHintergrFarbeGesamtWert
        '
        Me.lblHintergrFarbeGesamtWert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHintergrFarbeGesamtWert.Location = New System.Drawing.Point(110, 19)
        Me.lblHintergrFarbeGesamtWert.Name = "lblHintergrFarbeGesamtWert"
        Me.lblHintergrFarbeGesamtWert.Size = New System.Drawing.Size(32, 20)
        Me.lblHintergrFarbeGesamtWert.TabIndex = 31
        '
        'lblHintergrFarbeGesamt
        '
        Me.lblHintergrFarbeGesamt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHintergrFarbeGesamt.Location = New System.Drawing.Point(6, 22)
        Me.lblHintergrFarbeGesamt.Name = "lblHintergrFarbeGesamt"
        Me.lblHintergrFarbeGesamt.Size = New System.Drawing.Size(107, 15)
        Me.lblHintergrFarbeGesamt.TabIndex = 29
        Me.lblHintergrFarbeGesamt.Text = "Hintergrundfarbe"
        '
        'lblSonstiges
        '
        Me.lblSonstiges.Location = New System.Drawing.Point(197, 153)
        Me.lblSonstiges.Name = "lblSonstiges"
        Me.lblSonstiges.Size = New System.Drawing.Size(80, 16)
        Me.lblSonstiges.TabIndex = 28
        Me.lblSonstiges.Text = "Sonstiges"
        '
        'lblFixeKosten
        '
        Me.lblFixeKosten.Location = New System.Drawing.Point(197, 125)
        Me.lblFixeKosten.Name = "lblFixeKosten"
        Me.lblFixeKosten.Size = New System.Drawing.Size(80, 16)
        Me.lblFixeKosten.TabIndex = 27
        Me.lblFixeKosten.Text = "Fixe Kosten"
        '
        'lblService
        '
        Me.lblService.Location = New System.Drawing.Point(198, 98)
        Me.lblService.Name = "lblService"
        Me.lblService.Size = New System.Drawing.Size(80, 16)
        Me.lblService.TabIndex = 26
        Me.lblService.Text = "Service"
        '
        'lblTanken
        '
        Me.lblTanken.Location = New System.Drawing.Point(196, 71)
        Me.lblTanken.Name = "lblTanken"
        Me.lblTanken.Size = New System.Drawing.Size(80, 16)
        Me.lblTanken.TabIndex = 25
        Me.lblTanken.Text = "Tanken"
        '
        'cmdDiagrFarben_04
        '
        Me.cmdDiagrFarben_04.Location = New System.Drawing.Point(156, 149)
        Me.cmdDiagrFarben_04.Name = "cmdDiagrFarben_04"
        Me.cmdDiagrFarben_04.Size = New System.Drawing.Size(34, 22)
        Me.cmdDiagrFarben_04.TabIndex = 11
        Me.cmdDiagrFarben_04.Text = "..."
        '
        'cmdDiagrFarben_03
        '
        Me.cmdDiagrFarben_03.Location = New System.Drawing.Point(156, 121)
        Me.cmdDiagrFarben_03.Name = "cmdDiagrFarben_03"
        Me.cmdDiagrFarben_03.Size = New System.Drawing.Size(34, 22)
        Me.cmdDiagrFarben_03.TabIndex = 10
        Me.cmdDiagrFarben_03.Text = "..."
        '
        'cmdDiagrFarben_02
        '
        Me.cmdDiagrFarben_02.Location = New System.Drawing.Point(156, 94)
        Me.cmdDiagrFarben_02.Name = "cmdDiagrFarben_02"
        Me.cmdDiagrFarben_02.Size = New System.Drawing.Size(34, 22)
        Me.cmdDiagrFarben_02.TabIndex = 9
        Me.cmdDiagrFarben_02.Text = "..."
        '
        'cmdDiagrFarben_01
        '
        Me.cmdDiagrFarben_01.Location = New System.Drawing.Point(156, 67)
        Me.cmdDiagrFarben_01.Name = "cmdDiagrFarben_01"
        Me.cmdDiagrFarben_01.Size = New System.Drawing.Size(34, 22)
        Me.cmdDiagrFarben_01.TabIndex = 8
        Me.cmdDiagrFarben_01.Text = "..."
        '
        'lblDiagrFarben_04
        '
        Me.lblDiagrFarben_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiagrFarben_04.Location = New System.Drawing.Point(110, 149)
        Me.lblDiagrFarben_04.Name = "lblDiagrFarben_04"
        Me.lblDiagrFarben_04.Size = New System.Drawing.Size(32, 20)
        Me.lblDiagrFarben_04.TabIndex = 24
        '
        'lblDiagrFarben_03
        '
        Me.lblDiagrFarben_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiagrFarben_03.Location = New System.Drawing.Point(110, 121)
        Me.lblDiagrFarben_03.Name = "lblDiagrFarben_03"
        Me.lblDiagrFarben_03.Size = New System.Drawing.Size(32, 20)
        Me.lblDiagrFarben_03.TabIndex = 23
        '
        'lblDiagrFarben_02
        '
        Me.lblDiagrFarben_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiagrFarben_02.Location = New System.Drawing.Point(110, 94)
        Me.lblDiagrFarben_02.Name = "lblDiagrFarben_02"
        Me.lblDiagrFarben_02.Size = New System.Drawing.Size(32, 20)
        Me.lblDiagrFarben_02.TabIndex = 21
        '
        'lblDiagrFarben_01
        '
        Me.lblDiagrFarben_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiagrFarben_01.Location = New System.Drawing.Point(110, 67)
        Me.lblDiagrFarben_01.Name = "lblDiagrFarben_01"
        Me.lblDiagrFarben_01.Size = New System.Drawing.Size(32, 20)
        Me.lblDiagrFarben_01.TabIndex = 19
        '
        'lblDiagrFarben
        '
        Me.lblDiagrFarben.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiagrFarben.Location = New System.Drawing.Point(6, 68)
        Me.lblDiagrFarben.Name = "lblDiagrFarben"
        Me.lblDiagrFarben.Size = New System.Drawing.Size(107, 18)
        Me.lblDiagrFarben.TabIndex = 17
        Me.lblDiagrFarben.Text = "Diagrammfarben"
        '
        'tabVergleich
        '
        Me.tabVergleich.Controls.Add(Me.chkVergleichKompAuft)
        Me.tabVergleich.Controls.Add(Me.chkVergleichWerteAnz)
        Me.tabVergleich.Controls.Add(Me.grpVergleichFahrzeuge)
        Me.tabVergleich.Controls.Add(Me.cmdHintergrFarbeVergleich)
        Me.tabVergleich.Controls.Add(Me.lblHintergrFarbeVergleichWert)
        Me.tabVergleich.Controls.Add(Me.lblHintergrFarbeVergleich)
        Me.tabVergleich.Location = New System.Drawing.Point(4, 22)
        Me.tabVergleich.Name = "tabVergleich"
        Me.tabVergleich.Size = New System.Drawing.Size(279, 308)
        Me.tabVergleich.TabIndex = 2
        Me.tabVergleich.Text = "Vergleich"
        Me.tabVergleich.UseVisualStyleBackColor = True
        '
        'chkVergleichKompAuft
        '
        Me.chkVergleichKompAuft.AutoSize = True
        Me.chkVergleichKompAuft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVergleichKompAuft.Location = New System.Drawing.Point(9, 272)
        Me.chkVergleichKompAuft.Name = "chkVergleichKompAuft"
        Me.chkVergleichKompAuft.Size = New System.Drawing.Size(254, 17)
        Me.chkVergleichKompAuft.TabIndex = 34
        Me.chkVergleichKompAuft.Text = "Gesamtkosten in Komponenten aufteilen"
        Me.chkVergleichKompAuft.UseVisualStyleBackColor = True
        '
        'chkVergleichWerteAnz
        '
        Me.chkVergleichWerteAnz.AutoSize = True
        Me.chkVergleichWerteAnz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVergleichWerteAnz.Location = New System.Drawing.Point(9, 249)
        Me.chkVergleichWerteAnz.Name = "chkVergleichWerteAnz"
        Me.chkVergleichWerteAnz.Size = New System.Drawing.Size(115, 17)
        Me.chkVergleichWerteAnz.TabIndex = 33
        Me.chkVergleichWerteAnz.Text = "Werte anzeigen"
        Me.chkVergleichWerteAnz.UseVisualStyleBackColor = True
        '
        'grpVergleichFahrzeuge
        '
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVergleichFzg4)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVergleichFzg3)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVergleichHinweis)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVergleichFzg2)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVergleichFzg1)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.cmdVergleichFzg4)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.cmdVergleichFzg3)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.cmdVergleichFzg2)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.cmdVergleichFzg1)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVerglFzg4Wert)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVerglFzg3Wert)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVerglFzg2Wert)
        Me.grpVergleichFahrzeuge.Controls.Add(Me.lblVerglFzg1Wert)
        Me.grpVergleichFahrzeuge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpVergleichFahrzeuge.Location = New System.Drawing.Point(9, 61)
        Me.grpVergleichFahrzeuge.Name = "grpVergleichFahrzeuge"
        Me.grpVergleichFahrzeuge.Size = New System.Drawing.Size(254, 182)
        Me.grpVergleichFahrzeuge.TabIndex = 9
        Me.grpVergleichFahrzeuge.TabStop = False
        Me.grpVergleichFahrzeuge.Text = "Fahrzeuge"
        '
        'lblVergleichFzg4
        '
        Me.lblVergleichFzg4.AutoSize = True
        Me.lblVergleichFzg4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVergleichFzg4.Location = New System.Drawing.Point(6, 110)
        Me.lblVergleichFzg4.Name = "lblVergleichFzg4"
        Me.lblVergleichFzg4.Size = New System.Drawing.Size(36, 13)
        Me.lblVergleichFzg4.TabIndex = 41
        Me.lblVergleichFzg4.Text = "Fzg_4"
        '
        'lblVergleichFzg3
        '
        Me.lblVergleichFzg3.AutoSize = True
        Me.lblVergleichFzg3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVergleichFzg3.Location = New System.Drawing.Point(6, 82)
        Me.lblVergleichFzg3.Name = "lblVergleichFzg3"
        Me.lblVergleichFzg3.Size = New System.Drawing.Size(36, 13)
        Me.lblVergleichFzg3.TabIndex = 40
        Me.lblVergleichFzg3.Text = "Fzg_3"
        '
        'lblVergleichHinweis
        '
        Me.lblVergleichHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVergleichHinweis.Location = New System.Drawing.Point(6, 135)
        Me.lblVergleichHinweis.Name = "lblVergleichHinweis"
        Me.lblVergleichHinweis.Size = New System.Drawing.Size(242, 44)
        Me.lblVergleichHinweis.TabIndex = 37
        Me.lblVergleichHinweis.Text = "Nur für die ersten 4 Fahrzeuge können die Farben gespeichert werden. Danach beginn" & _
            "t die Farbreihe automatisch von vorn."
        '
        'lblVergleichFzg2
        '
        Me.lblVergleichFzg2.AutoSize = True
        Me.lblVergleichFzg2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVergleichFzg2.Location = New System.Drawing.Point(6, 55)
        Me.lblVergleichFzg2.Name = "lblVergleichFzg2"
        Me.lblVergleichFzg2.Size = New System.Drawing.Size(36, 13)
        Me.lblVergleichFzg2.TabIndex = 39
        Me.lblVergleichFzg2.Text = "Fzg_2"
        '
        'lblVergleichFzg1
        '
        Me.lblVergleichFzg1.AutoSize = True
        Me.lblVergleichFzg1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVergleichFzg1.Location = New System.Drawing.Point(6, 28)
        Me.lblVergleichFzg1.Name = "lblVergleichFzg1"
        Me.lblVergleichFzg1.Size = New System.Drawing.Size(36, 13)
        Me.lblVergleichFzg1.TabIndex = 38
        Me.lblVergleichFzg1.Text = "Fzg_1"
        '
        'cmdVergleichFzg4
        '
        Me.cmdVergleichFzg4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVergleichFzg4.Location = New System.Drawing.Point(147, 105)
        Me.cmdVergleichFzg4.Name = "cmdVergleichFzg4"
        Me.cmdVergleichFzg4.Size = New System.Drawing.Size(34, 22)
        Me.cmdVergleichFzg4.TabIndex = 28
        Me.cmdVergleichFzg4.Text = "..."
        '
        'cmdVergleichFzg3
        '
        Me.cmdVergleichFzg3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVergleichFzg3.Location = New System.Drawing.Point(147, 77)
        Me.cmdVergleichFzg3.Name = "cmdVergleichFzg3"
        Me.cmdVergleichFzg3.Size = New System.Drawing.Size(34, 22)
        Me.cmdVergleichFzg3.TabIndex = 27
        Me.cmdVergleichFzg3.Text = "..."
        '
        'cmdVergleichFzg2
        '
        Me.cmdVergleichFzg2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVergleichFzg2.Location = New System.Drawing.Point(147, 50)
        Me.cmdVergleichFzg2.Name = "cmdVergleichFzg2"
        Me.cmdVergleichFzg2.Size = New System.Drawing.Size(34, 22)
        Me.cmdVergleichFzg2.TabIndex = 26
        Me.cmdVergleichFzg2.Text = "..."
        '
        'cmdVergleichFzg1
        '
        Me.cmdVergleichFzg1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVergleichFzg1.Location = New System.Drawing.Point(147, 23)
        Me.cmdVergleichFzg1.Name = "cmdVergleichFzg1"
        Me.cmdVergleichFzg1.Size = New System.Drawing.Size(34, 22)
        Me.cmdVergleichFzg1.TabIndex = 25
        Me.cmdVergleichFzg1.Text = "..."
        '
        'lblVerglFzg4Wert
        '
        Me.lblVerglFzg4Wert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVerglFzg4Wert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerglFzg4Wert.Location = New System.Drawing.Point(101, 105)
        Me.lblVerglFzg4Wert.Name = "lblVerglFzg4Wert"
        Me.lblVerglFzg4Wert.Size = New System.Drawing.Size(32, 20)
        Me.lblVerglFzg4Wert.TabIndex = 32
        '
        'lblVerglFzg3Wert
        '
        Me.lblVerglFzg3Wert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVerglFzg3Wert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerglFzg3Wert.Location = New System.Drawing.Point(101, 77)
        Me.lblVerglFzg3Wert.Name = "lblVerglFzg3Wert"
        Me.lblVerglFzg3Wert.Size = New System.Drawing.Size(32, 20)
        Me.lblVerglFzg3Wert.TabIndex = 31
        '
        'lblVerglFzg2Wert
        '
        Me.lblVerglFzg2Wert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVerglFzg2Wert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerglFzg2Wert.Location = New System.Drawing.Point(101, 50)
        Me.lblVerglFzg2Wert.Name = "lblVerglFzg2Wert"
        Me.lblVerglFzg2Wert.Size = New System.Drawing.Size(32, 20)
        Me.lblVerglFzg2Wert.TabIndex = 30
        '
        'lblVerglFzg1Wert
        '
        Me.lblVerglFzg1Wert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVerglFzg1Wert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerglFzg1Wert.Location = New System.Drawing.Point(101, 23)
        Me.lblVerglFzg1Wert.Name = "lblVerglFzg1Wert"
        Me.lblVerglFzg1Wert.Size = New System.Drawing.Size(32, 20)
        Me.lblVerglFzg1Wert.TabIndex = 29
        '
        'cmdHintergrFarbeVergleich
        '
        Me.cmdHintergrFarbeVergleich.Location = New System.Drawing.Point(156, 19)
        Me.cmdHintergrFarbeVergleich.Name = "cmdHintergrFarbeVergleich"
        Me.cmdHintergrFarbeVergleich.Size = New System.Drawing.Size(34, 22)
        Me.cmdHintergrFarbeVergleich.TabIndex = 6
        Me.cmdHintergrFarbeVergleich.Text = "..."
        '
        'lblHintergrFarbeVergleichWert
        '
        Me.lblHintergrFarbeVergleichWert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHintergrFarbeVergleichWert.Location = New System.Drawing.Point(110, 19)
        Me.lblHintergrFarbeVergleichWert.Name = "lblHintergrFarbeVergleichWert"
        Me.lblHintergrFarbeVergleichWert.Size = New System.Drawing.Size(32, 20)
        Me.lblHintergrFarbeVergleichWert.TabIndex = 8
        '
        'lblHintergrFarbeVergleich
        '
        Me.lblHintergrFarbeVergleich.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHintergrFarbeVergleich.Location = New System.Drawing.Point(6, 22)
        Me.lblHintergrFarbeVergleich.Name = "lblHintergrFarbeVergleich"
        Me.lblHintergrFarbeVergleich.Size = New System.Drawing.Size(107, 15)
        Me.lblHintergrFarbeVergleich.TabIndex = 7
        Me.lblHintergrFarbeVergleich.Text = "Hintergrundfarbe"
        '
        'frmAuswertungOptionen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(311, 388)
        Me.Controls.Add(Me.tabAuswOptionen)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAuswertungOptionen"
        Me.Text = "Optionen"
        Me.TopMost = True
        Me.tabAuswOptionen.ResumeLayout(False)
        Me.tabKraftst.ResumeLayout(False)
        Me.tabGesamt.ResumeLayout(False)
        Me.tabGesamt.PerformLayout()
        Me.grpDarst.ResumeLayout(False)
        Me.grpDarst.PerformLayout()
        Me.tabVergleich.ResumeLayout(False)
        Me.tabVergleich.PerformLayout()
        Me.grpVergleichFahrzeuge.ResumeLayout(False)
        Me.grpVergleichFahrzeuge.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
