<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFahrtenbuchImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFahrtenbuchImport))
        Me.opnFahrtenbuchImport = New System.Windows.Forms.OpenFileDialog()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.rdbAnhaengen = New System.Windows.Forms.RadioButton()
        Me.rdbErsetzen = New System.Windows.Forms.RadioButton()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(200, 98)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(98, 98)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(96, 24)
        Me.cmdAbbrechen.TabIndex = 3
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'rdbAnhaengen
        '
        Me.rdbAnhaengen.AutoSize = True
        Me.rdbAnhaengen.Location = New System.Drawing.Point(12, 12)
        Me.rdbAnhaengen.Name = "rdbAnhaengen"
        Me.rdbAnhaengen.Size = New System.Drawing.Size(247, 17)
        Me.rdbAnhaengen.TabIndex = 0
        Me.rdbAnhaengen.TabStop = True
        Me.rdbAnhaengen.Text = "Daten an bestehendes Fahrtenbuch anhängen"
        Me.rdbAnhaengen.UseVisualStyleBackColor = True
        '
        'rdbErsetzen
        '
        Me.rdbErsetzen.AutoSize = True
        Me.rdbErsetzen.Location = New System.Drawing.Point(12, 45)
        Me.rdbErsetzen.Name = "rdbErsetzen"
        Me.rdbErsetzen.Size = New System.Drawing.Size(274, 17)
        Me.rdbErsetzen.TabIndex = 1
        Me.rdbErsetzen.TabStop = True
        Me.rdbErsetzen.Text = "Bestehendes Fahrtenbuch mit neuen Daten ersetzen"
        Me.rdbErsetzen.UseVisualStyleBackColor = True
        '
        'lblHinweis
        '
        Me.lblHinweis.AutoSize = True
        Me.lblHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Location = New System.Drawing.Point(28, 66)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(268, 13)
        Me.lblHinweis.TabIndex = 4
        Me.lblHinweis.Text = "Achtung: Bestehende Daten werden gelöscht!"
        Me.lblHinweis.Visible = False
        '
        'frmFahrtenbuchImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 134)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.rdbErsetzen)
        Me.Controls.Add(Me.rdbAnhaengen)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmFahrtenbuchImport"
        Me.Text = "Import..."
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opnFahrtenbuchImport As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents rdbAnhaengen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbErsetzen As System.Windows.Forms.RadioButton
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
End Class
