<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401lettureItem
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
  'Non modificarla mediante l'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401lettureItem))
    Me.cmbRegistro = New System.Windows.Forms.ComboBox()
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.txtNome = New System.Windows.Forms.TextBox()
    Me.btnAdv = New System.Windows.Forms.Button()
    Me.lblNum = New System.Windows.Forms.Label()
    Me.lblModulo = New System.Windows.Forms.Label()
    Me.ContextMenuStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmbRegistro
    '
    resources.ApplyResources(Me.cmbRegistro, "cmbRegistro")
    Me.cmbRegistro.BackColor = System.Drawing.Color.LightSkyBlue
    Me.cmbRegistro.ContextMenuStrip = Me.ContextMenuStrip1
    Me.cmbRegistro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbRegistro.ForeColor = System.Drawing.Color.Black
    Me.cmbRegistro.FormattingEnabled = True
    Me.cmbRegistro.Name = "cmbRegistro"
    '
    'ContextMenuStrip1
    '
    resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    '
    'ToolStripMenuItem1
    '
    resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    '
    'txtNome
    '
    resources.ApplyResources(Me.txtNome, "txtNome")
    Me.txtNome.BackColor = System.Drawing.Color.LightSkyBlue
    Me.txtNome.ContextMenuStrip = Me.ContextMenuStrip1
    Me.txtNome.ForeColor = System.Drawing.Color.Black
    Me.txtNome.Name = "txtNome"
    '
    'btnAdv
    '
    resources.ApplyResources(Me.btnAdv, "btnAdv")
    Me.btnAdv.ContextMenuStrip = Me.ContextMenuStrip1
    Me.btnAdv.Name = "btnAdv"
    Me.btnAdv.UseVisualStyleBackColor = True
    '
    'lblNum
    '
    resources.ApplyResources(Me.lblNum, "lblNum")
    Me.lblNum.ContextMenuStrip = Me.ContextMenuStrip1
    Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblNum.Name = "lblNum"
    '
    'lblModulo
    '
    resources.ApplyResources(Me.lblModulo, "lblModulo")
    Me.lblModulo.BackColor = System.Drawing.Color.LightSkyBlue
    Me.lblModulo.ContextMenuStrip = Me.ContextMenuStrip1
    Me.lblModulo.ForeColor = System.Drawing.Color.Black
    Me.lblModulo.Name = "lblModulo"
    '
    'ucS401lettureItem
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Transparent
    Me.ContextMenuStrip = Me.ContextMenuStrip1
    Me.Controls.Add(Me.lblNum)
    Me.Controls.Add(Me.txtNome)
    Me.Controls.Add(Me.btnAdv)
    Me.Controls.Add(Me.cmbRegistro)
    Me.Controls.Add(Me.lblModulo)
    Me.Name = "ucS401lettureItem"
    Me.ContextMenuStrip1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents cmbRegistro As ComboBox
  Friend WithEvents txtNome As TextBox
  Friend WithEvents btnAdv As Button
  Friend WithEvents lblNum As Label
  Friend WithEvents lblModulo As Label
  Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
  Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
End Class
