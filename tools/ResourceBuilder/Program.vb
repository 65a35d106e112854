Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

' Builds the page's Win32 string resource (type 0x0EBB, id 101) from its readable markup text.
' Usage: ResourceBuilder <markup text> <page class source> <output .res>
' The text holds the pieces, each opened by a line that starts with the boundary marker. Each
' piece is padded with spaces after its last line break to the size that the page class reads.
Module Program
    Private Const Marker As String = "----8<----"

    Function Main(args As String()) As Integer
        Dim text As String = File.ReadAllText(args(0)).Replace(vbCrLf, vbLf)
        Dim pieces As String() = Regex.Split(text, "\n?" & Regex.Escape(Marker) & "[^\n]*\n")
        Dim sizes = Regex.Matches(File.ReadAllText(args(1)), "(?:WriteUTF8ResourceString\(__w, |CreateResourceBasedLiteralControl\()(\d+), (\d+)").
            Select(Function(m) (Offset:=Integer.Parse(m.Groups(1).Value), Size:=Integer.Parse(m.Groups(2).Value))).OrderBy(Function(p) p.Offset).ToList()
        If pieces(0).Length > 0 OrElse pieces.Length - 1 <> sizes.Count Then
            Console.Error.WriteLine($"{args(0)}: {pieces.Length - 1} pieces, the page reads {sizes.Count}; the text must start with a boundary line")
            Return 1
        End If
        Dim data As New MemoryStream
        For i As Integer = 0 To sizes.Count - 1
            Dim piece As String = pieces(i + 1)
            Dim room As Integer = sizes(i).Size - Encoding.UTF8.GetByteCount(piece)
            If data.Length <> sizes(i).Offset OrElse room < 0 Then
                Console.Error.WriteLine($"{args(0)}: piece {i} is {-room} bytes too long or out of line at {sizes(i).Offset}")
                Return 1
            End If
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(piece.Insert(piece.LastIndexOf(vbLf) + 1, New String(" "c, room)))
            data.Write(bytes, 0, bytes.Length)
        Next
        Using output As New BinaryWriter(File.Create(args(2)))
            WriteEntry(output, 0, 0, Array.Empty(Of Byte)())
            WriteEntry(output, &HEBB, 101, data.ToArray())
        End Using
        Return 0
    End Function

    ' One entry of a .res file: header with ordinal type and name, then the data padded to four bytes.
    Private Sub WriteEntry(output As BinaryWriter, type As UShort, name As UShort, data As Byte())
        output.Write(data.Length)
        output.Write(32)
        output.Write(&HFFFFUS) : output.Write(type)
        output.Write(&HFFFFUS) : output.Write(name)
        output.Write(0)
        output.Write(If(data.Length = 0, 0US, &H30US))
        output.Write(0US)
        output.Write(0)
        output.Write(0)
        output.Write(data)
        output.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
    End Sub
End Module
