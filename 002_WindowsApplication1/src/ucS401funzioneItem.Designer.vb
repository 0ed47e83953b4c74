<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401funzioneItem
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401funzioneItem))
        Me.lblNum = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAdv = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmbFunz = New System.Windows.Forms.ComboBox()
        Me.cmbOp1 = New System.Windows.Forms.ComboBox()
        Me.cmbOp2 = New System.Windows.Forms.ComboBox()
        Me.cmbOp3 = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNum
        '
        Me.lblNum.AccessibleDescription = Nothing
        Me.lblNum.AccessibleName = Nothing
        resources.ApplyResources(Me.lblNum, "lblNum")
        Me.lblNum.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lblNum.Name = "lblNum"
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
        'txtNome
        '
        Me.txtNome.AccessibleDescription = Nothing
        Me.txtNome.AccessibleName = Nothing
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.BackColor = System.Drawing.Color.LightSkyBlue
        Me.txtNome.BackgroundImage = Nothing
        Me.txtNome.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtNome.Font = Nothing
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Name = "txtNome"
        '
        'cmbFunz
        '
        Me.cmbFunz.AccessibleDescription = Nothing
        Me.cmbFunz.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbFunz, "cmbFunz")
        Me.cmbFunz.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbFunz.BackgroundImage = Nothing
        Me.cmbFunz.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmbFunz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunz.Font = Nothing
        Me.cmbFunz.ForeColor = System.Drawing.Color.Black
        Me.cmbFunz.FormattingEnabled = True
        Me.cmbFunz.Name = "cmbFunz"
        '
        'cmbOp1
        '
        Me.cmbOp1.AccessibleDescription = Nothing
        Me.cmbOp1.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbOp1, "cmbOp1")
        Me.cmbOp1.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbOp1.BackgroundImage = Nothing
        Me.cmbOp1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmbOp1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOp1.Font = Nothing
        Me.cmbOp1.ForeColor = System.Drawing.Color.Black
        Me.cmbOp1.FormattingEnabled = True
        Me.cmbOp1.Name = "cmbOp1"
        '
        'cmbOp2
        '
        Me.cmbOp2.AccessibleDescription = Nothing
        Me.cmbOp2.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbOp2, "cmbOp2")
        Me.cmbOp2.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbOp2.BackgroundImage = Nothing
        Me.cmbOp2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmbOp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOp2.Font = Nothing
        Me.cmbOp2.ForeColor = System.Drawing.Color.Black
        Me.cmbOp2.FormattingEnabled = True
        Me.cmbOp2.Name = "cmbOp2"
        '
        'cmbOp3
        '
        Me.cmbOp3.AccessibleDescription = Nothing
        Me.cmbOp3.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbOp3, "cmbOp3")
        Me.cmbOp3.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbOp3.BackgroundImage = Nothing
        Me.cmbOp3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cmbOp3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOp3.Font = Nothing
        Me.cmbOp3.ForeColor = System.Drawing.Color.Black
        Me.cmbOp3.FormattingEnabled = True
        Me.cmbOp3.Name = "cmbOp3"
        '
        'ucS401funzioneItem
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.cmbOp3)
        Me.Controls.Add(Me.cmbOp2)
        Me.Controls.Add(Me.cmbOp1)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.btnAdv)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.cmbFunz)
        Me.Font = Nothing
        Me.Name = "ucS401funzioneItem"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents btnAdv As System.Windows.Forms.Button
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents cmbFunz As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOp1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOp2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOp3 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

End Class
