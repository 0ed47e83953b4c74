''' <summary>
''' Elenco dei punti remote IO (sorgente, destinazione) con i tasti su, giù ed elimina, che
''' chiamano i metodi pubblici di Procedura_guidata con la riga selezionata: la riga i è
''' l'elemento i di digitali() o analogiche() (Analogiche = True).
''' </summary>
Public Class ucZLINKlist
    Inherits UserControl

    ''' <summary>
    ''' Chooses which Procedura_guidata list the buttons act on: the analogiche methods when True,
    ''' the digitali ones otherwise.
    ''' </summary>
    Public Analogiche As Boolean = False
    ''' <summary>
    ''' Single selection keeps getSelected to at most one index, and HideSelection off keeps the row
    ''' highlighted while a button has focus.
    ''' </summary>
    Friend WithEvents lst As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False, .Dock = DockStyle.Fill}
    Friend WithEvents btnSu As New Button With {.Text = "Up", .Bounds = New Rectangle(5, 0, 90, 30)}
    Friend WithEvents btnGiu As New Button With {.Text = "Down", .Bounds = New Rectangle(5, 35, 90, 30)}
    Friend WithEvents btnElimina As New Button With {.Text = "Remove", .Bounds = New Rectangle(5, 70, 90, 30)}

    Public Sub New()
        lst.Columns.Add("Source", 300)
        lst.Columns.Add("Destination", 300)
        Dim tasti As New Panel With {.Dock = DockStyle.Right, .Width = 100}
        tasti.Controls.AddRange(New Control() {btnSu, btnGiu, btnElimina})
        Controls.Add(lst)
        Controls.Add(tasti)
    End Sub

    Public Sub clear()
        lst.Items.Clear()
    End Sub

    Public Sub AddNext(srg As String, dst As String)
        lst.Items.Add(New ListViewItem(New String() {srg, dst}))
    End Sub

    ''' <summary>
    ''' Only the text changes; index must be an existing row, or the indexer throws.
    ''' </summary>
    Public Sub modifica(index As Integer, srg As String, dst As String)
        lst.Items(index).SubItems(0).Text = srg
        lst.Items(index).SubItems(1).Text = dst
    End Sub

    ''' <summary>
    ''' Returns -1 when nothing is selected, which callers use as the no-selection value.
    ''' </summary>
    Public Function getSelected() As Integer
        If lst.SelectedIndices.Count = 0 Then Return -1
        Return lst.SelectedIndices(0)
    End Function

    ''' <summary>
    ''' The moved item is reselected so repeated Up or Down clicks keep following the same point.
    ''' </summary>
    Private Sub sposta(pos As Integer, nuova As Integer)
        Dim it As ListViewItem = lst.Items(pos)
        lst.Items.RemoveAt(pos)
        lst.Items.Insert(nuova, it)
        it.Selected = True
    End Sub

    Public Sub spostaSu(pos As Integer)
        sposta(pos, pos - 1)
    End Sub

    Public Sub spostaGiu(pos As Integer)
        sposta(pos, pos + 1)
    End Sub

    Public Sub removeSelected()
        If getSelected() <> -1 Then lst.Items.RemoveAt(getSelected())
    End Sub

    Private Sub btnSu_Click(sender As Object, e As EventArgs) Handles btnSu.Click
        ' FindForm must return the wizard form; the cast fails on any other form.
        Dim f As Procedura_guidata = FindForm()
        ' Up and Down pass getSelected unchecked, so the wizard methods also receive -1 when no
        ' row is selected.
        If Analogiche Then f.spostaAnalogicaSu(getSelected()) Else f.spostaDigitaleSu(getSelected())
    End Sub

    Private Sub btnGiu_Click(sender As Object, e As EventArgs) Handles btnGiu.Click
        Dim f As Procedura_guidata = FindForm()
        If Analogiche Then f.spostaAnalogicaGiu(getSelected()) Else f.spostaDigitaleGiu(getSelected())
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        Dim f As Procedura_guidata = FindForm()
        If getSelected() = -1 Then Return
        ' The wizard gets the row index, which is also the index in its own list, so both stay
        ' aligned.
        If Analogiche Then f.RemoveAnalogicaAT(getSelected()) Else f.RemoveDigitaleAT(getSelected())
    End Sub

End Class
