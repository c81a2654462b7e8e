Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

''' <summary>
''' Builds the page's string resource from its readable source and writes it as a Win32 .res file (type 0xEBB, ID 101),
''' the native resource from which the generated page class copies its markup and script by offset and length.
''' The source is a run of slices in the order of their offsets, each opened by a line "@@slice LENGTH description";
''' a slice's text runs to the line before the next marker (the last line break is not part of it). Each slice is padded
''' with spaces to its length: at its "@@pad@@" mark, else at its end. A slice that is too long, text that is not ASCII
''' (the page writes the resource as ASCII) or a total other than the given size fails the build.
''' Usage: StringResource SOURCE OUTPUT SIZE
''' </summary>
Module StringResource
    Private Const PadMark As String = "@@pad@@"
    Private Source As String

    Function Main(ByVal args() As String) As Integer
        Source = args(0)
        Dim output = args(1)
        Dim size = Integer.Parse(args(2))
        Dim data As New List(Of Byte)
        Dim lines = File.ReadAllText(Source).Replace(vbCrLf, vbLf).Split(ChrW(10))
        Dim i = 0
        While i < lines.Length AndAlso Not lines(i).StartsWith("@@slice ")
            i += 1
        End While
        While i < lines.Length
            Dim markerLine = i + 1
            Dim length = Integer.Parse(lines(i).Split(" "c)(1))
            Dim text As New List(Of String)
            i += 1
            While i < lines.Length AndAlso Not lines(i).StartsWith("@@slice ")
                text.Add(lines(i))
                i += 1
            End While
            Dim slice = String.Join(vbLf, text)
            For Each c In slice
                If AscW(c) > 127 Then
                    Return Fail(markerLine, String.Format("slice holds a character that is not ASCII: '{0}'", c))
                End If
            Next
            Dim spaces = length - slice.Replace(PadMark, "").Length
            If spaces < 0 Then
                Return Fail(markerLine, String.Format("slice is {0} bytes longer than its length {1}", -spaces, length))
            End If
            If slice.Contains(PadMark) Then
                slice = slice.Replace(PadMark, New String(" "c, spaces))
            Else
                slice &= New String(" "c, spaces)
            End If
            data.AddRange(Encoding.ASCII.GetBytes(slice))
        End While
        If data.Count <> size Then Return Fail(1, String.Format("the slices add up to {0} bytes, not {1}", data.Count, size))
        Using res As New BinaryWriter(File.Create(output))
            WriteHeader(res, 0, 0, 0)          ' a .res file opens with an empty entry
            WriteHeader(res, data.Count, &HEBB, 101)
            res.Write(data.ToArray())
            res.Write(New Byte((3 - (data.Count + 3) Mod 4) - 1) {})
        End Using
        Return 0
    End Function

    ' Written as MSBuild's canonical error, so that the build shows it against the source line.
    Private Function Fail(ByVal line As Integer, ByVal message As String) As Integer
        Console.Error.WriteLine("{0}({1}): error SR1: {2}", Path.GetFullPath(Source), line, message)
        Return 1
    End Function

    Private Sub WriteHeader(ByVal res As BinaryWriter, ByVal dataSize As Integer, ByVal type As Short, ByVal name As Short)
        res.Write(dataSize)
        res.Write(32)                                  ' header size
        res.Write(&HFFFFS) : res.Write(type)           ' numeric type
        res.Write(&HFFFFS) : res.Write(name)           ' numeric name
        res.Write(0)                                   ' data version
        res.Write(CShort(If(dataSize = 0, 0, &H30)))   ' memory flags
        res.Write(0S)                                  ' language: neutral
        res.Write(0)                                   ' version
        res.Write(0)                                   ' characteristics
    End Sub
End Module
