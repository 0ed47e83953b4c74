<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCaratteriSpeciali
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCaratteriSpeciali))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.BackgroundImage = My.Resources.Resources.ok_trasp
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImage = Nothing
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.BackgroundImage = Nothing
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.AccessibleDescription = Nothing
        Me.Button3.AccessibleName = Nothing
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.BackgroundImage = Nothing
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.AccessibleDescription = Nothing
        Me.Button4.AccessibleName = Nothing
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.BackgroundImage = Nothing
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.AccessibleDescription = Nothing
        Me.Button5.AccessibleName = Nothing
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.BackgroundImage = Nothing
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.AccessibleDescription = Nothing
        Me.Button6.AccessibleName = Nothing
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.BackgroundImage = Nothing
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.AccessibleDescription = Nothing
        Me.Button7.AccessibleName = Nothing
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.BackgroundImage = Nothing
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.AccessibleDescription = Nothing
        Me.Button8.AccessibleName = Nothing
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.BackColor = System.Drawing.Color.White
        Me.Button8.BackgroundImage = Nothing
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button8.Name = "Button8"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.AccessibleDescription = Nothing
        Me.Button9.AccessibleName = Nothing
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.BackgroundImage = Nothing
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.AccessibleDescription = Nothing
        Me.Button10.AccessibleName = Nothing
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.BackgroundImage = Nothing
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.AccessibleDescription = Nothing
        Me.Button11.AccessibleName = Nothing
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.BackgroundImage = Nothing
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button11.Name = "Button11"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.AccessibleDescription = Nothing
        Me.Button12.AccessibleName = Nothing
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.BackgroundImage = Nothing
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button12.Name = "Button12"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.AccessibleDescription = Nothing
        Me.Button13.AccessibleName = Nothing
        resources.ApplyResources(Me.Button13, "Button13")
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.BackgroundImage = Nothing
        Me.Button13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button13.Name = "Button13"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.AccessibleDescription = Nothing
        Me.Button14.AccessibleName = Nothing
        resources.ApplyResources(Me.Button14, "Button14")
        Me.Button14.BackColor = System.Drawing.Color.White
        Me.Button14.BackgroundImage = Nothing
        Me.Button14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button14.Name = "Button14"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.AccessibleDescription = Nothing
        Me.Button15.AccessibleName = Nothing
        resources.ApplyResources(Me.Button15, "Button15")
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.BackgroundImage = Nothing
        Me.Button15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button15.Name = "Button15"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.AccessibleDescription = Nothing
        Me.Button16.AccessibleName = Nothing
        resources.ApplyResources(Me.Button16, "Button16")
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.BackgroundImage = Nothing
        Me.Button16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button16.Name = "Button16"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.AccessibleDescription = Nothing
        Me.Button17.AccessibleName = Nothing
        resources.ApplyResources(Me.Button17, "Button17")
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.BackgroundImage = Nothing
        Me.Button17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button17.Name = "Button17"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.AccessibleDescription = Nothing
        Me.Button18.AccessibleName = Nothing
        resources.ApplyResources(Me.Button18, "Button18")
        Me.Button18.BackColor = System.Drawing.Color.White
        Me.Button18.BackgroundImage = Nothing
        Me.Button18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button18.Name = "Button18"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.AccessibleDescription = Nothing
        Me.Button19.AccessibleName = Nothing
        resources.ApplyResources(Me.Button19, "Button19")
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.BackgroundImage = Nothing
        Me.Button19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button19.Name = "Button19"
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.AccessibleDescription = Nothing
        Me.Button20.AccessibleName = Nothing
        resources.ApplyResources(Me.Button20, "Button20")
        Me.Button20.BackColor = System.Drawing.Color.White
        Me.Button20.BackgroundImage = Nothing
        Me.Button20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button20.Name = "Button20"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.AccessibleDescription = Nothing
        Me.Button21.AccessibleName = Nothing
        resources.ApplyResources(Me.Button21, "Button21")
        Me.Button21.BackColor = System.Drawing.Color.White
        Me.Button21.BackgroundImage = Nothing
        Me.Button21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button21.Name = "Button21"
        Me.Button21.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.AccessibleDescription = Nothing
        Me.Button22.AccessibleName = Nothing
        resources.ApplyResources(Me.Button22, "Button22")
        Me.Button22.BackColor = System.Drawing.Color.White
        Me.Button22.BackgroundImage = Nothing
        Me.Button22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button22.Name = "Button22"
        Me.Button22.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.AccessibleDescription = Nothing
        Me.Button23.AccessibleName = Nothing
        resources.ApplyResources(Me.Button23, "Button23")
        Me.Button23.BackColor = System.Drawing.Color.White
        Me.Button23.BackgroundImage = Nothing
        Me.Button23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button23.Name = "Button23"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Button24
        '
        Me.Button24.AccessibleDescription = Nothing
        Me.Button24.AccessibleName = Nothing
        resources.ApplyResources(Me.Button24, "Button24")
        Me.Button24.BackColor = System.Drawing.Color.White
        Me.Button24.BackgroundImage = Nothing
        Me.Button24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button24.Name = "Button24"
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button25
        '
        Me.Button25.AccessibleDescription = Nothing
        Me.Button25.AccessibleName = Nothing
        resources.ApplyResources(Me.Button25, "Button25")
        Me.Button25.BackColor = System.Drawing.Color.White
        Me.Button25.BackgroundImage = Nothing
        Me.Button25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button25.Name = "Button25"
        Me.Button25.UseVisualStyleBackColor = False
        '
        'frmCaratteriSpeciali
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.sfondo_easys4011
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCaratteriSpeciali"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
End Class
