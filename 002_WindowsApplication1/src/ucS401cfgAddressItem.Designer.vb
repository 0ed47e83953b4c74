<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401cfgAddressItem
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue il dispose del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401cfgAddressItem))
        Me.pbModulo = New System.Windows.Forms.PictureBox()
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetDaConfigurareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAddr = New System.Windows.Forms.Label()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.btnIstruzioni = New System.Windows.Forms.Button()
        Me.lblBaud = New System.Windows.Forms.Label()
        Me.txtBaud = New System.Windows.Forms.TextBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.UcDratefenDIPSW1 = New WindowsApplication1.ucDratefenDIPSW()
        CType(Me.pbModulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbModulo
        '
        Me.pbModulo.AccessibleDescription = Nothing
        Me.pbModulo.AccessibleName = Nothing
        resources.ApplyResources(Me.pbModulo, "pbModulo")
        Me.pbModulo.BackColor = System.Drawing.Color.Black
        Me.pbModulo.BackgroundImage = Nothing
        Me.pbModulo.Font = Nothing
        Me.pbModulo.ImageLocation = Nothing
        Me.pbModulo.Name = "pbModulo"
        Me.pbModulo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbModulo, resources.GetString("pbModulo.ToolTip"))
        '
        'btnConfig
        '
        Me.btnConfig.AccessibleDescription = Nothing
        Me.btnConfig.AccessibleName = Nothing
        resources.ApplyResources(Me.btnConfig, "btnConfig")
        Me.btnConfig.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnConfig.BackgroundImage = Nothing
        Me.btnConfig.Name = "btnConfig"
        Me.ToolTip1.SetToolTip(Me.btnConfig, resources.GetString("btnConfig.ToolTip"))
        Me.btnConfig.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.AccessibleDescription = Nothing
        Me.ContextMenuStrip1.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.BackgroundImage = Nothing
        Me.ContextMenuStrip1.Font = Nothing
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetDaConfigurareToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'ResetDaConfigurareToolStripMenuItem
        '
        Me.ResetDaConfigurareToolStripMenuItem.AccessibleDescription = Nothing
        Me.ResetDaConfigurareToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.ResetDaConfigurareToolStripMenuItem, "ResetDaConfigurareToolStripMenuItem")
        Me.ResetDaConfigurareToolStripMenuItem.BackgroundImage = Nothing
        Me.ResetDaConfigurareToolStripMenuItem.Name = "ResetDaConfigurareToolStripMenuItem"
        Me.ResetDaConfigurareToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'lblAddr
        '
        Me.lblAddr.AccessibleDescription = Nothing
        Me.lblAddr.AccessibleName = Nothing
        resources.ApplyResources(Me.lblAddr, "lblAddr")
        Me.lblAddr.BackColor = System.Drawing.Color.Transparent
        Me.lblAddr.ForeColor = System.Drawing.Color.Black
        Me.lblAddr.Name = "lblAddr"
        Me.ToolTip1.SetToolTip(Me.lblAddr, resources.GetString("lblAddr.ToolTip"))
        '
        'txtAddr
        '
        Me.txtAddr.AcceptsReturn = True
        Me.txtAddr.AccessibleDescription = Nothing
        Me.txtAddr.AccessibleName = Nothing
        resources.ApplyResources(Me.txtAddr, "txtAddr")
        Me.txtAddr.BackColor = System.Drawing.Color.Black
        Me.txtAddr.BackgroundImage = Nothing
        Me.txtAddr.ForeColor = System.Drawing.Color.White
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.ShortcutsEnabled = False
        Me.ToolTip1.SetToolTip(Me.txtAddr, resources.GetString("txtAddr.ToolTip"))
        '
        'btnIstruzioni
        '
        Me.btnIstruzioni.AccessibleDescription = Nothing
        Me.btnIstruzioni.AccessibleName = Nothing
        resources.ApplyResources(Me.btnIstruzioni, "btnIstruzioni")
        Me.btnIstruzioni.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnIstruzioni.BackgroundImage = Nothing
        Me.btnIstruzioni.Name = "btnIstruzioni"
        Me.ToolTip1.SetToolTip(Me.btnIstruzioni, resources.GetString("btnIstruzioni.ToolTip"))
        Me.btnIstruzioni.UseVisualStyleBackColor = False
        '
        'lblBaud
        '
        Me.lblBaud.AccessibleDescription = Nothing
        Me.lblBaud.AccessibleName = Nothing
        resources.ApplyResources(Me.lblBaud, "lblBaud")
        Me.lblBaud.BackColor = System.Drawing.Color.Transparent
        Me.lblBaud.ForeColor = System.Drawing.Color.Black
        Me.lblBaud.Name = "lblBaud"
        Me.ToolTip1.SetToolTip(Me.lblBaud, resources.GetString("lblBaud.ToolTip"))
        '
        'txtBaud
        '
        Me.txtBaud.AccessibleDescription = Nothing
        Me.txtBaud.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBaud, "txtBaud")
        Me.txtBaud.BackColor = System.Drawing.Color.Black
        Me.txtBaud.BackgroundImage = Nothing
        Me.txtBaud.ForeColor = System.Drawing.Color.White
        Me.txtBaud.Name = "txtBaud"
        Me.txtBaud.ShortcutsEnabled = False
        Me.ToolTip1.SetToolTip(Me.txtBaud, resources.GetString("txtBaud.ToolTip"))
        '
        'btnApply
        '
        Me.btnApply.AccessibleDescription = Nothing
        Me.btnApply.AccessibleName = Nothing
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnApply.BackgroundImage = Nothing
        Me.btnApply.Name = "btnApply"
        Me.ToolTip1.SetToolTip(Me.btnApply, resources.GetString("btnApply.ToolTip"))
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'UcDratefenDIPSW1
        '
        Me.UcDratefenDIPSW1.AccessibleDescription = Nothing
        Me.UcDratefenDIPSW1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcDratefenDIPSW1, "UcDratefenDIPSW1")
        Me.UcDratefenDIPSW1.BackColor = System.Drawing.Color.Black
        Me.UcDratefenDIPSW1.BackgroundImage = Nothing
        Me.UcDratefenDIPSW1.Font = Nothing
        Me.UcDratefenDIPSW1.LsbAtRight = True
        Me.UcDratefenDIPSW1.MaximumSize = New System.Drawing.Size(273, 73)
        Me.UcDratefenDIPSW1.MinimumSize = New System.Drawing.Size(273, 73)
        Me.UcDratefenDIPSW1.Name = "UcDratefenDIPSW1"
        Me.ToolTip1.SetToolTip(Me.UcDratefenDIPSW1, resources.GetString("UcDratefenDIPSW1.ToolTip"))
        Me.UcDratefenDIPSW1.Value = 1024
        Me.UcDratefenDIPSW1.work8 = True
        '
        'ucS401cfgAddressItem
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.txtBaud)
        Me.Controls.Add(Me.lblBaud)
        Me.Controls.Add(Me.lblAddr)
        Me.Controls.Add(Me.btnIstruzioni)
        Me.Controls.Add(Me.txtAddr)
        Me.Controls.Add(Me.btnConfig)
        Me.Controls.Add(Me.pbModulo)
        Me.Controls.Add(Me.UcDratefenDIPSW1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = Nothing
        Me.Name = "ucS401cfgAddressItem"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.pbModulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbModulo As System.Windows.Forms.PictureBox
    Friend WithEvents btnConfig As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblAddr As System.Windows.Forms.Label
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents btnIstruzioni As System.Windows.Forms.Button
    Friend WithEvents lblBaud As System.Windows.Forms.Label
    Friend WithEvents txtBaud As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetDaConfigurareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UcDratefenDIPSW1 As WindowsApplication1.ucDratefenDIPSW
    Friend WithEvents btnApply As System.Windows.Forms.Button

End Class
