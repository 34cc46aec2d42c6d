Imports System.IO

'Writes a .res file: the 32-byte empty entry, then the text's bytes as one entry of type 0xEBB, name 101, language 0
Module Program
    Sub Main(args As String())
        Dim _data As Byte() = File.ReadAllBytes(args(0))
        Using _writer As New BinaryWriter(File.Create(args(1)))
            WriteEntry(_writer, 0, 0, New Byte() {})
            WriteEntry(_writer, &HEBB, 101, _data)
        End Using
    End Sub

    Private Sub WriteEntry(ByVal writer As BinaryWriter, ByVal type As UShort, ByVal name As UShort, ByVal data As Byte())
        writer.Write(data.Length)
        writer.Write(32)
        writer.Write(&HFFFFUS) : writer.Write(type)
        writer.Write(&HFFFFUS) : writer.Write(name)
        writer.Write(0)
        writer.Write(If(data.Length = 0, 0US, &H1030US))
        writer.Write(0US)
        writer.Write(0)
        writer.Write(0)
        writer.Write(data)
        writer.Write(New Byte(2) {}, 0, (4 - data.Length Mod 4) Mod 4)
    End Sub
End Module
