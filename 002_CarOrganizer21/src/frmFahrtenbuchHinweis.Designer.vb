<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFahrtenbuchHinweis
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
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents chkHinwAnz As System.Windows.Forms.CheckBox

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents pnlBild As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFahrtenbuchHinweis))
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.chkHinwAnz = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlBild = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'lblHinweis
        '
        Me.lblHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHinweis.Location = New System.Drawing.Point(8, 16)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(312, 96)
        Me.lblHinweis.TabIndex = 0
        Me.lblHinweis.Text = resources.GetString("lblHinweis.Text")
        '
        'chkHinwAnz
        '
        Me.chkHinwAnz.Location = New System.Drawing.Point(8, 133)
        Me.chkHinwAnz.Name = "chkHinwAnz"
        Me.chkHinwAnz.Size = New System.Drawing.Size(312, 24)
        Me.chkHinwAnz.TabIndex = 1
        Me.chkHinwAnz.Text = "Diesen Hinweis bei jedem Start anzeigen"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(216, 168)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 24)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'pnlBild
        '
        Me.pnlBild.BackgroundImage = CType(resources.GetObject("pnlBild.BackgroundImage"), System.Drawing.Image)
        Me.pnlBild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBild.Location = New System.Drawing.Point(264, 109)
        Me.pnlBild.Name = "pnlBild"
        Me.pnlBild.Size = New System.Drawing.Size(46, 46)
        Me.pnlBild.TabIndex = 3
        '
        'frmFahrtenbuchHinweis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(322, 208)
        Me.Controls.Add(Me.pnlBild)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkHinwAnz)
        Me.Controls.Add(Me.lblHinweis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmFahrtenbuchHinweis"
        Me.Text = "CarOrganizer 2.1"
        Me.ResumeLayout(False)

    End Sub

End Class
