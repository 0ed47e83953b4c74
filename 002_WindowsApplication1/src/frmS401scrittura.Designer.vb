<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS401scrittura
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS401scrittura))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbTrigger = New WindowsApplication1.DratefenGroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkTriggerEnable = New System.Windows.Forms.CheckBox()
        Me.numTriggerValue = New System.Windows.Forms.NumericUpDown()
        Me.lblTriggerWord = New System.Windows.Forms.Label()
        Me.lblTriggerSoglia = New System.Windows.Forms.Label()
        Me.cmbTriggerSoglia = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbTriggerMode = New System.Windows.Forms.ComboBox()
        Me.DratefenGroupBox2 = New WindowsApplication1.DratefenGroupBox()
        Me.numBit = New System.Windows.Forms.NumericUpDown()
        Me.lblBit = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbTipoDato = New System.Windows.Forms.ComboBox()
        Me.numAddr = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTipoReg = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbRegistro = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblModulo = New System.Windows.Forms.Label()
        Me.DratefenGroupBox1 = New WindowsApplication1.DratefenGroupBox()
        Me.cmbFL = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbTrigger.SuspendLayout()
        CType(Me.numTriggerValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DratefenGroupBox2.SuspendLayout()
        CType(Me.numBit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAddr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DratefenGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.BackgroundImage = My.Resources.ok_trasp
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.annulla_trasp
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'gbTrigger
        '
        Me.gbTrigger.AccessibleDescription = Nothing
        Me.gbTrigger.AccessibleName = Nothing
        resources.ApplyResources(Me.gbTrigger, "gbTrigger")
        Me.gbTrigger.BackColor = System.Drawing.Color.Transparent
        Me.gbTrigger.BackgroundImage = Nothing
        Me.gbTrigger.Controls.Add(Me.Label16)
        Me.gbTrigger.Controls.Add(Me.chkTriggerEnable)
        Me.gbTrigger.Controls.Add(Me.numTriggerValue)
        Me.gbTrigger.Controls.Add(Me.lblTriggerWord)
        Me.gbTrigger.Controls.Add(Me.lblTriggerSoglia)
        Me.gbTrigger.Controls.Add(Me.cmbTriggerSoglia)
        Me.gbTrigger.Controls.Add(Me.Label15)
        Me.gbTrigger.Controls.Add(Me.cmbTriggerMode)
        Me.gbTrigger.Font = Nothing
        Me.gbTrigger.ForeColor = System.Drawing.Color.White
        Me.gbTrigger.Name = "gbTrigger"
        Me.gbTrigger.TabStop = False
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Name = "Label16"
        '
        'chkTriggerEnable
        '
        Me.chkTriggerEnable.AccessibleDescription = Nothing
        Me.chkTriggerEnable.AccessibleName = Nothing
        resources.ApplyResources(Me.chkTriggerEnable, "chkTriggerEnable")
        Me.chkTriggerEnable.BackgroundImage = Nothing
        Me.chkTriggerEnable.Name = "chkTriggerEnable"
        Me.chkTriggerEnable.UseVisualStyleBackColor = True
        '
        'numTriggerValue
        '
        Me.numTriggerValue.AccessibleDescription = Nothing
        Me.numTriggerValue.AccessibleName = Nothing
        resources.ApplyResources(Me.numTriggerValue, "numTriggerValue")
        Me.numTriggerValue.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numTriggerValue.Name = "numTriggerValue"
        '
        'lblTriggerWord
        '
        Me.lblTriggerWord.AccessibleDescription = Nothing
        Me.lblTriggerWord.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTriggerWord, "lblTriggerWord")
        Me.lblTriggerWord.BackColor = System.Drawing.Color.Transparent
        Me.lblTriggerWord.Name = "lblTriggerWord"
        '
        'lblTriggerSoglia
        '
        Me.lblTriggerSoglia.AccessibleDescription = Nothing
        Me.lblTriggerSoglia.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTriggerSoglia, "lblTriggerSoglia")
        Me.lblTriggerSoglia.BackColor = System.Drawing.Color.Transparent
        Me.lblTriggerSoglia.Name = "lblTriggerSoglia"
        '
        'cmbTriggerSoglia
        '
        Me.cmbTriggerSoglia.AccessibleDescription = Nothing
        Me.cmbTriggerSoglia.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTriggerSoglia, "cmbTriggerSoglia")
        Me.cmbTriggerSoglia.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTriggerSoglia.BackgroundImage = Nothing
        Me.cmbTriggerSoglia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTriggerSoglia.ForeColor = System.Drawing.Color.Black
        Me.cmbTriggerSoglia.FormattingEnabled = True
        Me.cmbTriggerSoglia.Items.AddRange(New Object() {resources.GetString("cmbTriggerSoglia.Items"), resources.GetString("cmbTriggerSoglia.Items1")})
        Me.cmbTriggerSoglia.Name = "cmbTriggerSoglia"
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Name = "Label15"
        '
        'cmbTriggerMode
        '
        Me.cmbTriggerMode.AccessibleDescription = Nothing
        Me.cmbTriggerMode.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTriggerMode, "cmbTriggerMode")
        Me.cmbTriggerMode.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTriggerMode.BackgroundImage = Nothing
        Me.cmbTriggerMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTriggerMode.ForeColor = System.Drawing.Color.Black
        Me.cmbTriggerMode.FormattingEnabled = True
        Me.cmbTriggerMode.Items.AddRange(New Object() {resources.GetString("cmbTriggerMode.Items"), resources.GetString("cmbTriggerMode.Items1"), resources.GetString("cmbTriggerMode.Items2"), resources.GetString("cmbTriggerMode.Items3")})
        Me.cmbTriggerMode.Name = "cmbTriggerMode"
        '
        'DratefenGroupBox2
        '
        Me.DratefenGroupBox2.AccessibleDescription = Nothing
        Me.DratefenGroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox2, "DratefenGroupBox2")
        Me.DratefenGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox2.BackgroundImage = Nothing
        Me.DratefenGroupBox2.Controls.Add(Me.numBit)
        Me.DratefenGroupBox2.Controls.Add(Me.lblBit)
        Me.DratefenGroupBox2.Controls.Add(Me.Label9)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbTipoDato)
        Me.DratefenGroupBox2.Controls.Add(Me.numAddr)
        Me.DratefenGroupBox2.Controls.Add(Me.Label8)
        Me.DratefenGroupBox2.Controls.Add(Me.Label7)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbTipoReg)
        Me.DratefenGroupBox2.Controls.Add(Me.Label6)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbRegistro)
        Me.DratefenGroupBox2.Controls.Add(Me.Label5)
        Me.DratefenGroupBox2.Controls.Add(Me.lblModulo)
        Me.DratefenGroupBox2.Font = Nothing
        Me.DratefenGroupBox2.ForeColor = System.Drawing.Color.White
        Me.DratefenGroupBox2.Name = "DratefenGroupBox2"
        Me.DratefenGroupBox2.TabStop = False
        '
        'numBit
        '
        Me.numBit.AccessibleDescription = Nothing
        Me.numBit.AccessibleName = Nothing
        resources.ApplyResources(Me.numBit, "numBit")
        Me.numBit.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numBit.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.numBit.Name = "numBit"
        '
        'lblBit
        '
        Me.lblBit.AccessibleDescription = Nothing
        Me.lblBit.AccessibleName = Nothing
        resources.ApplyResources(Me.lblBit, "lblBit")
        Me.lblBit.BackColor = System.Drawing.Color.Transparent
        Me.lblBit.Name = "lblBit"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        '
        'cmbTipoDato
        '
        Me.cmbTipoDato.AccessibleDescription = Nothing
        Me.cmbTipoDato.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTipoDato, "cmbTipoDato")
        Me.cmbTipoDato.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoDato.BackgroundImage = Nothing
        Me.cmbTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDato.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoDato.FormattingEnabled = True
        Me.cmbTipoDato.Items.AddRange(New Object() {resources.GetString("cmbTipoDato.Items"), resources.GetString("cmbTipoDato.Items1"), resources.GetString("cmbTipoDato.Items2")})
        Me.cmbTipoDato.Name = "cmbTipoDato"
        '
        'numAddr
        '
        Me.numAddr.AccessibleDescription = Nothing
        Me.numAddr.AccessibleName = Nothing
        resources.ApplyResources(Me.numAddr, "numAddr")
        Me.numAddr.BackColor = System.Drawing.Color.LightSkyBlue
        Me.numAddr.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.numAddr.Name = "numAddr"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'cmbTipoReg
        '
        Me.cmbTipoReg.AccessibleDescription = Nothing
        Me.cmbTipoReg.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTipoReg, "cmbTipoReg")
        Me.cmbTipoReg.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbTipoReg.BackgroundImage = Nothing
        Me.cmbTipoReg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoReg.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoReg.FormattingEnabled = True
        Me.cmbTipoReg.Items.AddRange(New Object() {resources.GetString("cmbTipoReg.Items"), resources.GetString("cmbTipoReg.Items1")})
        Me.cmbTipoReg.Name = "cmbTipoReg"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'cmbRegistro
        '
        Me.cmbRegistro.AccessibleDescription = Nothing
        Me.cmbRegistro.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbRegistro, "cmbRegistro")
        Me.cmbRegistro.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbRegistro.BackgroundImage = Nothing
        Me.cmbRegistro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegistro.ForeColor = System.Drawing.Color.Black
        Me.cmbRegistro.FormattingEnabled = True
        Me.cmbRegistro.Name = "cmbRegistro"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'lblModulo
        '
        Me.lblModulo.AccessibleDescription = Nothing
        Me.lblModulo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblModulo, "lblModulo")
        Me.lblModulo.BackColor = System.Drawing.Color.LightSkyBlue
        Me.lblModulo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModulo.ForeColor = System.Drawing.Color.Black
        Me.lblModulo.Name = "lblModulo"
        '
        'DratefenGroupBox1
        '
        Me.DratefenGroupBox1.AccessibleDescription = Nothing
        Me.DratefenGroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox1, "DratefenGroupBox1")
        Me.DratefenGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox1.BackgroundImage = Nothing
        Me.DratefenGroupBox1.Controls.Add(Me.cmbFL)
        Me.DratefenGroupBox1.Controls.Add(Me.Label1)
        Me.DratefenGroupBox1.Font = Nothing
        Me.DratefenGroupBox1.ForeColor = System.Drawing.Color.White
        Me.DratefenGroupBox1.Name = "DratefenGroupBox1"
        Me.DratefenGroupBox1.TabStop = False
        '
        'cmbFL
        '
        Me.cmbFL.AccessibleDescription = Nothing
        Me.cmbFL.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbFL, "cmbFL")
        Me.cmbFL.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbFL.BackgroundImage = Nothing
        Me.cmbFL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFL.ForeColor = System.Drawing.Color.Black
        Me.cmbFL.FormattingEnabled = True
        Me.cmbFL.Name = "cmbFL"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'frmS401scrittura
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.sfondo_easys4011
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.gbTrigger)
        Me.Controls.Add(Me.DratefenGroupBox2)
        Me.Controls.Add(Me.DratefenGroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmS401scrittura"
        Me.gbTrigger.ResumeLayout(False)
        Me.gbTrigger.PerformLayout()
        CType(Me.numTriggerValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DratefenGroupBox2.ResumeLayout(False)
        Me.DratefenGroupBox2.PerformLayout()
        CType(Me.numBit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAddr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DratefenGroupBox1.ResumeLayout(False)
        Me.DratefenGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DratefenGroupBox2 As DratefenGroupBox
    Friend WithEvents numBit As NumericUpDown
    Friend WithEvents lblBit As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbTipoDato As ComboBox
    Friend WithEvents numAddr As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbTipoReg As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cmbRegistro As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents DratefenGroupBox1 As DratefenGroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents gbTrigger As DratefenGroupBox
    Friend WithEvents numTriggerValue As NumericUpDown
    Friend WithEvents lblTriggerWord As Label
    Friend WithEvents lblTriggerSoglia As Label
    Friend WithEvents cmbTriggerSoglia As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents cmbTriggerMode As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents chkTriggerEnable As CheckBox
    Friend WithEvents cmbFL As ComboBox
    Friend WithEvents lblModulo As Label

End Class
