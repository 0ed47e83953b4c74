<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucS401scalamentoNumero
    Inherits System.Windows.Forms.UserControl

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401scalamentoNumero))
        Me.DratefenGroupBox3 = New WindowsApplication1.DratefenGroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbTipoOffset = New System.Windows.Forms.ComboBox()
        Me.numOffset = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkVisualizza = New System.Windows.Forms.CheckBox()
        Me.chkMedia = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbTipoScala = New System.Windows.Forms.ComboBox()
        Me.numScala = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbNcifre = New System.Windows.Forms.ComboBox()
        Me.DratefenGroupBox3.SuspendLayout()
        CType(Me.numOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScala, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DratefenGroupBox3
        '
        Me.DratefenGroupBox3.AccessibleDescription = Nothing
        Me.DratefenGroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox3, "DratefenGroupBox3")
        Me.DratefenGroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox3.BackgroundImage = Nothing
        Me.DratefenGroupBox3.Controls.Add(Me.Label13)
        Me.DratefenGroupBox3.Controls.Add(Me.cmbTipoOffset)
        Me.DratefenGroupBox3.Controls.Add(Me.numOffset)
        Me.DratefenGroupBox3.Controls.Add(Me.Label12)
        Me.DratefenGroupBox3.Controls.Add(Me.chkVisualizza)
        Me.DratefenGroupBox3.Controls.Add(Me.chkMedia)
        Me.DratefenGroupBox3.Controls.Add(Me.Label10)
        Me.DratefenGroupBox3.Controls.Add(Me.cmbTipoScala)
        Me.DratefenGroupBox3.Controls.Add(Me.numScala)
        Me.DratefenGroupBox3.Controls.Add(Me.Label11)
        Me.DratefenGroupBox3.Controls.Add(Me.Label14)
        Me.DratefenGroupBox3.Controls.Add(Me.cmbNcifre)
        Me.DratefenGroupBox3.Font = Nothing
        Me.DratefenGroupBox3.ForeColor = System.Drawing.Color.White
        Me.DratefenGroupBox3.Name = "DratefenGroupBox3"
        Me.DratefenGroupBox3.TabStop = False
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Name = "Label13"
        '
        'cmbTipoOffset
        '
        Me.cmbTipoOffset.AccessibleDescription = Nothing
        Me.cmbTipoOffset.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTipoOffset, "cmbTipoOffset")
        Me.cmbTipoOffset.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoOffset.BackgroundImage = Nothing
        Me.cmbTipoOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoOffset.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoOffset.FormattingEnabled = True
        Me.cmbTipoOffset.Items.AddRange(New Object() {resources.GetString("cmbTipoOffset.Items"), resources.GetString("cmbTipoOffset.Items1")})
        Me.cmbTipoOffset.Name = "cmbTipoOffset"
        '
        'numOffset
        '
        Me.numOffset.AccessibleDescription = Nothing
        Me.numOffset.AccessibleName = Nothing
        resources.ApplyResources(Me.numOffset, "numOffset")
        Me.numOffset.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numOffset.ForeColor = System.Drawing.Color.Black
        Me.numOffset.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numOffset.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.numOffset.Name = "numOffset"
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Name = "Label12"
        '
        'chkVisualizza
        '
        Me.chkVisualizza.AccessibleDescription = Nothing
        Me.chkVisualizza.AccessibleName = Nothing
        resources.ApplyResources(Me.chkVisualizza, "chkVisualizza")
        Me.chkVisualizza.BackgroundImage = Nothing
        Me.chkVisualizza.Name = "chkVisualizza"
        Me.chkVisualizza.UseVisualStyleBackColor = True
        '
        'chkMedia
        '
        Me.chkMedia.AccessibleDescription = Nothing
        Me.chkMedia.AccessibleName = Nothing
        resources.ApplyResources(Me.chkMedia, "chkMedia")
        Me.chkMedia.BackgroundImage = Nothing
        Me.chkMedia.Name = "chkMedia"
        Me.chkMedia.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'cmbTipoScala
        '
        Me.cmbTipoScala.AccessibleDescription = Nothing
        Me.cmbTipoScala.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTipoScala, "cmbTipoScala")
        Me.cmbTipoScala.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoScala.BackgroundImage = Nothing
        Me.cmbTipoScala.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoScala.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoScala.FormattingEnabled = True
        Me.cmbTipoScala.Items.AddRange(New Object() {resources.GetString("cmbTipoScala.Items"), resources.GetString("cmbTipoScala.Items1")})
        Me.cmbTipoScala.Name = "cmbTipoScala"
        '
        'numScala
        '
        Me.numScala.AccessibleDescription = Nothing
        Me.numScala.AccessibleName = Nothing
        resources.ApplyResources(Me.numScala, "numScala")
        Me.numScala.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numScala.ForeColor = System.Drawing.Color.Black
        Me.numScala.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numScala.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.numScala.Name = "numScala"
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Name = "Label14"
        '
        'cmbNcifre
        '
        Me.cmbNcifre.AccessibleDescription = Nothing
        Me.cmbNcifre.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbNcifre, "cmbNcifre")
        Me.cmbNcifre.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbNcifre.BackgroundImage = Nothing
        Me.cmbNcifre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNcifre.ForeColor = System.Drawing.Color.Black
        Me.cmbNcifre.FormattingEnabled = True
        Me.cmbNcifre.Items.AddRange(New Object() {resources.GetString("cmbNcifre.Items"), resources.GetString("cmbNcifre.Items1"), resources.GetString("cmbNcifre.Items2"), resources.GetString("cmbNcifre.Items3")})
        Me.cmbNcifre.Name = "cmbNcifre"
        '
        'ucS401scalamentoNumero
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.DratefenGroupBox3)
        Me.Font = Nothing
        Me.Name = "ucS401scalamentoNumero"
        Me.DratefenGroupBox3.ResumeLayout(False)
        Me.DratefenGroupBox3.PerformLayout()
        CType(Me.numOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScala, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DratefenGroupBox3 As DratefenGroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoOffset As System.Windows.Forms.ComboBox
    Friend WithEvents numOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkVisualizza As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedia As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoScala As System.Windows.Forms.ComboBox
    Friend WithEvents numScala As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbNcifre As System.Windows.Forms.ComboBox
End Class
