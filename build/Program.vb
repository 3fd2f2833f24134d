Imports System.IO

''' <summary>Writes a text file as a .res file holding one Win32 resource of type 0x65, the string resource
''' that ASP.NET's compiled pages read their static markup from: StringResource text-file res-file</summary>
Module Program
    Sub Main(args As String())
        Dim data As Byte() = File.ReadAllBytes(args(0))
        Using writer As New BinaryWriter(File.Create(args(1)))
            ' The empty entry that starts every .res file, then the header of the string resource (Mono looks it up by type and name 0x65).
            For Each entry As Integer() In {New Integer() {0, 0, 0}, New Integer() {data.Length, &H65, &H65}}
                writer.Write(entry(0))
                writer.Write(32)
                writer.Write(&HFFFFUS) : writer.Write(CUShort(entry(1)))
                writer.Write(&HFFFFUS) : writer.Write(CUShort(entry(2)))
                writer.Write(0) : writer.Write(0US) : writer.Write(0US) : writer.Write(0) : writer.Write(0)
            Next
            writer.Write(data)
            writer.Write(New Byte((4 - data.Length Mod 4) Mod 4 - 1) {})
        End Using
    End Sub
End Module
