Imports System.IO

''' <summary>
''' The Z-LINK1 application firmware, read from an Intel HEX file (zlink1.hex) into an image of the
''' MCU's flash. Records: 00 data, 01 end of file, 02 extended segment address, 04 extended linear
''' address (03 and 05, start addresses, are read and not used). Every record's checksum is checked
''' and the end-of-file record must come; the image changes only when the whole file is good.
''' Bytes the file does not fill read FF, as erased flash. All addresses are byte addresses.
''' </summary>
Public Class HexImage

    Public Enum FileOpenResult
        ReadSuccess
        ReadError
    End Enum

    ''' <summary>Size of the Z-LINK1 flash.</summary>
    Friend Const FlashSize As Integer = &H10000
    ''' <summary>
    ''' Where the application carries its identity (defined here only): the build, the firmware
    ''' version the application reports, in the word at InfoAddr; the code, the product the firmware
    ''' is for, in the word at InfoAddr + 2; both high byte first.
    ''' </summary>
    Friend Const InfoAddr As Integer = &H80

    Friend Image As Byte() = Erased()
    Public AppFWstartAddr As Integer
    Public AppFWendAddr As Integer
    Private progress As Integer

    Private Shared Function Erased() As Byte()
        Dim b(FlashSize - 1) As Byte
        For i As Integer = 0 To b.Length - 1
            b(i) = &HFF
        Next
        Return b
    End Function

    Public ReadOnly Property AppFWbuild As Integer
        Get
            Return Image(InfoAddr) * 256 + Image(InfoAddr + 1)
        End Get
    End Property

    Public ReadOnly Property AppFWcode As Integer
        Get
            Return Image(InfoAddr + 2) * 256 + Image(InfoAddr + 3)
        End Get
    End Property

    ''' <summary>How much of the last file was read, 0-100.</summary>
    Public Function getProgress() As Integer
        Return progress
    End Function

    ''' <summary>
    ''' Reads the file chosen in the dialog. The application's range is from its lowest data byte
    ''' (AppFWstartAddr) to past its highest (AppFWendAddr); a file without data is an error.
    ''' </summary>
    Public Function OpenHexFile(ByVal dialog As FileDialog) As FileOpenResult
        progress = 0
        Dim img As Byte() = Erased()
        Dim first As Integer = FlashSize
        Dim last As Integer = -1
        Dim base As Integer = 0
        Try
            Dim lines As String() = File.ReadAllLines(dialog.FileName)
            For n As Integer = 0 To lines.Length - 1
                progress = n * 100 \ lines.Length
                Dim l As String = lines(n).Trim()
                If l = "" Then Continue For
                If Not l.StartsWith(":") OrElse l.Length < 11 OrElse l.Length Mod 2 = 0 Then Return FileOpenResult.ReadError
                ' count, address (2 bytes), type, data, checksum: all bytes sum to 0
                Dim r((l.Length - 1) \ 2 - 1) As Byte
                Dim sum As Integer = 0
                For i As Integer = 0 To r.Length - 1
                    r(i) = Convert.ToByte(l.Substring(1 + 2 * i, 2), 16)
                    sum += r(i)
                Next
                If r.Length <> r(0) + 5 OrElse (sum And &HFF) <> 0 Then Return FileOpenResult.ReadError
                Select Case r(3)
                    Case 0
                        For i As Integer = 0 To r(0) - 1
                            Dim a As Integer = base + r(1) * 256 + r(2) + i
                            If a >= FlashSize Then Return FileOpenResult.ReadError
                            img(a) = r(4 + i)
                            first = Math.Min(first, a)
                            last = Math.Max(last, a)
                        Next
                    Case 1
                        If last < 0 Then Return FileOpenResult.ReadError
                        Image = img
                        AppFWstartAddr = first
                        AppFWendAddr = last + 1
                        progress = 100
                        Return FileOpenResult.ReadSuccess
                    Case 2
                        base = (r(4) * 256 + r(5)) * 16
                    Case 4
                        base = (r(4) * 256 + r(5)) << 16
                    Case 3, 5
                    Case Else
                        Return FileOpenResult.ReadError
                End Select
            Next
        Catch ex As Exception
            ' unreadable file, a character that is not hex, an address record of the wrong length
        End Try
        ' no end-of-file record
        Return FileOpenResult.ReadError
    End Function

End Class
