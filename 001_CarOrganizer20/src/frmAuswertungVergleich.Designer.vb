<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuswertungVergleich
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuswertungVergleich))
        Me.lstFahrzeuge = New System.Windows.Forms.CheckedListBox
        Me.lblFahrzeuge = New System.Windows.Forms.Label
        Me.cmdSchließen = New System.Windows.Forms.Button
        Me.cmdSelektieren = New System.Windows.Forms.Button
        Me.picKraftstVerbr = New System.Windows.Forms.PictureBox
        Me.picGesamtKosten = New System.Windows.Forms.PictureBox
        Me.lblKraftstoffVerbr = New System.Windows.Forms.Label
        Me.lblGesamtKosten = New System.Windows.Forms.Label
        Me.cmdDrucken = New System.Windows.Forms.Button
        Me.dlgPrintVergl = New System.Windows.Forms.PrintDialog
        Me.prtDocVergl = New System.Drawing.Printing.PrintDocument
        CType(Me.picKraftstVerbr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGesamtKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstFahrzeuge
        '
        Me.lstFahrzeuge.FormattingEnabled = True
        Me.lstFahrzeuge.Location = New System.Drawing.Point(12, 39)
        Me.lstFahrzeuge.Name = "lstFahrzeuge"
        Me.lstFahrzeuge.Size = New System.Drawing.Size(150, 184)
        Me.lstFahrzeuge.TabIndex = 0
        '
        'lblFahrzeuge
        '
        Me.lblFahrzeuge.AutoSize = True
        Me.lblFahrzeuge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFahrzeuge.Location = New System.Drawing.Point(10, 14)
        Me.lblFahrzeuge.Name = "lblFahrzeuge"
        Me.lblFahrzeuge.Size = New System.Drawing.Size(66, 13)
        Me.lblFahrzeuge.TabIndex = 1
        Me.lblFahrzeuge.Text = "Fahrzeuge"
        '
        'cmdSchließen
        '
        Me.cmdSchließen.Location = New System.Drawing.Point(564, 278)
        Me.cmdSchließen.Name = "cmdSchließen"
        Me.cmdSchließen.Size = New System.Drawing.Size(96, 24)
        Me.cmdSchließen.TabIndex = 2
        Me.cmdSchließen.Text = "Schließen"
        Me.cmdSchließen.UseVisualStyleBackColor = True
        '
        'cmdSelektieren
        '
        Me.cmdSelektieren.Location = New System.Drawing.Point(60, 239)
        Me.cmdSelektieren.Name = "cmdSelektieren"
        Me.cmdSelektieren.Size = New System.Drawing.Size(102, 24)
        Me.cmdSelektieren.TabIndex = 3
        Me.cmdSelektieren.Text = "Alle selektieren"
        Me.cmdSelektieren.UseVisualStyleBackColor = True
        '
        'picKraftstVerbr
        '
        Me.picKraftstVerbr.BackColor = System.Drawing.Color.White
        Me.picKraftstVerbr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picKraftstVerbr.Location = New System.Drawing.Point(177, 39)
        Me.picKraftstVerbr.Name = "picKraftstVerbr"
        Me.picKraftstVerbr.Size = New System.Drawing.Size(235, 224)
        Me.picKraftstVerbr.TabIndex = 4
        Me.picKraftstVerbr.TabStop = False
        '
        'picGesamtKosten
        '
        Me.picGesamtKosten.BackColor = System.Drawing.Color.White
        Me.picGesamtKosten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGesamtKosten.Location = New System.Drawing.Point(425, 39)
        Me.picGesamtKosten.Name = "picGesamtKosten"
        Me.picGesamtKosten.Size = New System.Drawing.Size(235, 224)
        Me.picGesamtKosten.TabIndex = 5
        Me.picGesamtKosten.TabStop = False
        '
        'lblKraftstoffVerbr
        '
        Me.lblKraftstoffVerbr.AutoSize = True
        Me.lblKraftstoffVerbr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKraftstoffVerbr.Location = New System.Drawing.Point(174, 14)
        Me.lblKraftstoffVerbr.Name = "lblKraftstoffVerbr"
        Me.lblKraftstoffVerbr.Size = New System.Drawing.Size(200, 13)
        Me.lblKraftstoffVerbr.TabIndex = 6
        Me.lblKraftstoffVerbr.Text = "Kraftstoffverbrauch (Durchschnitt)"
        '
        'lblGesamtKosten
        '
        Me.lblGesamtKosten.AutoSize = True
        Me.lblGesamtKosten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesamtKosten.Location = New System.Drawing.Point(422, 14)
        Me.lblGesamtKosten.Name = "lblGesamtKosten"
        Me.lblGesamtKosten.Size = New System.Drawing.Size(87, 13)
        Me.lblGesamtKosten.TabIndex = 7
        Me.lblGesamtKosten.Text = "Gesamtkosten"
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(462, 278)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(96, 24)
        Me.cmdDrucken.TabIndex = 8
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'dlgPrintVergl
        '
        Me.dlgPrintVergl.UseEXDialog = True
        '
        'prtDocVergl
        '
        '
        'frmAuswertungVergleich
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(670, 311)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.lblGesamtKosten)
        Me.Controls.Add(Me.lblKraftstoffVerbr)
        Me.Controls.Add(Me.picGesamtKosten)
        Me.Controls.Add(Me.picKraftstVerbr)
        Me.Controls.Add(Me.cmdSelektieren)
        Me.Controls.Add(Me.cmdSchließen)
        Me.Controls.Add(Me.lblFahrzeuge)
        Me.Controls.Add(Me.lstFahrzeuge)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAuswertungVergleich"
        Me.Text = "Fahrzeugvergleich..."
        CType(Me.picKraftstVerbr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGesamtKosten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFahrzeuge As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblFahrzeuge As System.Windows.Forms.Label
    Friend WithEvents cmdSchließen As System.Windows.Forms.Button
    Friend WithEvents cmdSelektieren As System.Windows.Forms.Button
    Friend WithEvents picKraftstVerbr As System.Windows.Forms.PictureBox
    Friend WithEvents picGesamtKosten As System.Windows.Forms.PictureBox
    Friend WithEvents lblKraftstoffVerbr As System.Windows.Forms.Label
    Friend WithEvents lblGesamtKosten As System.Windows.Forms.Label
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents dlgPrintVergl As System.Windows.Forms.PrintDialog
    Friend WithEvents prtDocVergl As System.Drawing.Printing.PrintDocument
End Class
