Imports System.IO

''' <summary>
''' Build tool of App.vbproj: wraps a text file in a Win32 .res file as resource 101 (type 101,
''' name 101, language 0), where the page class reads its markup from.
''' Usage: MakeRes source.txt output.res
''' </summary>
Module Program

    Sub Main(args As String())
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using w As New BinaryWriter(File.Create(args(1)))
            ' A .res file opens with an empty entry; each entry is a 32-byte header and its data.
            WriteHeader(w, 0, 0, 0)
            WriteHeader(w, data.Length, 101, &H30US)
            w.Write(data)
            w.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
    End Sub

    Private Sub WriteHeader(w As BinaryWriter, dataSize As Integer, id As UShort, memoryFlags As UShort)
        w.Write(dataSize)
        w.Write(32)
        w.Write(&HFFFFUS) : w.Write(id)
        w.Write(&HFFFFUS) : w.Write(id)
        w.Write(0)
        w.Write(memoryFlags)
        w.Write(0US)
        w.Write(0)
        w.Write(0)
    End Sub

End Module
