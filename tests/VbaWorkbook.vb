Imports OpenMcdf

''' <summary>
''' Builds workbooks whose VBA project is kept as [MS-OVBA] specifies: a VBA storage with a dir
''' stream (code page, module names, stream names, offsets) and a stream per module holding its
''' compressed source.
''' </summary>
Friend Module VbaWorkbook

    ''' <summary>[MS-OVBA] 3.2.2's compressed example, which uses copy tokens, and its text.</summary>
    Friend ReadOnly SpecExample As Byte() = {&H1, &H2F, &HB0, &H0, &H23, &H61, &H61, &H61, &H62, &H63, &H64, &H65, &H82, &H66, &H0, &H70, &H61, &H67, &H68, &H69, &H6A, &H1, &H38, &H8, &H61, &H6B, &H6C, &H0, &H20, &H6D, &H6E, &H6F, &H70, &H6, &H71, &H2, &H70, &H4, &H0, &H72, &H73, &H74, &H75, &H76, &H10, &H77, &H78, &H79, &H7A, &H0, &H2C}
    Friend Const SpecExampleText As String = "#aaabcdefaaaaghijaaaaaklaaamnopqaaaaaaaaaaaarstuvwxyzaaa"

    ''' <summary>A compressed container holding data in literal tokens only.</summary>
    Function Compress(data As Byte()) As Byte()
        Dim out As New List(Of Byte) From {1}
        For start = 0 To data.Length - 1 Step 3640
            Dim chunk As New List(Of Byte)
            Dim n = Math.Min(3640, data.Length - start)
            For i = 0 To n - 1 Step 8
                chunk.Add(0)
                chunk.AddRange(data.Skip(start + i).Take(Math.Min(8, n - i)))
            Next
            out.AddRange(BitConverter.GetBytes(CUShort(&HB000 Or (chunk.Count - 1))))
            out.AddRange(chunk)
        Next
        Return out.ToArray()
    End Function

    ''' <summary>Module source in code page 932, compressed.</summary>
    Function Source(ParamArray lines As String()) As Byte()
        Return Compress(Text.Encoding.GetEncoding(932).GetBytes(String.Join(vbCrLf, lines) & vbCrLf))
    End Function

    Private Sub Rec(w As IO.BinaryWriter, id As Integer, data As Byte())
        w.Write(CUShort(id)) : w.Write(data.Length) : w.Write(data)
    End Sub

    Private Sub WriteVba(vba As Storage, modules As IDictionary(Of String, Byte()))
        Dim ascii = Text.Encoding.ASCII, utf16 = Text.Encoding.Unicode
        Using dir As New IO.MemoryStream, w As New IO.BinaryWriter(dir)
            Rec(w, &H1, BitConverter.GetBytes(1)) : Rec(w, &H2, BitConverter.GetBytes(&H411)) : Rec(w, &H14, BitConverter.GetBytes(&H411))
            Rec(w, &H3, BitConverter.GetBytes(CUShort(932))) : Rec(w, &H4, ascii.GetBytes("VBAProject"))
            Rec(w, &H5, {}) : Rec(w, &H40, {}) : Rec(w, &H6, {}) : Rec(w, &H3D, {})
            Rec(w, &H7, BitConverter.GetBytes(0)) : Rec(w, &H8, BitConverter.GetBytes(0))
            Rec(w, &H9, BitConverter.GetBytes(1)) : w.Write(CUShort(0))   ' PROJECTVERSION: 6 bytes follow a size of 4
            Rec(w, &HC, {}) : Rec(w, &H3C, {})
            Rec(w, &HF, BitConverter.GetBytes(CUShort(modules.Count))) : Rec(w, &H13, BitConverter.GetBytes(&HFFFFUS))
            For Each m In modules
                Rec(w, &H19, ascii.GetBytes(m.Key)) : Rec(w, &H47, utf16.GetBytes(m.Key))
                Rec(w, &H1A, ascii.GetBytes(m.Key)) : Rec(w, &H32, utf16.GetBytes(m.Key))
                Rec(w, &H1C, {}) : Rec(w, &H48, {}) : Rec(w, &H31, BitConverter.GetBytes(4))
                Rec(w, &H1E, BitConverter.GetBytes(0)) : Rec(w, &H2C, BitConverter.GetBytes(&HFFFFUS)) : Rec(w, &H21, {}) : Rec(w, &H2B, {})
                ' A 4-byte performance cache stands before the source, at the module's offset.
                Using s = vba.CreateStream(m.Key)
                    s.Write({0, 0, 0, 0}, 0, 4) : s.Write(m.Value, 0, m.Value.Length)
                End Using
            Next
            Rec(w, &H10, {})
            Dim packed = Compress(dir.ToArray())
            Using s = vba.CreateStream("dir")
                s.Write(packed, 0, packed.Length)
            End Using
        End Using
    End Sub

    ''' <summary>A .xlsm: a zip whose xl/vbaProject.bin holds the VBA storage (none when modules is Nothing).</summary>
    Sub MakeXlsm(path As String, modules As IDictionary(Of String, Byte()))
        Using bin As New IO.MemoryStream
            If modules IsNot Nothing Then
                Using root = RootStorage.Create(bin, Version.V3, StorageModeFlags.LeaveOpen)
                    WriteVba(root.CreateStorage("VBA"), modules)
                End Using
            End If
            Using zip As New IO.Compression.ZipArchive(IO.File.Create(path), IO.Compression.ZipArchiveMode.Create)
                Using e = zip.CreateEntry(If(modules Is Nothing, "xl/workbook.xml", "xl/vbaProject.bin")).Open()
                    bin.WriteTo(e)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>A .xls: a compound file with the VBA storage under _VBA_PROJECT_CUR.</summary>
    Sub MakeXls(path As String, modules As IDictionary(Of String, Byte()))
        Using root = RootStorage.Create(path, Version.V3, StorageModeFlags.None)
            WriteVba(root.CreateStorage("_VBA_PROJECT_CUR").CreateStorage("VBA"), modules)
        End Using
    End Sub

End Module
