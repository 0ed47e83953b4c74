''' <summary>
''' Sorgente (isDestination False) o destinazione di un punto: il modulo scelto nel catalogo
''' (colonna sorgente o destinazione del file) dà nome, tipo, registro e bit; numero del
''' dispositivo e indirizzo Modbus li dà l'utente. kind: 0 digitale (con bit), 1 analogica.
''' </summary>
Public Class frmINOUT
    Inherits frmDialogoPunto

    ''' <summary>
    ''' The same list that filled cmbCatalogo, in the same order, so a combo index is also a
    ''' catalogue index.
    ''' </summary>
    Private catalogo As IList
    Public tipo As Integer
    Friend WithEvents cmbCatalogo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend txtNome As New TextBox With {.MaxLength = 16}
    Friend numDispositivo As NumericUpDown = numero(0, 255)
    Friend numMBaddr As NumericUpDown = numero(0, 255)
    Friend numMBtype As NumericUpDown = numero(0, 255)
    Friend numMBreg As NumericUpDown = numero(0, 65535)
    Friend numMBbit As NumericUpDown = numero(0, 15)

    Public Sub New(kind As Integer, isDestination As Boolean, catalogue As IList, title As String, location As Point, size As Size)
        catalogo = catalogue
        For Each m In catalogue
            ' Entries are read late-bound, so each catalogue entry must expose srgNome and
            ' dstNome, as clsDigitale and clsAnalogica do.
            cmbCatalogo.Items.Add(If(isDestination, m.dstNome, m.srgNome))
        Next
        aggiungi("Module (catalogue)", cmbCatalogo)
        aggiungi("Name (16 characters)", txtNome)
        aggiungi("Device number", numDispositivo)
        aggiungi("Modbus address", numMBaddr)
        aggiungi("Modbus type", numMBtype)
        aggiungi("Register", numMBreg)
        ' The bit row is shown only for digital points, but numMBbit still exists and imposta
        ' always sets it.
        If kind = 0 Then aggiungi("Bit", numMBbit)
        completa(title, location, size)
    End Sub

    Private Sub cmbCatalogo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCatalogo.SelectedIndexChanged
        Dim m = catalogo(cmbCatalogo.SelectedIndex)
        txtNome.Text = cmbCatalogo.Text
        ' Type, register and bit come from the entry's srg fields whatever isDestination was;
        ' device number and Modbus address keep their values.
        numMBtype.Value = m.srgMBtype
        numMBreg.Value = m.srgMBreg
        If TypeOf m Is clsDigitale Then numMBbit.Value = m.srgMBbit
    End Sub

    ''' <summary>
    ''' Each Value setter throws if the number is outside its control's range, for example a
    ''' register above 65535 or a bit above 15.
    ''' </summary>
    Private Sub imposta(t As Integer, nome As String, disp As Integer, addr As Integer, mbtype As Integer, reg As Integer, bit As Integer)
        tipo = t
        txtNome.Text = nome
        numDispositivo.Value = disp
        numMBaddr.Value = addr
        numMBtype.Value = mbtype
        numMBreg.Value = reg
        numMBbit.Value = bit
    End Sub

    Public Sub initDigSrg(d As clsDigitale)
        imposta(d.tipo, d.srgNome, d.srgDispositivo, d.srgMBaddr, d.srgMBtype, d.srgMBreg, d.srgMBbit)
    End Sub

    Public Sub initDigDst(d As clsDigitale)
        imposta(d.tipo, d.dstNome, d.dstDispositivo, d.dstMBaddr, d.dstMBtype, d.dstMBreg, d.dstMBbit)
    End Sub

    Public Sub initAnaSrg(a As clsAnalogica)
        ' Analog points have no bit, so 0 is passed.
        imposta(a.tipo, a.srgNome, a.srgDispositivo, a.srgMBaddr, a.srgMBtype, a.srgMBreg, 0)
    End Sub

    Public Sub initAnaDst(a As clsAnalogica)
        imposta(a.tipo, a.dstNome, a.dstDispositivo, a.dstMBaddr, a.dstMBtype, a.dstMBreg, 0)
    End Sub

End Class
