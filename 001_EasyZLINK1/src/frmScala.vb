''' <summary>
''' Scala di un punto analogico: campo d'ingresso (scala 0..1) e d'uscita (scala 2..3). Il fault
''' del punto passa invariato.
''' </summary>
Public Class frmScala
    Inherits frmDialogoPunto

    Friend numScala() As NumericUpDown = {numero(0, 65535), numero(0, 65535), numero(0, 65535), numero(0, 65535)}
    Friend fault As Boolean

    Public Sub New(location As Point, size As Size)
        aggiungi("Input begin", numScala(0))
        aggiungi("Input end", numScala(1))
        aggiungi("Output begin", numScala(2))
        aggiungi("Output end", numScala(3))
        completa("Analog scale", location, size)
    End Sub

    Public Sub init(a As clsAnalogica)
        For i As Integer = 0 To 3
            numScala(i).Value = a.scala(i)
        Next
        fault = a.fault
    End Sub

End Class
