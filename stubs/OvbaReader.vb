''' <summary>
''' Reads the modules of a VBA project storage as [MS-OVBA] specifies: the dir stream gives the
''' code page and each module's name, stream name and source offset; the source is the
''' compressed container from that offset to the end of the module's stream.
''' </summary>
Friend Module OvbaReader

    ''' <summary>The modules of the VBA storage (the one holding the dir stream).</summary>
    Function ReadModules(ByVal vba As OpenMcdf.Storage) As VbaProject
        Dim project As New VbaProject
        Dim dir = Decompress(ReadAll(vba.OpenStream("dir")), 0)
        Dim codePage As Integer = 1252
        Dim name As String = Nothing, streamName As String = Nothing, offset As Integer = 0
        Dim pos As Integer = 0
        While pos + 6 <= dir.Length
            Dim id As Integer = BitConverter.ToUInt16(dir, pos)
            Dim size As Integer = BitConverter.ToInt32(dir, pos + 2)
            pos += 6
            ' PROJECTVERSION's size field says 4, but 6 bytes follow it.
            If id = &H9 Then size = 6
            Select Case id
                Case &H3 : codePage = BitConverter.ToUInt16(dir, pos)
                Case &H19 : name = Text.Encoding.GetEncoding(codePage).GetString(dir, pos, size)
                Case &H47 : name = Text.Encoding.Unicode.GetString(dir, pos, size)
                Case &H1A : streamName = Text.Encoding.GetEncoding(codePage).GetString(dir, pos, size)
                Case &H32 : streamName = Text.Encoding.Unicode.GetString(dir, pos, size)
                Case &H31 : offset = BitConverter.ToInt32(dir, pos)
                Case &H2B
                    Dim source = Decompress(ReadAll(vba.OpenStream(streamName)), offset)
                    project.VBComponents.Items.Add(New VbaComponent(name, Text.Encoding.GetEncoding(codePage).GetString(source)))
                Case &H10 : Exit While
            End Select
            pos += size
        End While
        Return project
    End Function

    Private Function ReadAll(ByVal stream As IO.Stream) As Byte()
        Using buffer As New IO.MemoryStream
            stream.CopyTo(buffer)
            stream.Dispose()
            Return buffer.ToArray()
        End Using
    End Function

    ''' <summary>Decompresses the CompressedContainer that starts at start ([MS-OVBA] 2.4.1).</summary>
    Function Decompress(ByVal data As Byte(), ByVal start As Integer) As Byte()
        If data(start) <> 1 Then Throw New IO.InvalidDataException("Not a compressed container")
        Dim out As New List(Of Byte)
        Dim pos = start + 1
        While pos < data.Length
            Dim header As Integer = BitConverter.ToUInt16(data, pos)
            Dim chunkEnd = Math.Min(data.Length, pos + (header And &HFFF) + 3)
            pos += 2
            Dim chunkStart = out.Count
            If (header And &H8000) = 0 Then
                out.AddRange(data.Skip(pos).Take(4096))
                pos += 4096
                Continue While
            End If
            While pos < chunkEnd
                Dim flags = data(pos)
                pos += 1
                For bit = 0 To 7
                    If pos >= chunkEnd Then Exit For
                    If (flags And (1 << bit)) = 0 Then
                        out.Add(data(pos))
                        pos += 1
                    Else
                        Dim token As Integer = BitConverter.ToUInt16(data, pos)
                        pos += 2
                        Dim bitCount = 4
                        While (1 << bitCount) < out.Count - chunkStart
                            bitCount += 1
                        End While
                        Dim lengthMask = &HFFFF >> bitCount
                        Dim copyFrom = out.Count - ((token >> (16 - bitCount)) + 1)
                        For i = 0 To (token And lengthMask) + 2
                            out.Add(out(copyFrom + i))
                        Next
                    End If
                Next
            End While
        End While
        Return out.ToArray()
    End Function

End Module
