<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMiscZeitrBenDef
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMiscZeitrBenDef))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.dtpStartDatum = New System.Windows.Forms.DateTimePicker
        Me.dtpEndDatum = New System.Windows.Forms.DateTimePicker
        Me.chkAlleDaten = New System.Windows.Forms.CheckBox
        Me.lblVon = New System.Windows.Forms.Label
        Me.lblBis = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(175, 123)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'dtpStartDatum
        '
        Me.dtpStartDatum.Location = New System.Drawing.Point(63, 12)
        Me.dtpStartDatum.Name = "dtpStartDatum"
        Me.dtpStartDatum.Size = New System.Drawing.Size(192, 20)
        Me.dtpStartDatum.TabIndex = 0
        '
        'dtpEndDatum
        '
        Me.dtpEndDatum.Location = New System.Drawing.Point(63, 50)
        Me.dtpEndDatum.Name = "dtpEndDatum"
        Me.dtpEndDatum.Size = New System.Drawing.Size(192, 20)
        Me.dtpEndDatum.TabIndex = 1
        '
        'chkAlleDaten
        '
        Me.chkAlleDaten.AutoSize = True
        Me.chkAlleDaten.Location = New System.Drawing.Point(63, 88)
        Me.chkAlleDaten.Name = "chkAlleDaten"
        Me.chkAlleDaten.Size = New System.Drawing.Size(121, 17)
        Me.chkAlleDaten.TabIndex = 2
        Me.chkAlleDaten.Text = "Alle Daten anzeigen"
        Me.chkAlleDaten.UseVisualStyleBackColor = True
        '
        'lblVon
        '
        Me.lblVon.AutoSize = True
        Me.lblVon.Location = New System.Drawing.Point(12, 16)
        Me.lblVon.Name = "lblVon"
        Me.lblVon.Size = New System.Drawing.Size(29, 13)
        Me.lblVon.TabIndex = 4
        Me.lblVon.Text = "Von:"
        '
        'lblBis
        '
        Me.lblBis.AutoSize = True
        Me.lblBis.Location = New System.Drawing.Point(12, 54)
        Me.lblBis.Name = "lblBis"
        Me.lblBis.Size = New System.Drawing.Size(32, 13)
        Me.lblBis.TabIndex = 5
        Me.lblBis.Text = "...bis:"
        '
        'frmAuswZeitrBenDef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(264, 159)
        Me.Controls.Add(Me.lblBis)
        Me.Controls.Add(Me.lblVon)
        Me.Controls.Add(Me.chkAlleDaten)
        Me.Controls.Add(Me.dtpEndDatum)
        Me.Controls.Add(Me.dtpStartDatum)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAuswZeitrBenDef"
        Me.Text = "Benutzerdefinierter Zeitraum..."
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents dtpStartDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAlleDaten As System.Windows.Forms.CheckBox
    Friend WithEvents lblVon As System.Windows.Forms.Label
    Friend WithEvents lblBis As System.Windows.Forms.Label
End Class
