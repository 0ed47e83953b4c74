''' <summary>
''' Shows one clsLettura reading as a list row (position number, module name, register combo, name
''' box) and writes the user's edits back into that same reading object. Rows come from the shared
''' Initialize factory, which fills the controls while a shared flag mutes the combo handler, so
''' loading does not overwrite the reading's register fields. Picking a register copies its type,
''' address and data type into the reading. A left press toggles selection and drags the row itself,
''' and the context menu raises DeleteEvent for the owner to handle.
''' </summary>
Public Class ucS401lettureItem
  Inherits System.Windows.Forms.UserControl

  Dim _lettura As clsLettura
  Public ReadOnly Property Lettura As clsLettura
    Get
      Return _lettura
    End Get
  End Property

  Dim _selected As Boolean = False
  Public ReadOnly Property Selected As Boolean
    Get
      Return _selected
    End Get
  End Property

  ''' <summary>
  ''' These fields have no As clause, so they are Object; the IIf result in DoMouseDown is converted
  ''' back to Color when assigned.
  ''' </summary>
  Dim ColorSelected = Color.Brown
  Dim ColorUnselected = Color.Transparent
  Dim _backColor As Color = ColorUnselected

  Public Event DeleteEvent(ByVal sender As Object, ByVal e As EventArgs)

  ''' <summary>
  ''' Being Shared, this flag mutes the combo handler of every row while any row is being built.
  ''' </summary>
  Shared _disableEvents As Boolean = False

  Public Property Position As Integer
    Get
      ' The position lives only in the label text, so the getter parses it back and works only
      ' after the setter has run.
      Return Integer.Parse(lblNum.Text)
    End Get
    Set(value As Integer)
      If value < 1 Or value > max_letture Then
        Throw New System.ArgumentOutOfRangeException(String.Format("il range di letture va da 1 a {0}", max_letture))
      End If
      lblNum.Text = value.ToString()
    End Set
  End Property

  ''' <summary>
  ''' Private, so rows can be created only through Initialize.
  ''' </summary>
  Private Sub New()
    InitializeComponent()
    SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    'per bloccare doppio click
    SetStyle(ControlStyles.EnableNotifyMessage, True)
    ToolStripMenuItem1.Text = My.Resources.rimuoviModuloDaBus
    lblNum.ForeColor = Color.White
  End Sub

  Protected Overrides Sub OnNotifyMessage(m As Message)
    If m.Msg <> 20 Then MyBase.OnNotifyMessage(m)
  End Sub

  Public Shared Function Initialize(ByRef lettura As clsLettura, ByVal position As Integer) As ucS401lettureItem
    'disabilito eventi per evitare che mi triggeri l'evento quando carico i dati
    ucS401lettureItem._disableEvents = True
    Try
      Dim _LetturaItem As ucS401lettureItem = New ucS401lettureItem
      _LetturaItem._lettura = lettura
      ' An out-of-range position throws here, and the Catch turns that or any other failure into
      ' Nothing, so callers must check the result.
      _LetturaItem.Position = position

      _LetturaItem.lblModulo.Text = lettura.nomeModulo

      _LetturaItem.cmbRegistro.Items.Clear()
      'Registro Custom
      _LetturaItem.cmbRegistro.Items.Add(My.Resources.RegistroCustom)
      _LetturaItem.cmbRegistro.Items.AddRange(lettura.ListRegisterNames.ToArray() _
                                              )
      If lettura.nomeRegistro.Length = 0 Then
        _LetturaItem.cmbRegistro.SelectedIndex = 0
      Else
        _LetturaItem.cmbRegistro.SelectedItem = lettura.nomeRegistro
      End If

      ' Only the text box is cut to max_caratteri_nome_lettura; the reading keeps its full name
      ' until txtNome is validated.
      If lettura.nome.Length > max_caratteri_nome_lettura Then
        _LetturaItem.txtNome.Text = lettura.nome.Substring(0, max_caratteri_nome_lettura)
      Else
        _LetturaItem.txtNome.Text = lettura.nome
      End If

      Return _LetturaItem
    Catch ex As Exception
      Return Nothing
    Finally
      ' Runs on success and failure alike, so the flag never stays set.
      ucS401lettureItem._disableEvents = False
    End Try
  End Function

  Private Sub cmbRegistro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRegistro.SelectedIndexChanged
    If ucS401lettureItem._disableEvents = True Then Exit Sub
    If _lettura.ListRegisterRead.Count = 0 Then
      Procedura_guidata.visualizzaMsgErrore("Nessun registro associato a questo modulo", Nothing)
      Exit Sub
    End If
    'ricavo in valore indice dell'elenco registri
    Dim selIndex As Integer
    ' The custom entry and the first named register both read ListRegisterRead item 0; for
    ' example, combo index 3 reads item 2.
    If cmbRegistro.SelectedIndex = 0 Then
      'registro custom
      selIndex = 0
      ' scarto il nome del registro che non e d'interesse
      _lettura.nomeRegistro = ""
    Else
      selIndex = cmbRegistro.SelectedIndex - 1
      ' assegno il nome del registro
      _lettura.nomeRegistro = cmbRegistro.SelectedItem
    End If

    Dim regRead As RegisterReadIni = _lettura.ListRegisterRead.Item(selIndex)
    _lettura.tipoRegistro = regRead.RegType
    _lettura.regAddr = regRead.Address
    _lettura.tipoDato = regRead.DataType
  End Sub

  Private Sub btnAdv_Click(sender As Object, e As EventArgs) Handles btnAdv.Click
    frmS401lettura.Initialize(_lettura)
  End Sub

  Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
  End Sub

  Private Sub txtNome_Validated(sender As Object, e As EventArgs) Handles txtNome.Validated
    ' Saved on Validated, not while typing, so the reading changes only when focus leaves the box.
    _lettura.nome = txtNome.Text
  End Sub

  Private Sub ucS401lettureItem_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
    DoMouseDown(e)
  End Sub

  Private Sub lblNum_MouseDown(sender As Object, e As MouseEventArgs) Handles lblNum.MouseDown
    DoMouseDown(e)
  End Sub

  Private Sub lblModulo_MouseDown(sender As Object, e As MouseEventArgs) Handles lblModulo.MouseDown
    DoMouseDown(e)
  End Sub

  Private Sub DoMouseDown(e As MouseEventArgs)
    If e.Button = Windows.Forms.MouseButtons.Left Then
      _selected = Not _selected
      ' The new colour is only stored here; EndDrag applies it after the drag.
      _backColor = IIf(_selected, ColorSelected, ColorUnselected)
      StartDrag()
      ' DoDragDrop blocks until the drag ends, so EndDrag always runs after it.
      DoDragDrop(Me, DragDropEffects.Move)
      EndDrag() ' a click or a drop outside the list never reaches the list's DragDrop
    End If
  End Sub

  Public Sub EndDrag()
    Me.BackColor = _backColor
    lblNum.ForeColor = Color.White
    Me.Refresh()
  End Sub

  Private Sub StartDrag()
    Me.BackColor = Color.AliceBlue
    lblNum.ForeColor = Color.Black
    Me.Refresh()
  End Sub

  Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
    ToolStripMenuItem1.Text = My.Resources.rimuoviLettura + " " + _lettura.nomeModulo
  End Sub

  Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
    ' The row does not remove itself; the handler in the owner must do it.
    RaiseEvent DeleteEvent(Me, New EventArgs)
  End Sub
End Class
