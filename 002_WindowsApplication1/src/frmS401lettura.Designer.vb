<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS401lettura
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS401lettura))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.DratefenGroupBoxBoolean = New WindowsApplication1.DratefenGroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbLogica = New System.Windows.Forms.ComboBox()
        Me.chkVisualizzaBool = New System.Windows.Forms.CheckBox()
        Me.DratefenGroupBoxNumeric = New WindowsApplication1.DratefenGroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbTipoOffset = New System.Windows.Forms.ComboBox()
        Me.numOffset = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkVisualizzaNum = New System.Windows.Forms.CheckBox()
        Me.chkMedia = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTipoScala = New System.Windows.Forms.ComboBox()
        Me.numScala = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbNcifre = New System.Windows.Forms.ComboBox()
        Me.DratefenGroupBox2 = New WindowsApplication1.DratefenGroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbTipoDato = New System.Windows.Forms.ComboBox()
        Me.numAddr = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTipoReg = New System.Windows.Forms.ComboBox()
        Me.DratefenGroupBox1 = New WindowsApplication1.DratefenGroupBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.btnUnitMeas = New System.Windows.Forms.Button()
        Me.txtUnitMeas = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DratefenGroupBoxBoolean.SuspendLayout()
        Me.DratefenGroupBoxNumeric.SuspendLayout()
        CType(Me.numOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numScala, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DratefenGroupBox2.SuspendLayout()
        CType(Me.numAddr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DratefenGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.BackgroundImage = My.Resources.Resources.ok_trasp
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.annulla_trasp
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'DratefenGroupBoxBoolean
        '
        Me.DratefenGroupBoxBoolean.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBoxBoolean.Controls.Add(Me.Label10)
        Me.DratefenGroupBoxBoolean.Controls.Add(Me.cmbLogica)
        Me.DratefenGroupBoxBoolean.Controls.Add(Me.chkVisualizzaBool)
        Me.DratefenGroupBoxBoolean.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DratefenGroupBoxBoolean, "DratefenGroupBoxBoolean")
        Me.DratefenGroupBoxBoolean.Name = "DratefenGroupBoxBoolean"
        Me.DratefenGroupBoxBoolean.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'cmbLogica
        '
        Me.cmbLogica.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbLogica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbLogica, "cmbLogica")
        Me.cmbLogica.ForeColor = System.Drawing.Color.Black
        Me.cmbLogica.FormattingEnabled = True
        Me.cmbLogica.Items.AddRange(New Object() {resources.GetString("cmbLogica.Items"), resources.GetString("cmbLogica.Items1")})
        Me.cmbLogica.Name = "cmbLogica"
        '
        'chkVisualizzaBool
        '
        resources.ApplyResources(Me.chkVisualizzaBool, "chkVisualizzaBool")
        Me.chkVisualizzaBool.Name = "chkVisualizzaBool"
        Me.chkVisualizzaBool.UseVisualStyleBackColor = True
        '
        'DratefenGroupBoxNumeric
        '
        Me.DratefenGroupBoxNumeric.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.Label13)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.cmbTipoOffset)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.numOffset)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.Label12)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.chkVisualizzaNum)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.chkMedia)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.Label1)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.cmbTipoScala)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.numScala)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.Label11)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.Label14)
        Me.DratefenGroupBoxNumeric.Controls.Add(Me.cmbNcifre)
        Me.DratefenGroupBoxNumeric.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DratefenGroupBoxNumeric, "DratefenGroupBoxNumeric")
        Me.DratefenGroupBoxNumeric.Name = "DratefenGroupBoxNumeric"
        Me.DratefenGroupBoxNumeric.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Name = "Label13"
        '
        'cmbTipoOffset
        '
        Me.cmbTipoOffset.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoOffset, "cmbTipoOffset")
        Me.cmbTipoOffset.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoOffset.FormattingEnabled = True
        Me.cmbTipoOffset.Items.AddRange(New Object() {resources.GetString("cmbTipoOffset.Items"), resources.GetString("cmbTipoOffset.Items1")})
        Me.cmbTipoOffset.Name = "cmbTipoOffset"
        '
        'numOffset
        '
        Me.numOffset.BackColor = System.Drawing.Color.LightSkyBlue
        resources.ApplyResources(Me.numOffset, "numOffset")
        Me.numOffset.ForeColor = System.Drawing.Color.Black
        Me.numOffset.Maximum = New Decimal(New Integer() {2000000000, 0, 0, 0})
        Me.numOffset.Minimum = New Decimal(New Integer() {2000000000, 0, 0, -2147483648})
        Me.numOffset.Name = "numOffset"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Name = "Label12"
        '
        'chkVisualizzaNum
        '
        resources.ApplyResources(Me.chkVisualizzaNum, "chkVisualizzaNum")
        Me.chkVisualizzaNum.Name = "chkVisualizzaNum"
        Me.chkVisualizzaNum.UseVisualStyleBackColor = True
        '
        'chkMedia
        '
        resources.ApplyResources(Me.chkMedia, "chkMedia")
        Me.chkMedia.Name = "chkMedia"
        Me.chkMedia.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'cmbTipoScala
        '
        Me.cmbTipoScala.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoScala.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoScala, "cmbTipoScala")
        Me.cmbTipoScala.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoScala.FormattingEnabled = True
        Me.cmbTipoScala.Items.AddRange(New Object() {resources.GetString("cmbTipoScala.Items"), resources.GetString("cmbTipoScala.Items1")})
        Me.cmbTipoScala.Name = "cmbTipoScala"
        '
        'numScala
        '
        Me.numScala.BackColor = System.Drawing.Color.LightSkyBlue
        resources.ApplyResources(Me.numScala, "numScala")
        Me.numScala.ForeColor = System.Drawing.Color.Black
        Me.numScala.Name = "numScala"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Name = "Label14"
        '
        'cmbNcifre
        '
        Me.cmbNcifre.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbNcifre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbNcifre, "cmbNcifre")
        Me.cmbNcifre.ForeColor = System.Drawing.Color.Black
        Me.cmbNcifre.FormattingEnabled = True
        Me.cmbNcifre.Items.AddRange(New Object() {resources.GetString("cmbNcifre.Items"), resources.GetString("cmbNcifre.Items1"), resources.GetString("cmbNcifre.Items2"), resources.GetString("cmbNcifre.Items3")})
        Me.cmbNcifre.Name = "cmbNcifre"
        '
        'DratefenGroupBox2
        '
        Me.DratefenGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox2.Controls.Add(Me.Label9)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbTipoDato)
        Me.DratefenGroupBox2.Controls.Add(Me.numAddr)
        Me.DratefenGroupBox2.Controls.Add(Me.Label8)
        Me.DratefenGroupBox2.Controls.Add(Me.Label7)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbTipoReg)
        Me.DratefenGroupBox2.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DratefenGroupBox2, "DratefenGroupBox2")
        Me.DratefenGroupBox2.Name = "DratefenGroupBox2"
        Me.DratefenGroupBox2.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'cmbTipoDato
        '
        Me.cmbTipoDato.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoDato, "cmbTipoDato")
        Me.cmbTipoDato.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDato.FormattingEnabled = True
        Me.cmbTipoDato.Items.AddRange(New Object() {resources.GetString("cmbTipoDato.Items"), resources.GetString("cmbTipoDato.Items1"), resources.GetString("cmbTipoDato.Items2")})
        Me.cmbTipoDato.Name = "cmbTipoDato"
        '
        'numAddr
        '
        Me.numAddr.BackColor = System.Drawing.Color.LightSkyBlue
        resources.ApplyResources(Me.numAddr, "numAddr")
        Me.numAddr.ForeColor = System.Drawing.Color.Black
        Me.numAddr.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.numAddr.Name = "numAddr"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'cmbTipoReg
        '
        Me.cmbTipoReg.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoReg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipoReg, "cmbTipoReg")
        Me.cmbTipoReg.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoReg.FormattingEnabled = True
        Me.cmbTipoReg.Items.AddRange(New Object() {resources.GetString("cmbTipoReg.Items"), resources.GetString("cmbTipoReg.Items1"), resources.GetString("cmbTipoReg.Items2"), resources.GetString("cmbTipoReg.Items3")})
        Me.cmbTipoReg.Name = "cmbTipoReg"
        '
        'DratefenGroupBox1
        '
        Me.DratefenGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox1.Controls.Add(Me.lblNome)
        Me.DratefenGroupBox1.Controls.Add(Me.btnUnitMeas)
        Me.DratefenGroupBox1.Controls.Add(Me.txtUnitMeas)
        Me.DratefenGroupBox1.Controls.Add(Me.Label4)
        Me.DratefenGroupBox1.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DratefenGroupBox1, "DratefenGroupBox1")
        Me.DratefenGroupBox1.Name = "DratefenGroupBox1"
        Me.DratefenGroupBox1.TabStop = False
        '
        'lblNome
        '
        resources.ApplyResources(Me.lblNome, "lblNome")
        Me.lblNome.BackColor = System.Drawing.Color.Transparent
        Me.lblNome.Name = "lblNome"
        '
        'btnUnitMeas
        '
        resources.ApplyResources(Me.btnUnitMeas, "btnUnitMeas")
        Me.btnUnitMeas.ForeColor = System.Drawing.Color.Black
        Me.btnUnitMeas.Name = "btnUnitMeas"
        Me.btnUnitMeas.UseVisualStyleBackColor = True
        '
        'txtUnitMeas
        '
        Me.txtUnitMeas.BackColor = System.Drawing.Color.LightSkyBlue
        resources.ApplyResources(Me.txtUnitMeas, "txtUnitMeas")
        Me.txtUnitMeas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnitMeas.Name = "txtUnitMeas"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'frmS401lettura
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.sfondo_easys4011
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.DratefenGroupBoxBoolean)
        Me.Controls.Add(Me.DratefenGroupBoxNumeric)
        Me.Controls.Add(Me.DratefenGroupBox2)
        Me.Controls.Add(Me.DratefenGroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmS401lettura"
        Me.DratefenGroupBoxBoolean.ResumeLayout(False)
        Me.DratefenGroupBoxBoolean.PerformLayout()
        Me.DratefenGroupBoxNumeric.ResumeLayout(False)
        Me.DratefenGroupBoxNumeric.PerformLayout()
        CType(Me.numOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numScala, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DratefenGroupBox2.ResumeLayout(False)
        Me.DratefenGroupBox2.PerformLayout()
        CType(Me.numAddr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DratefenGroupBox1.ResumeLayout(False)
        Me.DratefenGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents DratefenGroupBox1 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents btnUnitMeas As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUnitMeas As System.Windows.Forms.TextBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents DratefenGroupBox2 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents numAddr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoReg As System.Windows.Forms.ComboBox
    Friend WithEvents DratefenGroupBoxNumeric As WindowsApplication1.DratefenGroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoOffset As System.Windows.Forms.ComboBox
    Friend WithEvents numOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkVisualizzaNum As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedia As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoScala As System.Windows.Forms.ComboBox
    Friend WithEvents numScala As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbNcifre As System.Windows.Forms.ComboBox
    Friend WithEvents DratefenGroupBoxBoolean As WindowsApplication1.DratefenGroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbLogica As System.Windows.Forms.ComboBox
    Friend WithEvents chkVisualizzaBool As System.Windows.Forms.CheckBox
End Class
