Imports System.IO

' Writes a Win32 .res file holding one resource, type 0xEBB and ID 101, whose data is the page's
' static markup: the string resource that the compiled page class cuts its literal slices from.
Module Program
    Const MarkupLength As Integer = 32186

    Function Main(args As String()) As Integer
        Dim data As Byte() = File.ReadAllBytes(args(0))
        If data.Length <> MarkupLength Then
            Console.Error.WriteLine(args(0) & " is " & data.Length & " bytes; the page class cuts it by offset and needs " & MarkupLength)
            Return 1
        End If
        Using w As New BinaryWriter(File.Create(args(1)))
            ' The empty entry every .res file starts with: type 0, name 0.
            w.Write(0) : w.Write(32) : w.Write(&HFFFF) : w.Write(&HFFFF) : w.Write(New Byte(15) {})
            ' DataSize, HeaderSize, type 0xEBB, name 101, DataVersion, MemoryFlags, LanguageId,
            ' Version, Characteristics, then the data padded to 4 bytes.
            w.Write(data.Length) : w.Write(32) : w.Write(&HEBBFFFF) : w.Write(&H65FFFF)
            w.Write(0) : w.Write(CShort(&H30)) : w.Write(CShort(0)) : w.Write(0) : w.Write(0)
            w.Write(data) : w.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
        Return 0
    End Function
End Module
