<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHinweise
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHinweise))
        Me.picBild = New System.Windows.Forms.PictureBox
        Me.lblHinweisText = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.imgHinweise = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.picBild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgHinweise
        '
        Me.imgHinweise.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgHinweise.ImageSize = New System.Drawing.Size(64, 64)
        Me.imgHinweise.Images.Add(CType(resources.GetObject("imgHinweise.Winter"), System.Drawing.Image))
        Me.imgHinweise.Images.Add(CType(resources.GetObject("imgHinweise.Sommer"), System.Drawing.Image))
        '
        'picBild
        '
        Me.picBild.Location = New System.Drawing.Point(12, 12)
        Me.picBild.Name = "picBild"
        Me.picBild.Size = New System.Drawing.Size(64, 64)
        Me.picBild.TabIndex = 0
        Me.picBild.TabStop = False
        '
        'lblHinweisText
        '
        Me.lblHinweisText.Location = New System.Drawing.Point(88, 12)
        Me.lblHinweisText.Name = "lblHinweisText"
        Me.lblHinweisText.Size = New System.Drawing.Size(264, 88)
        Me.lblHinweisText.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(272, 108)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmHinweise
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 144)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblHinweisText)
        Me.Controls.Add(Me.picBild)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmHinweise"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hinweis"
        CType(Me.picBild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picBild As System.Windows.Forms.PictureBox
    Friend WithEvents lblHinweisText As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents imgHinweise As System.Windows.Forms.ImageList
End Class
