<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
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
    Friend WithEvents lblDoppelPktEnde As System.Windows.Forms.Label
    Friend WithEvents lblDoppelPktStart As System.Windows.Forms.Label
    Friend WithEvents cmbEndeMinute As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEndeStunde As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStartMinute As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStartStunde As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPrivGesch As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFahrtenbuchAendern))
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnde = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker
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
        Me.lblDoppelPktEnde = New System.Windows.Forms.Label
        Me.lblDoppelPktStart = New System.Windows.Forms.Label
        Me.cmbEndeMinute = New System.Windows.Forms.ComboBox
        Me.cmbEndeStunde = New System.Windows.Forms.ComboBox
        Me.cmbStartMinute = New System.Windows.Forms.ComboBox
        Me.cmbStartStunde = New System.Windows.Forms.ComboBox
        Me.cmbPrivGesch = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(8, 18)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(56, 20)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start"
        '
        'lblEnde
        '
        Me.lblEnde.Location = New System.Drawing.Point(8, 53)
        Me.lblEnde.Name = "lblEnde"
        Me.lblEnde.Size = New System.Drawing.Size(56, 20)
        Me.lblEnde.TabIndex = 1
        Me.lblEnde.Text = "Ende"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(120, 15)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(184, 20)
        Me.dtpStart.TabIndex = 0
        '
        'dtpEnde
        '
        Me.dtpEnde.Location = New System.Drawing.Point(120, 51)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.Size = New System.Drawing.Size(184, 20)
        Me.dtpEnde.TabIndex = 3
        '
        'lblKmStart
        '
        Me.lblKmStart.Location = New System.Drawing.Point(430, 17)
        Me.lblKmStart.Name = "lblKmStart"
        Me.lblKmStart.Size = New System.Drawing.Size(64, 24)
        Me.lblKmStart.TabIndex = 6
        Me.lblKmStart.Text = "km Stand"
        '
        'lblKmEnde
        '
        Me.lblKmEnde.Location = New System.Drawing.Point(430, 53)
        Me.lblKmEnde.Name = "lblKmEnde"
        Me.lblKmEnde.Size = New System.Drawing.Size(64, 24)
        Me.lblKmEnde.TabIndex = 7
        Me.lblKmEnde.Text = "km Stand"
        '
        'txtKmStart
        '
        Me.txtKmStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKmStart.Location = New System.Drawing.Point(496, 15)
        Me.txtKmStart.Name = "txtKmStart"
        Me.txtKmStart.Size = New System.Drawing.Size(96, 20)
        Me.txtKmStart.TabIndex = 2
        Me.txtKmStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKmEnde
        '
        Me.txtKmEnde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKmEnde.Location = New System.Drawing.Point(496, 51)
        Me.txtKmEnde.Name = "txtKmEnde"
        Me.txtKmEnde.Size = New System.Drawing.Size(96, 20)
        Me.txtKmEnde.TabIndex = 5
        Me.txtKmEnde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBesPers
        '
        Me.txtBesPers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBesPers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBesPers.Location = New System.Drawing.Point(120, 176)
        Me.txtBesPers.Name = "txtBesPers"
        Me.txtBesPers.Size = New System.Drawing.Size(292, 20)
        Me.txtBesPers.TabIndex = 9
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
        Me.txtReiseZweck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReiseZweck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReiseZweck.Location = New System.Drawing.Point(120, 136)
        Me.txtReiseZweck.Name = "txtReiseZweck"
        Me.txtReiseZweck.Size = New System.Drawing.Size(292, 20)
        Me.txtReiseZweck.TabIndex = 8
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
        Me.txtReiseZiel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReiseZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReiseZiel.Location = New System.Drawing.Point(120, 96)
        Me.txtReiseZiel.Name = "txtReiseZiel"
        Me.txtReiseZiel.Size = New System.Drawing.Size(184, 20)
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
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "OK"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(504, 133)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(88, 24)
        Me.cmdAbbrechen.TabIndex = 11
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'lblDoppelPktEnde
        '
        Me.lblDoppelPktEnde.AutoSize = True
        Me.lblDoppelPktEnde.Location = New System.Drawing.Point(358, 54)
        Me.lblDoppelPktEnde.Name = "lblDoppelPktEnde"
        Me.lblDoppelPktEnde.Size = New System.Drawing.Size(10, 13)
        Me.lblDoppelPktEnde.TabIndex = 30
        Me.lblDoppelPktEnde.Text = ":"
        '
        'lblDoppelPktStart
        '
        Me.lblDoppelPktStart.AutoSize = True
        Me.lblDoppelPktStart.Location = New System.Drawing.Point(358, 19)
        Me.lblDoppelPktStart.Name = "lblDoppelPktStart"
        Me.lblDoppelPktStart.Size = New System.Drawing.Size(10, 13)
        Me.lblDoppelPktStart.TabIndex = 29
        Me.lblDoppelPktStart.Text = ":"
        '
        'cmbEndeMinute
        '
        Me.cmbEndeMinute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEndeMinute.FormattingEnabled = True
        Me.cmbEndeMinute.Location = New System.Drawing.Point(369, 51)
        Me.cmbEndeMinute.Name = "cmbEndeMinute"
        Me.cmbEndeMinute.Size = New System.Drawing.Size(43, 21)
        Me.cmbEndeMinute.TabIndex = 28
        '
        'cmbEndeStunde
        '
        Me.cmbEndeStunde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEndeStunde.FormattingEnabled = True
        Me.cmbEndeStunde.Location = New System.Drawing.Point(314, 51)
        Me.cmbEndeStunde.Name = "cmbEndeStunde"
        Me.cmbEndeStunde.Size = New System.Drawing.Size(43, 21)
        Me.cmbEndeStunde.TabIndex = 27
        '
        'cmbStartMinute
        '
        Me.cmbStartMinute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStartMinute.FormattingEnabled = True
        Me.cmbStartMinute.Location = New System.Drawing.Point(369, 15)
        Me.cmbStartMinute.Name = "cmbStartMinute"
        Me.cmbStartMinute.Size = New System.Drawing.Size(43, 21)
        Me.cmbStartMinute.TabIndex = 26
        '
        'cmbStartStunde
        '
        Me.cmbStartStunde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStartStunde.FormattingEnabled = True
        Me.cmbStartStunde.Location = New System.Drawing.Point(314, 15)
        Me.cmbStartStunde.Name = "cmbStartStunde"
        Me.cmbStartStunde.Size = New System.Drawing.Size(43, 21)
        Me.cmbStartStunde.TabIndex = 25
        '
        'cmbPrivGesch
        '
        Me.cmbPrivGesch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrivGesch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPrivGesch.FormattingEnabled = True
        Me.cmbPrivGesch.Location = New System.Drawing.Point(314, 96)
        Me.cmbPrivGesch.Name = "cmbPrivGesch"
        Me.cmbPrivGesch.Size = New System.Drawing.Size(98, 21)
        Me.cmbPrivGesch.TabIndex = 7
        '
        'frmFahrtenbuchAendern
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(602, 216)
        Me.Controls.Add(Me.cmbPrivGesch)
        Me.Controls.Add(Me.lblDoppelPktEnde)
        Me.Controls.Add(Me.lblDoppelPktStart)
        Me.Controls.Add(Me.cmbEndeMinute)
        Me.Controls.Add(Me.cmbEndeStunde)
        Me.Controls.Add(Me.cmbStartMinute)
        Me.Controls.Add(Me.cmbStartStunde)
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
        Me.Controls.Add(Me.dtpEnde)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblEnde)
        Me.Controls.Add(Me.lblStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFahrtenbuchAendern"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Eintrag ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
