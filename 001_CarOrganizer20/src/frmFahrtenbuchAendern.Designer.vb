Partial Class frmFahrtenbuchAendern
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnde As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtStartZeit As System.Windows.Forms.TextBox
    Friend WithEvents txtEndeZeit As System.Windows.Forms.TextBox
    Friend WithEvents lblKmStart As System.Windows.Forms.Label
    Friend WithEvents lblKmEnde As System.Windows.Forms.Label
    Friend WithEvents txtKmStart As System.Windows.Forms.TextBox
    Friend WithEvents txtKmEnde As System.Windows.Forms.TextBox
    Friend WithEvents txtBesPers As System.Windows.Forms.TextBox
    Friend WithEvents lblBesPersonen As System.Windows.Forms.Label
    Friend WithEvents txtReiseZweck As System.Windows.Forms.TextBox
    Friend WithEvents lblZweck As System.Windows.Forms.Label
    Friend WithEvents txtReiseZiel As System.Windows.Forms.TextBox
    Friend WithEvents lblZiel As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFahrtenbuchAendern))
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnde = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker
        Me.txtStartZeit = New System.Windows.Forms.TextBox
        Me.txtEndeZeit = New System.Windows.Forms.TextBox
        Me.lblKmStart = New System.Windows.Forms.Label
        Me.lblKmEnde = New System.Windows.Forms.Label
        Me.txtKmStart = New System.Windows.Forms.TextBox
        Me.txtKmEnde = New System.Windows.Forms.TextBox
        Me.txtBesPers = New System.Windows.Forms.TextBox
        Me.lblBesPersonen = New System.Windows.Forms.Label
        Me.txtReiseZweck = New System.Windows.Forms.TextBox
        Me.lblZweck = New System.Windows.Forms.Label
        Me.txtReiseZiel = New System.Windows.Forms.TextBox
        Me.lblZiel = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(8, 20)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(56, 20)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start"
        '
        'lblEnde
        '
        Me.lblEnde.Location = New System.Drawing.Point(8, 52)
        Me.lblEnde.Name = "lblEnde"
        Me.lblEnde.Size = New System.Drawing.Size(56, 20)
        Me.lblEnde.TabIndex = 1
        Me.lblEnde.Text = "Ende"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(120, 16)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(192, 20)
        Me.dtpStart.TabIndex = 0
        '
        'dtpEnde
        '
        Me.dtpEnde.Location = New System.Drawing.Point(120, 48)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.Size = New System.Drawing.Size(192, 20)
        Me.dtpEnde.TabIndex = 3
        '
        'txtStartZeit
        '
        Me.txtStartZeit.Location = New System.Drawing.Point(328, 16)
        Me.txtStartZeit.Name = "txtStartZeit"
        Me.txtStartZeit.Size = New System.Drawing.Size(64, 20)
        Me.txtStartZeit.TabIndex = 1
        Me.txtStartZeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEndeZeit
        '
        Me.txtEndeZeit.Location = New System.Drawing.Point(328, 48)
        Me.txtEndeZeit.Name = "txtEndeZeit"
        Me.txtEndeZeit.Size = New System.Drawing.Size(64, 20)
        Me.txtEndeZeit.TabIndex = 4
        Me.txtEndeZeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblKmStart
        '
        Me.lblKmStart.Location = New System.Drawing.Point(416, 19)
        Me.lblKmStart.Name = "lblKmStart"
        Me.lblKmStart.Size = New System.Drawing.Size(64, 24)
        Me.lblKmStart.TabIndex = 6
        Me.lblKmStart.Text = "km Stand"
        '
        'lblKmEnde
        '
        Me.lblKmEnde.Location = New System.Drawing.Point(416, 51)
        Me.lblKmEnde.Name = "lblKmEnde"
        Me.lblKmEnde.Size = New System.Drawing.Size(64, 24)
        Me.lblKmEnde.TabIndex = 7
        Me.lblKmEnde.Text = "km Stand"
        '
        'txtKmStart
        '
        Me.txtKmStart.Location = New System.Drawing.Point(496, 16)
        Me.txtKmStart.Name = "txtKmStart"
        Me.txtKmStart.Size = New System.Drawing.Size(96, 20)
        Me.txtKmStart.TabIndex = 2
        '
        'txtKmEnde
        '
        Me.txtKmEnde.Location = New System.Drawing.Point(496, 48)
        Me.txtKmEnde.Name = "txtKmEnde"
        Me.txtKmEnde.Size = New System.Drawing.Size(96, 20)
        Me.txtKmEnde.TabIndex = 5
        '
        'txtBesPers
        '
        Me.txtBesPers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBesPers.Location = New System.Drawing.Point(120, 176)
        Me.txtBesPers.Name = "txtBesPers"
        Me.txtBesPers.Size = New System.Drawing.Size(272, 20)
        Me.txtBesPers.TabIndex = 8
        '
        'lblBesPersonen
        '
        Me.lblBesPersonen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBesPersonen.Location = New System.Drawing.Point(8, 179)
        Me.lblBesPersonen.Name = "lblBesPersonen"
        Me.lblBesPersonen.Size = New System.Drawing.Size(104, 16)
        Me.lblBesPersonen.TabIndex = 23
        Me.lblBesPersonen.Text = "Besuchte Personen"
        '
        'txtReiseZweck
        '
        Me.txtReiseZweck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReiseZweck.Location = New System.Drawing.Point(120, 136)
        Me.txtReiseZweck.Name = "txtReiseZweck"
        Me.txtReiseZweck.Size = New System.Drawing.Size(272, 20)
        Me.txtReiseZweck.TabIndex = 7
        '
        'lblZweck
        '
        Me.lblZweck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZweck.Location = New System.Drawing.Point(8, 139)
        Me.lblZweck.Name = "lblZweck"
        Me.lblZweck.Size = New System.Drawing.Size(96, 16)
        Me.lblZweck.TabIndex = 22
        Me.lblZweck.Text = "Reisezweck"
        '
        'txtReiseZiel
        '
        Me.txtReiseZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReiseZiel.Location = New System.Drawing.Point(120, 96)
        Me.txtReiseZiel.Name = "txtReiseZiel"
        Me.txtReiseZiel.Size = New System.Drawing.Size(272, 20)
        Me.txtReiseZiel.TabIndex = 6
        '
        'lblZiel
        '
        Me.lblZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZiel.Location = New System.Drawing.Point(8, 99)
        Me.lblZiel.Name = "lblZiel"
        Me.lblZiel.Size = New System.Drawing.Size(96, 32)
        Me.lblZiel.TabIndex = 21
        Me.lblZiel.Text = "Reiseziel"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(504, 173)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(504, 133)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(88, 24)
        Me.cmdAbbrechen.TabIndex = 10
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'frmFahrtenbuchAendern
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(602, 216)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtBesPers)
        Me.Controls.Add(Me.lblBesPersonen)
        Me.Controls.Add(Me.txtReiseZweck)
        Me.Controls.Add(Me.lblZweck)
        Me.Controls.Add(Me.txtReiseZiel)
        Me.Controls.Add(Me.lblZiel)
        Me.Controls.Add(Me.txtKmEnde)
        Me.Controls.Add(Me.txtKmStart)
        Me.Controls.Add(Me.lblKmEnde)
        Me.Controls.Add(Me.lblKmStart)
        Me.Controls.Add(Me.txtEndeZeit)
        Me.Controls.Add(Me.txtStartZeit)
        Me.Controls.Add(Me.dtpEnde)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblEnde)
        Me.Controls.Add(Me.lblStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFahrtenbuchAendern"
        Me.Text = "Eintrag ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
