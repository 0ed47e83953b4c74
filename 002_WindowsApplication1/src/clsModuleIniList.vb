' Keeps a shared registry of module definitions, one per name in the main INI's modules section,
' and finds them by name for clsModule and the bus configuration.
Imports System.IO
Imports System.Collections.Generic
Public Class clsModuleIniList
    Private Shared _items As New List(Of clsModuleIni)
    Private Sub New()
    End Sub
    Public Shared ReadOnly Property Items As List(Of clsModuleIni)
        Get
            Return New List(Of clsModuleIni)(_items)
        End Get
    End Property
    Public Shared Function Load(path As String) As Boolean
        Try
            Dim lista() As String = clsINI.INI_LEGGI(path, sezModules)
            ' Drops the last entry of the returned array; only the rest are used as module names.
            ReDim Preserve lista(lista.Length - 2)
            For i = 0 To lista.Length - 1
                ' Initialize catches its own errors, so one bad module file does not make Load
                ' return False.
                _items.Add(clsModuleIni.Initialize(lista(i)))
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function GetItemByName(name As String) As clsModuleIni
        For Each item In _items
            If item.Name = name Then 'Potrebbe dare errori se x caso lo stesso modulo è censito con due ini diversi
                Return item
            End If
        Next
        Return Nothing
    End Function
    Public Shared Function Exists(Name As String) As Boolean
        Return (GetItemByName(Name) IsNot Nothing)
    End Function
End Class
