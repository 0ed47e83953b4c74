''' <summary>
''' Holds only the designer layout, a transparent 768 by 192 surface.
''' </summary>
Public Class ucS401cfgGrafica

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub
End Class
