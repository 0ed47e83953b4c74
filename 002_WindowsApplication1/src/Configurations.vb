''' <summary>
''' Plain data holders: BaudRate pairs a rate with a switch code, and DipSwitch records a bit
''' field's width and starting bit.
''' </summary>
Public Class BaudRate
    Public Rate As Integer
    Public SwitchCode As Integer
End Class
Public Class DipSwitch

    Public NumBits As Integer
    Public StartBit As Integer
    ''' <summary>
    ''' Copies both fields from ds, which must not be Nothing.
    ''' </summary>
    Public Sub New(ds As DipSwitch)
        NumBits = ds.NumBits
        StartBit = ds.StartBit
    End Sub
    Public Sub New()
        NumBits = 0
        StartBit = 0
    End Sub

End Class
