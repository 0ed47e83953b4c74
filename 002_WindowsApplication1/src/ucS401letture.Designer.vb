<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401letture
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
        Me.ContextMenuStripDeleteAll = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaTutteLeLettureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStripDeleteAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStripDeleteAll
        '
        Me.ContextMenuStripDeleteAll.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaTutteLeLettureToolStripMenuItem})
        Me.ContextMenuStripDeleteAll.Name = "ContextMenuStrip1"
        Me.ContextMenuStripDeleteAll.Size = New System.Drawing.Size(191, 26)
        '
        'EliminaTutteLeLettureToolStripMenuItem
        '
        Me.EliminaTutteLeLettureToolStripMenuItem.Name = "EliminaTutteLeLettureToolStripMenuItem"
        Me.EliminaTutteLeLettureToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EliminaTutteLeLettureToolStripMenuItem.Text = "Elimina tutte le letture"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Red
        Me.Panel1.Location = New System.Drawing.Point(352, 168)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(171, 8)
        Me.Panel1.TabIndex = 1
        '
        'ucS401letture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMargin = New System.Drawing.Size(0, 30)
        Me.ContextMenuStrip = Me.ContextMenuStripDeleteAll
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ucS401letture"
        Me.Size = New System.Drawing.Size(706, 320)
        Me.ContextMenuStripDeleteAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStripDeleteAll As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EliminaTutteLeLettureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
