<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuswertungDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuswertungDrucken))
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.pdgAuswDrucken = New System.Windows.Forms.PrintDialog()
        Me.pdcAuswDrucken = New System.Drawing.Printing.PrintDocument()
        Me.chkTabelle = New System.Windows.Forms.CheckBox()
        Me.chkGesamtUebers = New System.Windows.Forms.CheckBox()
        Me.chkKraftst = New System.Windows.Forms.CheckBox()
        Me.chkFahrtstr = New System.Windows.Forms.CheckBox()
        Me.pnlBild = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(55, 148)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 3
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(149, 148)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(80, 24)
        Me.cmdDrucken.TabIndex = 2
        Me.cmdDrucken.Text = "Drucken"
        '
        'pdgAuswDrucken
        '
        Me.pdgAuswDrucken.UseEXDialog = True
        '
        'chkTabelle
        '
        Me.chkTabelle.AutoSize = True
        Me.chkTabelle.Location = New System.Drawing.Point(12, 14)
        Me.chkTabelle.Name = "chkTabelle"
        Me.chkTabelle.Size = New System.Drawing.Size(110, 17)
        Me.chkTabelle.TabIndex = 4
        Me.chkTabelle.Text = "Tabellenübersicht"
        Me.chkTabelle.UseVisualStyleBackColor = True
        '
        'chkGesamtUebers
        '
        Me.chkGesamtUebers.AutoSize = True
        Me.chkGesamtUebers.Location = New System.Drawing.Point(12, 78)
        Me.chkGesamtUebers.Name = "chkGesamtUebers"
        Me.chkGesamtUebers.Size = New System.Drawing.Size(136, 17)
        Me.chkGesamtUebers.TabIndex = 5
        Me.chkGesamtUebers.Text = "Grafik Gesamtübersicht"
        Me.chkGesamtUebers.UseVisualStyleBackColor = True
        '
        'chkKraftst
        '
        Me.chkKraftst.AutoSize = True
        Me.chkKraftst.Location = New System.Drawing.Point(12, 46)
        Me.chkKraftst.Name = "chkKraftst"
        Me.chkKraftst.Size = New System.Drawing.Size(147, 17)
        Me.chkKraftst.TabIndex = 5
        Me.chkKraftst.Text = "Grafik Kraftstoffverbrauch"
        Me.chkKraftst.UseVisualStyleBackColor = True
        '
        'chkFahrtstr
        '
        Me.chkFahrtstr.AutoSize = True
        Me.chkFahrtstr.Location = New System.Drawing.Point(12, 111)
        Me.chkFahrtstr.Name = "chkFahrtstr"
        Me.chkFahrtstr.Size = New System.Drawing.Size(116, 17)
        Me.chkFahrtstr.TabIndex = 5
        Me.chkFahrtstr.Text = "Grafik Fahrtstrecke"
        Me.chkFahrtstr.UseVisualStyleBackColor = True
        '
        'pnlBild
        '
        Me.pnlBild.BackgroundImage = CType(resources.GetObject("pnlBild.BackgroundImage"), System.Drawing.Image)
        Me.pnlBild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBild.Location = New System.Drawing.Point(179, 78)
        Me.pnlBild.Name = "pnlBild"
        Me.pnlBild.Size = New System.Drawing.Size(50, 50)
        Me.pnlBild.TabIndex = 6
        '
        'frmAuswertungDrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(241, 183)
        Me.Controls.Add(Me.pnlBild)
        Me.Controls.Add(Me.chkKraftst)
        Me.Controls.Add(Me.chkFahrtstr)
        Me.Controls.Add(Me.chkGesamtUebers)
        Me.Controls.Add(Me.chkTabelle)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAuswertungDrucken"
        Me.Text = "Drucken..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents pdgAuswDrucken As System.Windows.Forms.PrintDialog
    Friend WithEvents pdcAuswDrucken As System.Drawing.Printing.PrintDocument
    Friend WithEvents chkTabelle As System.Windows.Forms.CheckBox
    Friend WithEvents chkGesamtUebers As System.Windows.Forms.CheckBox
    Friend WithEvents chkKraftst As System.Windows.Forms.CheckBox
    Friend WithEvents chkFahrtstr As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBild As System.Windows.Forms.Panel
End Class
