<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucListaModuliItem
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pbModulo = New System.Windows.Forms.PictureBox()
        Me.txtModulo = New System.Windows.Forms.Label()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.pbModulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbModulo
        '
        Me.pbModulo.Image = My.Resources.Modulo01
        Me.pbModulo.Location = New System.Drawing.Point(0, 0)
        Me.pbModulo.Name = "pbModulo"
        Me.pbModulo.Size = New System.Drawing.Size(20, 50)
        Me.pbModulo.TabIndex = 4
        Me.pbModulo.TabStop = False
        '
        'txtModulo
        '
        Me.txtModulo.AutoSize = True
        Me.txtModulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModulo.ForeColor = System.Drawing.Color.Black
        Me.txtModulo.Location = New System.Drawing.Point(26, 27)
        Me.txtModulo.Name = "txtModulo"
        Me.txtModulo.Size = New System.Drawing.Size(93, 16)
        Me.txtModulo.TabIndex = 5
        Me.txtModulo.Text = "ZC16DI-8DO"
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.BackColor = System.Drawing.Color.Transparent
        Me.lblAvailable.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblAvailable.ForeColor = System.Drawing.Color.GreenYellow
        Me.lblAvailable.Location = New System.Drawing.Point(124, 0)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(56, 13)
        Me.lblAvailable.TabIndex = 6
        Me.lblAvailable.Text = "disponibile"
        Me.lblAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(60, 60)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ucListaModuliItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pbModulo)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.txtModulo)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "ucListaModuliItem"
        Me.Size = New System.Drawing.Size(180, 50)
        CType(Me.pbModulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbModulo As System.Windows.Forms.PictureBox
    Friend WithEvents txtModulo As System.Windows.Forms.Label
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
