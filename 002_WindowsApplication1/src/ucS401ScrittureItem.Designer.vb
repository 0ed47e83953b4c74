<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401ScrittureItem
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401ScrittureItem))
        Me.cmbRegistro = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAdv = New System.Windows.Forms.Button()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblModulo = New System.Windows.Forms.Label()
        Me.cmbFL = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbRegistro
        '
        Me.cmbRegistro.AccessibleDescription = Nothing
        Me.cmbRegistro.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbRegistro, "cmbRegistro")
        Me.cmbRegistro.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbRegistro.BackgroundImage = Nothing
        Me.cmbRegistro.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmbRegistro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegistro.Font = Nothing
        Me.cmbRegistro.ForeColor = System.Drawing.Color.Black
        Me.cmbRegistro.FormattingEnabled = True
        Me.cmbRegistro.Name = "cmbRegistro"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.AccessibleDescription = Nothing
        Me.ContextMenuStrip1.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.BackgroundImage = Nothing
        Me.ContextMenuStrip1.Font = Nothing
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.AccessibleDescription = Nothing
        Me.ToolStripMenuItem1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.BackgroundImage = Nothing
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeyDisplayString = Nothing
        '
        'btnAdv
        '
        Me.btnAdv.AccessibleDescription = Nothing
        Me.btnAdv.AccessibleName = Nothing
        resources.ApplyResources(Me.btnAdv, "btnAdv")
        Me.btnAdv.BackgroundImage = Nothing
        Me.btnAdv.ContextMenuStrip = Me.ContextMenuStrip1
        Me.btnAdv.Font = Nothing
        Me.btnAdv.Name = "btnAdv"
        Me.btnAdv.UseVisualStyleBackColor = True
        '
        'lblNum
        '
        Me.lblNum.AccessibleDescription = Nothing
        Me.lblNum.AccessibleName = Nothing
        resources.ApplyResources(Me.lblNum, "lblNum")
        Me.lblNum.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lblNum.Name = "lblNum"
        '
        'lblModulo
        '
        Me.lblModulo.AccessibleDescription = Nothing
        Me.lblModulo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblModulo, "lblModulo")
        Me.lblModulo.BackColor = System.Drawing.Color.LightSkyBlue
        Me.lblModulo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lblModulo.Font = Nothing
        Me.lblModulo.ForeColor = System.Drawing.Color.Black
        Me.lblModulo.Name = "lblModulo"
        '
        'cmbFL
        '
        Me.cmbFL.AccessibleDescription = Nothing
        Me.cmbFL.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbFL, "cmbFL")
        Me.cmbFL.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbFL.BackgroundImage = Nothing
        Me.cmbFL.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmbFL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFL.Font = Nothing
        Me.cmbFL.ForeColor = System.Drawing.Color.Black
        Me.cmbFL.FormattingEnabled = True
        Me.cmbFL.Name = "cmbFL"
        '
        'ucS401ScrittureItem
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.cmbFL)
        Me.Controls.Add(Me.lblModulo)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.btnAdv)
        Me.Controls.Add(Me.cmbRegistro)
        Me.Font = Nothing
        Me.Name = "ucS401ScrittureItem"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbRegistro As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdv As System.Windows.Forms.Button
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents lblModulo As System.Windows.Forms.Label
    Friend WithEvents cmbFL As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
