<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucS401scalamentoBoolean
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucS401scalamentoBoolean))
        Me.DratefenGroupBox3 = New WindowsApplication1.DratefenGroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbLogica = New System.Windows.Forms.ComboBox()
        Me.chkVisualizza = New System.Windows.Forms.CheckBox()
        Me.DratefenGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DratefenGroupBox3
        '
        Me.DratefenGroupBox3.AccessibleDescription = Nothing
        Me.DratefenGroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.DratefenGroupBox3, "DratefenGroupBox3")
        Me.DratefenGroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox3.BackgroundImage = Nothing
        Me.DratefenGroupBox3.Controls.Add(Me.Label10)
        Me.DratefenGroupBox3.Controls.Add(Me.cmbLogica)
        Me.DratefenGroupBox3.Controls.Add(Me.chkVisualizza)
        Me.DratefenGroupBox3.Font = Nothing
        Me.DratefenGroupBox3.ForeColor = System.Drawing.Color.Black
        Me.DratefenGroupBox3.Name = "DratefenGroupBox3"
        Me.DratefenGroupBox3.TabStop = False
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'cmbLogica
        '
        Me.cmbLogica.AccessibleDescription = Nothing
        Me.cmbLogica.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbLogica, "cmbLogica")
        Me.cmbLogica.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbLogica.BackgroundImage = Nothing
        Me.cmbLogica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogica.ForeColor = System.Drawing.Color.Black
        Me.cmbLogica.FormattingEnabled = True
        Me.cmbLogica.Items.AddRange(New Object() {resources.GetString("cmbLogica.Items"), resources.GetString("cmbLogica.Items1")})
        Me.cmbLogica.Name = "cmbLogica"
        '
        'chkVisualizza
        '
        Me.chkVisualizza.AccessibleDescription = Nothing
        Me.chkVisualizza.AccessibleName = Nothing
        resources.ApplyResources(Me.chkVisualizza, "chkVisualizza")
        Me.chkVisualizza.BackgroundImage = Nothing
        Me.chkVisualizza.ForeColor = System.Drawing.Color.Black
        Me.chkVisualizza.Name = "chkVisualizza"
        Me.chkVisualizza.UseVisualStyleBackColor = True
        '
        'ucS401scalamentoBoolean
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.DratefenGroupBox3)
        Me.Font = Nothing
        Me.Name = "ucS401scalamentoBoolean"
        Me.DratefenGroupBox3.ResumeLayout(False)
        Me.DratefenGroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DratefenGroupBox3 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents chkVisualizza As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbLogica As System.Windows.Forms.ComboBox

End Class
