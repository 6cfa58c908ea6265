<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFahrtenbuchDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFahrtenbuchDrucken))
        Me.pnlBild = New System.Windows.Forms.Panel()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.prtDocFahrtenbuch = New System.Drawing.Printing.PrintDocument()
        Me.dlgPrintFahrtenbuch = New System.Windows.Forms.PrintDialog()
        Me.chkEnde = New System.Windows.Forms.CheckBox()
        Me.chkKMEnde = New System.Windows.Forms.CheckBox()
        Me.chkKMStart = New System.Windows.Forms.CheckBox()
        Me.chkStart = New System.Windows.Forms.CheckBox()
        Me.chkReiseZiel = New System.Windows.Forms.CheckBox()
        Me.chkBesPers = New System.Windows.Forms.CheckBox()
        Me.chkReiseZweck = New System.Windows.Forms.CheckBox()
        Me.chkArt = New System.Windows.Forms.CheckBox()
        Me.chkKMGefahren = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'pnlBild
        '
        Me.pnlBild.BackgroundImage = CType(resources.GetObject("pnlBild.BackgroundImage"), System.Drawing.Image)
        Me.pnlBild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBild.Location = New System.Drawing.Point(13, 137)
        Me.pnlBild.Name = "pnlBild"
        Me.pnlBild.Size = New System.Drawing.Size(50, 50)
        Me.pnlBild.TabIndex = 9
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(82, 163)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 8
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(168, 163)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(80, 24)
        Me.cmdDrucken.TabIndex = 7
        Me.cmdDrucken.Text = "Drucken"
        '
        'prtDocFahrtenbuch
        '
        '
        'dlgPrintFahrtenbuch
        '
        Me.dlgPrintFahrtenbuch.UseEXDialog = True
        '
        'chkEnde
        '
        Me.chkEnde.AutoSize = True
        Me.chkEnde.Location = New System.Drawing.Point(12, 34)
        Me.chkEnde.Name = "chkEnde"
        Me.chkEnde.Size = New System.Drawing.Size(51, 17)
        Me.chkEnde.TabIndex = 11
        Me.chkEnde.Text = "Ende"
        Me.chkEnde.UseVisualStyleBackColor = True
        '
        'chkKMEnde
        '
        Me.chkKMEnde.AutoSize = True
        Me.chkKMEnde.Location = New System.Drawing.Point(12, 83)
        Me.chkKMEnde.Name = "chkKMEnde"
        Me.chkKMEnde.Size = New System.Drawing.Size(68, 17)
        Me.chkKMEnde.TabIndex = 13
        Me.chkKMEnde.Text = "km-Ende"
        Me.chkKMEnde.UseVisualStyleBackColor = True
        '
        'chkKMStart
        '
        Me.chkKMStart.AutoSize = True
        Me.chkKMStart.Location = New System.Drawing.Point(12, 58)
        Me.chkKMStart.Name = "chkKMStart"
        Me.chkKMStart.Size = New System.Drawing.Size(65, 17)
        Me.chkKMStart.TabIndex = 12
        Me.chkKMStart.Text = "km-Start"
        Me.chkKMStart.UseVisualStyleBackColor = True
        '
        'chkStart
        '
        Me.chkStart.AutoSize = True
        Me.chkStart.Location = New System.Drawing.Point(12, 10)
        Me.chkStart.Name = "chkStart"
        Me.chkStart.Size = New System.Drawing.Size(48, 17)
        Me.chkStart.TabIndex = 10
        Me.chkStart.Text = "Start"
        Me.chkStart.UseVisualStyleBackColor = True
        '
        'chkReiseZiel
        '
        Me.chkReiseZiel.AutoSize = True
        Me.chkReiseZiel.Location = New System.Drawing.Point(123, 34)
        Me.chkReiseZiel.Name = "chkReiseZiel"
        Me.chkReiseZiel.Size = New System.Drawing.Size(68, 17)
        Me.chkReiseZiel.TabIndex = 15
        Me.chkReiseZiel.Text = "Reiseziel"
        Me.chkReiseZiel.UseVisualStyleBackColor = True
        '
        'chkBesPers
        '
        Me.chkBesPers.AutoSize = True
        Me.chkBesPers.Location = New System.Drawing.Point(123, 83)
        Me.chkBesPers.Name = "chkBesPers"
        Me.chkBesPers.Size = New System.Drawing.Size(119, 17)
        Me.chkBesPers.TabIndex = 17
        Me.chkBesPers.Text = "Besuchte Personen"
        Me.chkBesPers.UseVisualStyleBackColor = True
        '
        'chkReiseZweck
        '
        Me.chkReiseZweck.AutoSize = True
        Me.chkReiseZweck.Location = New System.Drawing.Point(123, 58)
        Me.chkReiseZweck.Name = "chkReiseZweck"
        Me.chkReiseZweck.Size = New System.Drawing.Size(84, 17)
        Me.chkReiseZweck.TabIndex = 16
        Me.chkReiseZweck.Text = "Reisezweck"
        Me.chkReiseZweck.UseVisualStyleBackColor = True
        '
        'chkArt
        '
        Me.chkArt.AutoSize = True
        Me.chkArt.Location = New System.Drawing.Point(123, 10)
        Me.chkArt.Name = "chkArt"
        Me.chkArt.Size = New System.Drawing.Size(39, 17)
        Me.chkArt.TabIndex = 14
        Me.chkArt.Text = "Art"
        Me.chkArt.UseVisualStyleBackColor = True
        '
        'chkKMGefahren
        '
        Me.chkKMGefahren.AutoSize = True
        Me.chkKMGefahren.Location = New System.Drawing.Point(12, 107)
        Me.chkKMGefahren.Name = "chkKMGefahren"
        Me.chkKMGefahren.Size = New System.Drawing.Size(85, 17)
        Me.chkKMGefahren.TabIndex = 18
        Me.chkKMGefahren.Text = "km-gefahren"
        Me.chkKMGefahren.UseVisualStyleBackColor = True
        '
        'frmFahrtenbuchDrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 199)
        Me.Controls.Add(Me.chkKMGefahren)
        Me.Controls.Add(Me.chkReiseZiel)
        Me.Controls.Add(Me.chkBesPers)
        Me.Controls.Add(Me.chkReiseZweck)
        Me.Controls.Add(Me.chkArt)
        Me.Controls.Add(Me.chkEnde)
        Me.Controls.Add(Me.chkKMEnde)
        Me.Controls.Add(Me.chkKMStart)
        Me.Controls.Add(Me.chkStart)
        Me.Controls.Add(Me.pnlBild)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmFahrtenbuchDrucken"
        Me.Text = "Drucken...(Spalten wählen)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlBild As System.Windows.Forms.Panel
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents prtDocFahrtenbuch As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgPrintFahrtenbuch As System.Windows.Forms.PrintDialog
    Friend WithEvents chkEnde As System.Windows.Forms.CheckBox
    Friend WithEvents chkKMEnde As System.Windows.Forms.CheckBox
    Friend WithEvents chkKMStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkReiseZiel As System.Windows.Forms.CheckBox
    Friend WithEvents chkBesPers As System.Windows.Forms.CheckBox
    Friend WithEvents chkReiseZweck As System.Windows.Forms.CheckBox
    Friend WithEvents chkArt As System.Windows.Forms.CheckBox
    Friend WithEvents chkKMGefahren As System.Windows.Forms.CheckBox
End Class
