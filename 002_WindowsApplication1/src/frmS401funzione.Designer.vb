<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmS401funzione
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmS401funzione))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.DratefenGroupBox2 = New WindowsApplication1.DratefenGroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbOp3 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbOp2 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbOp1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbFunz = New System.Windows.Forms.ComboBox()
        Me.DratefenGroupBox1 = New WindowsApplication1.DratefenGroupBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.btnUnitMeas = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUnitMeas = New System.Windows.Forms.TextBox()
        Me.DratefenGroupBox2.SuspendLayout()
        Me.DratefenGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.BackgroundImage = My.Resources.Resources.ok_trasp
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Image = My.Resources.Resources.annulla_trasp
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'DratefenGroupBox2
        '
        Me.DratefenGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox2.Controls.Add(Me.Label11)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbOp3)
        Me.DratefenGroupBox2.Controls.Add(Me.Label10)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbOp2)
        Me.DratefenGroupBox2.Controls.Add(Me.Label6)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbOp1)
        Me.DratefenGroupBox2.Controls.Add(Me.Label5)
        Me.DratefenGroupBox2.Controls.Add(Me.cmbFunz)
        Me.DratefenGroupBox2.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DratefenGroupBox2, "DratefenGroupBox2")
        Me.DratefenGroupBox2.Name = "DratefenGroupBox2"
        Me.DratefenGroupBox2.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Name = "Label11"
        '
        'cmbOp3
        '
        Me.cmbOp3.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbOp3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbOp3, "cmbOp3")
        Me.cmbOp3.ForeColor = System.Drawing.Color.Black
        Me.cmbOp3.FormattingEnabled = True
        Me.cmbOp3.Name = "cmbOp3"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Name = "Label10"
        '
        'cmbOp2
        '
        Me.cmbOp2.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbOp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbOp2, "cmbOp2")
        Me.cmbOp2.ForeColor = System.Drawing.Color.Black
        Me.cmbOp2.FormattingEnabled = True
        Me.cmbOp2.Name = "cmbOp2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'cmbOp1
        '
        Me.cmbOp1.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbOp1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbOp1, "cmbOp1")
        Me.cmbOp1.ForeColor = System.Drawing.Color.Black
        Me.cmbOp1.FormattingEnabled = True
        Me.cmbOp1.Name = "cmbOp1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'cmbFunz
        '
        Me.cmbFunz.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmbFunz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFunz, "cmbFunz")
        Me.cmbFunz.ForeColor = System.Drawing.Color.Black
        Me.cmbFunz.FormattingEnabled = True
        Me.cmbFunz.Name = "cmbFunz"
        '
        'DratefenGroupBox1
        '
        Me.DratefenGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.DratefenGroupBox1.Controls.Add(Me.lblNome)
        Me.DratefenGroupBox1.Controls.Add(Me.btnUnitMeas)
        Me.DratefenGroupBox1.Controls.Add(Me.Label4)
        Me.DratefenGroupBox1.Controls.Add(Me.txtUnitMeas)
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'txtUnitMeas
        '
        Me.txtUnitMeas.BackColor = System.Drawing.Color.LightSkyBlue
        resources.ApplyResources(Me.txtUnitMeas, "txtUnitMeas")
        Me.txtUnitMeas.ForeColor = System.Drawing.Color.Black
        Me.txtUnitMeas.Name = "txtUnitMeas"
        '
        'frmS401funzione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.sfondo_easys4011
        Me.Controls.Add(Me.DratefenGroupBox2)
        Me.Controls.Add(Me.DratefenGroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmS401funzione"
        Me.ShowInTaskbar = False
        Me.DratefenGroupBox2.ResumeLayout(False)
        Me.DratefenGroupBox2.PerformLayout()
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
    Friend WithEvents DratefenGroupBox2 As WindowsApplication1.DratefenGroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbOp3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbOp2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbOp1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbFunz As System.Windows.Forms.ComboBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
End Class
