Imports WindowsApplication1.globals
''' <summary>
''' Shared helpers over plain INI text. The private constructor keeps the class from being
''' instantiated.
''' </summary>
Public Class clsINI
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns the keys of the first section named SectionName, in file order, with duplicates
    ''' kept. A missing file or section, or any error, gives an empty array.
    ''' </summary>
    Public Shared Function INIRead(ByVal INIPath As String, ByVal SectionName As String) As String()
        Dim keys() As String = {}

        Try
            Dim lines() As String = System.IO.File.ReadAllLines(INIPath)
            Dim i As Integer
            Dim foundSection As Boolean = False

            ' Locate the given section
            For i = 0 To lines.Length - 1
                Dim line As String = lines(i).Trim()

                ' Check if this is the section we're looking for
                If line.StartsWith("[") Then
                    ' A header without a closing bracket makes getSezione throw, which ends the
                    ' read through the Catch.
                    If getSezione(line) = SectionName Then
                        foundSection = True
                        Exit For
                    End If
                End If
            Next

            ' Then read the keys of the section
            For i = i + 1 To lines.Length - 1
                If foundSection Then
                    Dim line As String = lines(i).Trim()

                    ' Check if we've arrived at the next section
                    If line.StartsWith("[") Then
                        Return keys
                    End If

                    If line.IndexOf("=") <> -1 Then
                        ' Found a key value line => parse it
                        Dim key As String = getKey(line)
                        ' Add key to list
                        ReDim Preserve keys(keys.Length)
                        keys(keys.Length - 1) = key
                    End If
                End If
            Next

            INIRead = keys
        Catch ex As Exception
            INIRead = keys
        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed value of the first matching key. A section name that appears twice is
    ''' searched in both places, because foundSection is set again at each matching header. A
    ''' missing file, section or key, or any error, gives DefaultValue.
    ''' </summary>
    Public Shared Function INIRead(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String
        Try
            Dim lines() As String = System.IO.File.ReadAllLines(INIPath)
            Dim i As Integer
            Dim foundSection As Boolean = False

            ' Locate the given section, then read value from the given key
            For i = 0 To lines.Length - 1
                Dim line As String = lines(i).Trim()

                ' Check if this is the section we're looking for
                If line.StartsWith("[") AndAlso getSezione(line) = SectionName Then
                    foundSection = True
                ElseIf line.StartsWith("[") Then
                    ' Arrived at the next section
                    foundSection = False
                Else
                    If foundSection Then

                        If line.IndexOf("=") <> -1 Then
                            ' Found a key value line => parse it
                            Dim key As String = getKey(line)
                            If key = KeyName Then
                                ' The value is everything after the first "=", so "a=b=c" yields
                                ' "b=c".
                                Return getValue(line)
                            End If
                        End If
                    End If
                End If
            Next

            INIRead = DefaultValue

        Catch ex As Exception
            INIRead = DefaultValue
        End Try
    End Function

    ''' <summary>
    ''' Writes a key to an INI file, if it exists it's value is overwritten. Otherwise a new key-value pair is added to the indicated section of the file
    ''' </summary>
    Public Shared Sub INIWrite(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String, ByVal TheValue As String)


        ' Any error is swallowed, so callers cannot tell whether the value was written.
        Try
            Dim lines() As String
            Dim i As Integer
            Dim foundSection As Boolean

            ' A new file gets just the section header and the key.
            If Not System.IO.File.Exists(INIPath) Then
                ' File doesn't exist -> create it
                Dim newContents() As String = {"[" & SectionName & "]", KeyName & "=" & TheValue}
                System.IO.File.WriteAllLines(INIPath, newContents)
                Exit Sub
            End If

            lines = System.IO.File.ReadAllLines(INIPath)
            foundSection = False

            ' Locate the given section
            For i = 0 To lines.Length - 1
                Dim line As String = lines(i).Trim()

                ' Check if this is the section we're looking for
                If line.StartsWith("[") Then
                    If getSezione(line) = SectionName Then
                        foundSection = True
                        Exit For
                    End If
                End If
            Next

            ' Then write value from the given key
            If (foundSection) Then
                ' Only the first matching key is rewritten. If the section ends before the key is
                ' found, the key is inserted directly above the next header.
                For i = i + 1 To lines.Length - 1
                    Dim line As String = lines(i).Trim()

                    ' Check if we've arrived a the next section, which means we didn't find the key
                    If line.StartsWith("[") Then
                        ' Make room for a new line
                        ReDim Preserve lines(lines.Length)
                        ' Shifts every line from i onward down by one to free slot i.
                        For RLI As Integer = lines.Length - 1 To i + 1 Step -1
                            lines(RLI) = lines(RLI - 1)
                        Next

                        ' Add a new line at this point
                        Dim NewLine As String = KeyName & "=" & TheValue
                        lines(i) = NewLine

                        ' Save contents to the file and exit
                        System.IO.File.WriteAllLines(INIPath, lines)
                        Exit Sub
                    End If

                    If line.IndexOf("=") <> -1 Then
                        ' Found a key value line => parse it
                        Dim key As String = getKey(line)
                        If key = KeyName Then
                            Dim NewLine As String = KeyName & "=" & TheValue
                            lines(i) = NewLine

                            ' Save contents to the file and exit
                            System.IO.File.WriteAllLines(INIPath, lines)
                            Exit Sub
                        End If
                    End If
                Next
            End If

            ' The section ran to the end of the file without the key, or it does not exist at all.
            If (foundSection) Then
                ' Add to end of section
                ReDim Preserve lines(lines.Length)
                lines(lines.Length - 1) = KeyName & "=" & TheValue
            Else
                ' Add both section and new line to end of file
                ReDim Preserve lines(lines.Length + 1)
                ' For a 10-line file the array grows to 12, with the header at index 10 and the
                ' key at 11.
                lines(lines.Length - 2) = "[" & SectionName & "]"
                lines(lines.Length - 1) = KeyName & "=" & TheValue
            End If

            ' Save contents to the file and exit
            System.IO.File.WriteAllLines(INIPath, lines)

        Catch ex As Exception
            'Just gobble the error up, don't want to break code
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text between the first "[" and the first "]", untrimmed, so "[ A ]" gives " A ".
    ''' Throws if "]" is missing or comes first.
    ''' </summary>
    Private Shared Function getSezione(ByVal s As String) As String
        Dim sPos As Integer = s.IndexOf("[")
        Dim ePos As Integer = s.IndexOf("]")

        getSezione = s.Substring(sPos + 1, ePos - sPos - 1)
    End Function

    ''' <summary>
    ''' getKey and getValue both split at the first "=" and trim the result.
    ''' </summary>
    Private Shared Function getKey(ByVal s As String) As String
        Dim ePos As Integer = s.IndexOf("=")

        getKey = s.Substring(0, ePos).Trim()
    End Function

    Private Shared Function getValue(ByVal s As String) As String
        Dim ePos As Integer = s.IndexOf("=")

        getValue = s.Substring(ePos + 1).Trim()
    End Function
    '##################################################################################
    '########## My procedures, to write or read order and location information
    '##################################################################################
    Public Shared Sub INI_SCRIVI(pstrFile As String, pstrSezione As String, pstrChiave As String, pstrValore As String)
        INIWrite(pstrFile, pstrSezione, pstrChiave, pstrValore)
    End Sub

    Public Shared Function INI_LEGGI(pstrFile As String, pstrSezione As String, pstrChiave As String, pstrDefault As String) As String
        Return INIRead(pstrFile, pstrSezione, pstrChiave, pstrDefault)
    End Function
    Public Shared Function INI_LEGGI(pstrFile As String, pstrSezione As String) As String()
        Return INIRead(pstrFile, pstrSezione)
    End Function

End Class
