' Part of the S401 device stand-in: its table of holding registers, what is written stays and is
' read back. Registers are also set from "N=V" lines (--reg, the data file, read again whenever it
' changes) and the table is dumped as such lines for the tests and for a look by hand.
Public Class RegisterTable

    Public ReadOnly Values As Integer()
    Public DataPath As String
    Public DumpPath As String
    Private dataText As String
    Private nextCheck As Date

    Public Sub New(size As Integer)
        ReDim Values(size - 1)
    End Sub

    Public ReadOnly Property Size As Integer
        Get
            Return Values.Length
        End Get
    End Property

    ''' <summary>Writes values from start on (a Modbus write) and dumps the table.</summary>
    Public Sub Write(start As Integer, data As Integer())
        Array.Copy(data, 0, Values, start, data.Length)
        Dump()
    End Sub

    ''' <summary>Parses one "N=V" line (decimal or 0x hex; blank and # lines are ignored).</summary>
    Private Shared Function Parse(line As String, ByRef reg As Integer, ByRef value As Integer) As Boolean
        Dim s As String = line.Split("#"c)(0).Trim()
        Dim p As Integer = s.IndexOf("="c)
        If p < 1 Then Return False
        Return ParseNumber(s.Substring(0, p), reg) AndAlso ParseNumber(s.Substring(p + 1), value) AndAlso value >= 0 AndAlso value <= &HFFFF
    End Function

    Private Shared Function ParseNumber(s As String, ByRef n As Integer) As Boolean
        s = s.Trim()
        If s.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then Return Integer.TryParse(s.Substring(2), Globalization.NumberStyles.HexNumber, Nothing, n)
        Return Integer.TryParse(s, n)
    End Function

    ''' <summary>Sets the register of one "N=V" line; False when the line is not one or N is out of the table.</summary>
    Public Function Apply(line As String) As Boolean
        Dim reg, value As Integer
        If Not Parse(line, reg, value) OrElse reg < 0 OrElse reg >= Size Then Return False
        Values(reg) = value
        Return True
    End Function

    ''' <summary>
    ''' Reads the data file again when its text changed (looked at every 200 ms unless forced) and sets
    ''' the registers of all its lines, then dumps the table.
    ''' </summary>
    Public Sub ReloadIfChanged(force As Boolean)
        If Not force AndAlso Date.Now < nextCheck Then Return
        nextCheck = Date.Now.AddMilliseconds(200)
        If DataPath IsNot Nothing AndAlso File.Exists(DataPath) Then
            Dim text As String
            Try
                text = File.ReadAllText(DataPath)
            Catch ex As IOException
                Return
            End Try
            If text <> dataText Then
                dataText = text
                For Each l In text.Split(ControlChars.Lf)
                    If Apply(l) Then Program.Log("data file: {0}", l.Trim())
                Next
                force = True
            End If
        End If
        If force Then Dump()
    End Sub

    ''' <summary>Writes the non-zero registers as "N=V" lines to the dump file (replaced whole).</summary>
    Public Sub Dump()
        If DumpPath Is Nothing Then Return
        Dim sb As New Text.StringBuilder
        For r As Integer = 0 To Size - 1
            If Values(r) <> 0 Then sb.Append(r).Append("="c).Append(Values(r)).Append(ControlChars.Lf)
        Next
        Dim tmp As String = DumpPath & ".tmp"
        File.WriteAllText(tmp, sb.ToString())
        If File.Exists(DumpPath) Then File.Replace(tmp, DumpPath, Nothing) Else File.Move(tmp, DumpPath)
    End Sub

End Class
