<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEintragAendern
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
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblBetrag As System.Windows.Forms.Label
    Friend WithEvents txtBetrag As System.Windows.Forms.TextBox
    Friend WithEvents lblWaehr As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtKmStand As System.Windows.Forms.TextBox
    Friend WithEvents txtKraftstMenge As System.Windows.Forms.TextBox
    Friend WithEvents txtBemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents lblBem_1 As System.Windows.Forms.Label
    Friend WithEvents lblBem_2 As System.Windows.Forms.Label
    Friend WithEvents lblBezKostenArt As System.Windows.Forms.Label
    Friend WithEvents lblKostenart As System.Windows.Forms.Label

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEintragAendern))
        Me.lblBezKostenArt = New System.Windows.Forms.Label
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.lblDatum = New System.Windows.Forms.Label
        Me.lblBem_1 = New System.Windows.Forms.Label
        Me.txtKmStand = New System.Windows.Forms.TextBox
        Me.lblBem_2 = New System.Windows.Forms.Label
        Me.txtKraftstMenge = New System.Windows.Forms.TextBox
        Me.lblBetrag = New System.Windows.Forms.Label
        Me.txtBetrag = New System.Windows.Forms.TextBox
        Me.lblWaehr = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtBemerkungen = New System.Windows.Forms.TextBox
        Me.lblKostenart = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblBezKostenArt
        '
        Me.lblBezKostenArt.Location = New System.Drawing.Point(8, 16)
        Me.lblBezKostenArt.Name = "lblBezKostenArt"
        Me.lblBezKostenArt.Size = New System.Drawing.Size(104, 24)
        Me.lblBezKostenArt.TabIndex = 0
        Me.lblBezKostenArt.Text = "Kostenart"
        '
        'dtpDatum
        '
        Me.dtpDatum.Location = New System.Drawing.Point(56, 54)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(192, 20)
        Me.dtpDatum.TabIndex = 0
        '
        'lblDatum
        '
        Me.lblDatum.Location = New System.Drawing.Point(8, 57)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(48, 16)
        Me.lblDatum.TabIndex = 3
        Me.lblDatum.Text = "Datum"
        '
        'lblBem_1
        '
        Me.lblBem_1.Location = New System.Drawing.Point(8, 98)
        Me.lblBem_1.Name = "lblBem_1"
        Me.lblBem_1.Size = New System.Drawing.Size(96, 16)
        Me.lblBem_1.TabIndex = 4
        Me.lblBem_1.Text = "Km Stand"
        '
        'txtKmStand
        '
        Me.txtKmStand.Location = New System.Drawing.Point(128, 95)
        Me.txtKmStand.Name = "txtKmStand"
        Me.txtKmStand.Size = New System.Drawing.Size(120, 20)
        Me.txtKmStand.TabIndex = 1
        '
        'lblBem_2
        '
        Me.lblBem_2.Location = New System.Drawing.Point(8, 136)
        Me.lblBem_2.Name = "lblBem_2"
        Me.lblBem_2.Size = New System.Drawing.Size(96, 16)
        Me.lblBem_2.TabIndex = 6
        Me.lblBem_2.Text = "Menge [l]"
        '
        'txtKraftstMenge
        '
        Me.txtKraftstMenge.Location = New System.Drawing.Point(128, 133)
        Me.txtKraftstMenge.Name = "txtKraftstMenge"
        Me.txtKraftstMenge.Size = New System.Drawing.Size(120, 20)
        Me.txtKraftstMenge.TabIndex = 2
        '
        'lblBetrag
        '
        Me.lblBetrag.Location = New System.Drawing.Point(8, 169)
        Me.lblBetrag.Name = "lblBetrag"
        Me.lblBetrag.Size = New System.Drawing.Size(96, 24)
        Me.lblBetrag.TabIndex = 8
        Me.lblBetrag.Text = "Betrag"
        '
        'txtBetrag
        '
        Me.txtBetrag.Location = New System.Drawing.Point(128, 169)
        Me.txtBetrag.Name = "txtBetrag"
        Me.txtBetrag.Size = New System.Drawing.Size(56, 20)
        Me.txtBetrag.TabIndex = 3
        Me.txtBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWaehr
        '
        Me.lblWaehr.Location = New System.Drawing.Point(200, 171)
        Me.lblWaehr.Name = "lblWaehr"
        Me.lblWaehr.Size = New System.Drawing.Size(48, 22)
        Me.lblWaehr.TabIndex = 10
        Me.lblWaehr.Text = "WAEHR"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(152, 208)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'txtBemerkungen
        '
        Me.txtBemerkungen.Location = New System.Drawing.Point(8, 208)
        Me.txtBemerkungen.Multiline = True
        Me.txtBemerkungen.Name = "txtBemerkungen"
        Me.txtBemerkungen.Size = New System.Drawing.Size(120, 24)
        Me.txtBemerkungen.TabIndex = 1
        Me.txtBemerkungen.Visible = False
        '
        'lblKostenart
        '
        Me.lblKostenart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKostenart.Location = New System.Drawing.Point(128, 14)
        Me.lblKostenart.Name = "lblKostenart"
        Me.lblKostenart.Size = New System.Drawing.Size(120, 20)
        Me.lblKostenart.TabIndex = 13
        Me.lblKostenart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmEintragAendern
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(258, 240)
        Me.Controls.Add(Me.lblKostenart)
        Me.Controls.Add(Me.txtBemerkungen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblWaehr)
        Me.Controls.Add(Me.txtBetrag)
        Me.Controls.Add(Me.lblBetrag)
        Me.Controls.Add(Me.txtKraftstMenge)
        Me.Controls.Add(Me.lblBem_2)
        Me.Controls.Add(Me.txtKmStand)
        Me.Controls.Add(Me.lblBem_1)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.lblBezKostenArt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEintragAendern"
        Me.Text = "Eintrag ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
