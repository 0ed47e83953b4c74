<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401Soglie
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401Soglie))
        Me.DratefenGroupBox3 = New WindowsApplication1.DratefenGroupBox()
        Me.DratefenGroupBox2 = New WindowsApplication1.DratefenGroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numSupVal = New System.Windows.Forms.NumericUpDown()
        Me.cmbSupValTipoDato = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkSupValEnable = New System.Windows.Forms.CheckBox()
        Me.lblSupIst = New System.Windows.Forms.Label()
        Me.numSupIst = New System.Windows.Forms.NumericUpDown()
        Me.cmbSupIstTipoDato = New System.Windows.Forms.ComboBox()
        Me.lblSupIstEnable = New System.Windows.Forms.Label()
        Me.lblSupIstTipoDato = New System.Windows.Forms.Label()
        Me.chkSupIstEnable = New System.Windows.Forms.CheckBox()
        Me.DratefenGroupBox1 = New WindowsApplication1.DratefenGroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.numInfVal = New System.Windows.Forms.NumericUpDown()
        Me.cmbInfValTipoDato = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkInfValEnable = New System.Windows.Forms.CheckBox()
        Me.lblInfIst = New System.Windows.Forms.Label()
        Me.numInfIst = New System.Windows.Forms.NumericUpDown()
        Me.cmbInfIstTipoDato = New System.Windows.Forms.ComboBox()
        Me.lblInfIstEnable = New System.Windows.Forms.Label()
        Me.lblInfIstTipoDato = New System.Windows.Forms.Label()
        Me.chkInfIstEnable = New System.Windows.Forms.CheckBox()
        Me.DratefenGroupBox3.SuspendLayout()
        Me.DratefenGroupBox2.SuspendLayout()
        CType(Me.numSupVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSupIst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DratefenGroupBox1.SuspendLayout()
        CType(Me.numInfVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numInfIst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DratefenGroupBox3
        '
        Me.DratefenGroupBox3.AccessibleDescription = Nothing
        Me.DratefenGroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox3, "DratefenGroupBox3")
        Me.DratefenGroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox3.BackgroundImage = Nothing
        Me.DratefenGroupBox3.Controls.Add(Me.DratefenGroupBox2)
        Me.DratefenGroupBox3.Controls.Add(Me.DratefenGroupBox1)
        Me.DratefenGroupBox3.Font = Nothing
        Me.DratefenGroupBox3.ForeColor = System.Drawing.Color.White
        Me.DratefenGroupBox3.Name = "DratefenGroupBox3"
        Me.DratefenGroupBox3.TabStop = False
        '
        'DratefenGroupBox2
        '
        Me.DratefenGroupBox2.AccessibleDescription = Nothing
        Me.DratefenGroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox2, "DratefenGroupBox2")
        Me.DratefenGroupBox2.BackgroundImage = Nothing
        Me.DratefenGroupBox2.Controls.Add(Me.Label5)
        Me.DratefenGroupBox2.Controls.Add(Me.Label6)
        Me.DratefenGroupBox2.Controls.Add(Me.numSupVal)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbSupValTipoDato)
        Me.DratefenGroupBox2.Controls.Add(Me.Label7)
        Me.DratefenGroupBox2.Controls.Add(Me.chkSupValEnable)
        Me.DratefenGroupBox2.Controls.Add(Me.lblSupIst)
        Me.DratefenGroupBox2.Controls.Add(Me.numSupIst)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbSupIstTipoDato)
        Me.DratefenGroupBox2.Controls.Add(Me.lblSupIstEnable)
        Me.DratefenGroupBox2.Controls.Add(Me.lblSupIstTipoDato)
        Me.DratefenGroupBox2.Controls.Add(Me.chkSupIstEnable)
        Me.DratefenGroupBox2.Font = Nothing
        Me.DratefenGroupBox2.ForeColor = System.Drawing.Color.White
        Me.DratefenGroupBox2.Name = "DratefenGroupBox2"
        Me.DratefenGroupBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'numSupVal
        '
        Me.numSupVal.AccessibleDescription = Nothing
        Me.numSupVal.AccessibleName = Nothing
        resources.ApplyResources(Me.numSupVal, "numSupVal")
        Me.numSupVal.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numSupVal.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numSupVal.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.numSupVal.Name = "numSupVal"
        '
        'cmbSupValTipoDato
        '
        Me.cmbSupValTipoDato.AccessibleDescription = Nothing
        Me.cmbSupValTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbSupValTipoDato, "cmbSupValTipoDato")
        Me.cmbSupValTipoDato.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbSupValTipoDato.BackgroundImage = Nothing
        Me.cmbSupValTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupValTipoDato.ForeColor = System.Drawing.Color.Black
        Me.cmbSupValTipoDato.FormattingEnabled = True
        Me.cmbSupValTipoDato.Items.AddRange(New Object() {resources.GetString("cmbSupValTipoDato.Items"), resources.GetString("cmbSupValTipoDato.Items1")})
        Me.cmbSupValTipoDato.Name = "cmbSupValTipoDato"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'chkSupValEnable
        '
        Me.chkSupValEnable.AccessibleDescription = Nothing
        Me.chkSupValEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSupValEnable, "chkSupValEnable")
        Me.chkSupValEnable.BackgroundImage = Nothing
        Me.chkSupValEnable.Name = "chkSupValEnable"
        Me.chkSupValEnable.UseVisualStyleBackColor = True
        '
        'lblSupIst
        '
        Me.lblSupIst.AccessibleDescription = Nothing
        Me.lblSupIst.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSupIst, "lblSupIst")
        Me.lblSupIst.BackColor = System.Drawing.Color.Transparent
        Me.lblSupIst.Name = "lblSupIst"
        '
        'numSupIst
        '
        Me.numSupIst.AccessibleDescription = Nothing
        Me.numSupIst.AccessibleName = Nothing
        resources.ApplyResources(Me.numSupIst, "numSupIst")
        Me.numSupIst.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numSupIst.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numSupIst.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.numSupIst.Name = "numSupIst"
        '
        'cmbSupIstTipoDato
        '
        Me.cmbSupIstTipoDato.AccessibleDescription = Nothing
        Me.cmbSupIstTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbSupIstTipoDato, "cmbSupIstTipoDato")
        Me.cmbSupIstTipoDato.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbSupIstTipoDato.BackgroundImage = Nothing
        Me.cmbSupIstTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupIstTipoDato.ForeColor = System.Drawing.Color.Black
        Me.cmbSupIstTipoDato.FormattingEnabled = True
        Me.cmbSupIstTipoDato.Items.AddRange(New Object() {resources.GetString("cmbSupIstTipoDato.Items"), resources.GetString("cmbSupIstTipoDato.Items1")})
        Me.cmbSupIstTipoDato.Name = "cmbSupIstTipoDato"
        '
        'lblSupIstEnable
        '
        Me.lblSupIstEnable.AccessibleDescription = Nothing
        Me.lblSupIstEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSupIstEnable, "lblSupIstEnable")
        Me.lblSupIstEnable.BackColor = System.Drawing.Color.Transparent
        Me.lblSupIstEnable.Name = "lblSupIstEnable"
        '
        'lblSupIstTipoDato
        '
        Me.lblSupIstTipoDato.AccessibleDescription = Nothing
        Me.lblSupIstTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSupIstTipoDato, "lblSupIstTipoDato")
        Me.lblSupIstTipoDato.BackColor = System.Drawing.Color.Transparent
        Me.lblSupIstTipoDato.Name = "lblSupIstTipoDato"
        '
        'chkSupIstEnable
        '
        Me.chkSupIstEnable.AccessibleDescription = Nothing
        Me.chkSupIstEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSupIstEnable, "chkSupIstEnable")
        Me.chkSupIstEnable.BackgroundImage = Nothing
        Me.chkSupIstEnable.Name = "chkSupIstEnable"
        Me.chkSupIstEnable.UseVisualStyleBackColor = True
        '
        'DratefenGroupBox1
        '
        Me.DratefenGroupBox1.AccessibleDescription = Nothing
        Me.DratefenGroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox1, "DratefenGroupBox1")
        Me.DratefenGroupBox1.BackgroundImage = Nothing
        Me.DratefenGroupBox1.Controls.Add(Me.Label1)
        Me.DratefenGroupBox1.Controls.Add(Me.Label11)
        Me.DratefenGroupBox1.Controls.Add(Me.numInfVal)
        Me.DratefenGroupBox1.Controls.Add(Me.cmbInfValTipoDato)
        Me.DratefenGroupBox1.Controls.Add(Me.Label10)
        Me.DratefenGroupBox1.Controls.Add(Me.chkInfValEnable)
        Me.DratefenGroupBox1.Controls.Add(Me.lblInfIst)
        Me.DratefenGroupBox1.Controls.Add(Me.numInfIst)
        Me.DratefenGroupBox1.Controls.Add(Me.cmbInfIstTipoDato)
        Me.DratefenGroupBox1.Controls.Add(Me.lblInfIstEnable)
        Me.DratefenGroupBox1.Controls.Add(Me.lblInfIstTipoDato)
        Me.DratefenGroupBox1.Controls.Add(Me.chkInfIstEnable)
        Me.DratefenGroupBox1.Font = Nothing
        Me.DratefenGroupBox1.ForeColor = System.Drawing.Color.White
        Me.DratefenGroupBox1.Name = "DratefenGroupBox1"
        Me.DratefenGroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'numInfVal
        '
        Me.numInfVal.AccessibleDescription = Nothing
        Me.numInfVal.AccessibleName = Nothing
        resources.ApplyResources(Me.numInfVal, "numInfVal")
        Me.numInfVal.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numInfVal.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numInfVal.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.numInfVal.Name = "numInfVal"
        '
        'cmbInfValTipoDato
        '
        Me.cmbInfValTipoDato.AccessibleDescription = Nothing
        Me.cmbInfValTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbInfValTipoDato, "cmbInfValTipoDato")
        Me.cmbInfValTipoDato.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbInfValTipoDato.BackgroundImage = Nothing
        Me.cmbInfValTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInfValTipoDato.ForeColor = System.Drawing.Color.Black
        Me.cmbInfValTipoDato.FormattingEnabled = True
        Me.cmbInfValTipoDato.Items.AddRange(New Object() {resources.GetString("cmbInfValTipoDato.Items"), resources.GetString("cmbInfValTipoDato.Items1")})
        Me.cmbInfValTipoDato.Name = "cmbInfValTipoDato"
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'chkInfValEnable
        '
        Me.chkInfValEnable.AccessibleDescription = Nothing
        Me.chkInfValEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.chkInfValEnable, "chkInfValEnable")
        Me.chkInfValEnable.BackgroundImage = Nothing
        Me.chkInfValEnable.Name = "chkInfValEnable"
        Me.chkInfValEnable.UseVisualStyleBackColor = True
        '
        'lblInfIst
        '
        Me.lblInfIst.AccessibleDescription = Nothing
        Me.lblInfIst.AccessibleName = Nothing
        resources.ApplyResources(Me.lblInfIst, "lblInfIst")
        Me.lblInfIst.BackColor = System.Drawing.Color.Transparent
        Me.lblInfIst.Name = "lblInfIst"
        '
        'numInfIst
        '
        Me.numInfIst.AccessibleDescription = Nothing
        Me.numInfIst.AccessibleName = Nothing
        resources.ApplyResources(Me.numInfIst, "numInfIst")
        Me.numInfIst.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numInfIst.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numInfIst.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.numInfIst.Name = "numInfIst"
        '
        'cmbInfIstTipoDato
        '
        Me.cmbInfIstTipoDato.AccessibleDescription = Nothing
        Me.cmbInfIstTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbInfIstTipoDato, "cmbInfIstTipoDato")
        Me.cmbInfIstTipoDato.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbInfIstTipoDato.BackgroundImage = Nothing
        Me.cmbInfIstTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInfIstTipoDato.ForeColor = System.Drawing.Color.Black
        Me.cmbInfIstTipoDato.FormattingEnabled = True
        Me.cmbInfIstTipoDato.Items.AddRange(New Object() {resources.GetString("cmbInfIstTipoDato.Items"), resources.GetString("cmbInfIstTipoDato.Items1")})
        Me.cmbInfIstTipoDato.Name = "cmbInfIstTipoDato"
        '
        'lblInfIstEnable
        '
        Me.lblInfIstEnable.AccessibleDescription = Nothing
        Me.lblInfIstEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.lblInfIstEnable, "lblInfIstEnable")
        Me.lblInfIstEnable.BackColor = System.Drawing.Color.Transparent
        Me.lblInfIstEnable.Name = "lblInfIstEnable"
        '
        'lblInfIstTipoDato
        '
        Me.lblInfIstTipoDato.AccessibleDescription = Nothing
        Me.lblInfIstTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.lblInfIstTipoDato, "lblInfIstTipoDato")
        Me.lblInfIstTipoDato.BackColor = System.Drawing.Color.Transparent
        Me.lblInfIstTipoDato.Name = "lblInfIstTipoDato"
        '
        'chkInfIstEnable
        '
        Me.chkInfIstEnable.AccessibleDescription = Nothing
        Me.chkInfIstEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.chkInfIstEnable, "chkInfIstEnable")
        Me.chkInfIstEnable.BackgroundImage = Nothing
        Me.chkInfIstEnable.Name = "chkInfIstEnable"
        Me.chkInfIstEnable.UseVisualStyleBackColor = True
        '
        'ucS401Soglie
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.DratefenGroupBox3)
        Me.Font = Nothing
        Me.Name = "ucS401Soglie"
        Me.DratefenGroupBox3.ResumeLayout(False)
        Me.DratefenGroupBox2.ResumeLayout(False)
        Me.DratefenGroupBox2.PerformLayout()
        CType(Me.numSupVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSupIst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DratefenGroupBox1.ResumeLayout(False)
        Me.DratefenGroupBox1.PerformLayout()
        CType(Me.numInfVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numInfIst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DratefenGroupBox3 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents chkInfValEnable As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbInfValTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents numInfVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblInfIstEnable As System.Windows.Forms.Label
    Friend WithEvents chkInfIstEnable As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfIstTipoDato As System.Windows.Forms.Label
    Friend WithEvents cmbInfIstTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents numInfIst As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInfIst As System.Windows.Forms.Label
    Friend WithEvents DratefenGroupBox1 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents DratefenGroupBox2 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numSupVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbSupValTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSupValEnable As System.Windows.Forms.CheckBox
    Friend WithEvents lblSupIst As System.Windows.Forms.Label
    Friend WithEvents numSupIst As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbSupIstTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents lblSupIstEnable As System.Windows.Forms.Label
    Friend WithEvents lblSupIstTipoDato As System.Windows.Forms.Label
    Friend WithEvents chkSupIstEnable As System.Windows.Forms.CheckBox

End Class
