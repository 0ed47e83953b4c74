''' <summary>
''' Pagina di verifica: una riga per punto (prima i digitali, poi le analogiche, come initStat le
''' aggiunge) con lo stato di lettura e scrittura letto dallo Z-LINK1.
''' </summary>
Public Class ucZLINKstatList
    Inherits ListView

    Public Sub New()
        View = View.Details
        FullRowSelect = True
        Columns.Add("Type", 80)
        Columns.Add("Source", 220)
        Columns.Add("Destination", 220)
        Columns.Add("Read", 90)
        Columns.Add("Write", 90)
    End Sub

    Public Shadows Sub clear()
        Items.Clear()
    End Sub

    Public Sub AddNext(srg As String, dst As String, digitale As Boolean)
        Items.Add(New ListViewItem(New String() {If(digitale, "Digital", "Analog"), srg, dst, "", ""}))
    End Sub

    Public Sub setFailRead(index As Integer, fail As Boolean)
        Items(index).SubItems(3).Text = If(fail, "FAIL", "OK")
    End Sub

    Public Sub setFailWrite(index As Integer, fail As Boolean)
        Items(index).SubItems(4).Text = If(fail, "FAIL", "OK")
    End Sub

End Class
