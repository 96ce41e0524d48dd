Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Packs the pages' static markup into the Win32 resource 101 that ReadStringResource reads.
''' Usage: MarkupPacker SOURCE_FOLDER MARKUP_FOLDER OUTPUT.res
''' The slices (offset, length) are the ones the page classes in SOURCE_FOLDER pass to
''' WriteUTF8ResourceString and CreateResourceBasedLiteralControl. Each file in MARKUP_FOLDER holds
''' entries, each starting with a line "@@ OFFSET"; an entry is placed at its offset and filled to
''' its slice's length with spaces at its last line break, where whitespace is harmless. An entry
''' longer than its slice, or with no slice or no line break, fails the build.
''' </summary>
Module Program

    Function Main(args As String()) As Integer
        Dim slices As New SortedDictionary(Of Integer, Integer)
        Dim slicePattern As New Regex("(?:WriteUTF8ResourceString\(__w, |CreateResourceBasedLiteralControl\()(\d+), (\d+)")
        For Each fileName As String In Directory.GetFiles(args(0), "*.vb", SearchOption.AllDirectories)
            For Each found As Match In slicePattern.Matches(File.ReadAllText(fileName))
                slices(Integer.Parse(found.Groups(1).Value)) = Integer.Parse(found.Groups(2).Value)
            Next
        Next
        Dim size As Integer = slices.Max(Function(slice) slice.Key + slice.Value)
        Dim data As Byte() = Enumerable.Repeat(CByte(AscW(" "c)), size).ToArray()
        Dim failures As New List(Of String)
        Dim filled As Integer = 0
        For Each fileName As String In Directory.GetFiles(args(1), "*.txt").OrderBy(Function(name) name, StringComparer.Ordinal)
            For Each entry As KeyValuePair(Of Integer, String) In ReadEntries(fileName)
                Dim length As Integer
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(entry.Value)
                Dim padAt As Integer = entry.Value.LastIndexOf(vbLf)
                If Not slices.TryGetValue(entry.Key, length) Then
                    failures.Add($"{fileName}: no page writes a slice at offset {entry.Key}")
                ElseIf bytes.Length > length Then
                    failures.Add($"{fileName}: entry {entry.Key} is {bytes.Length} bytes, its slice {length}")
                ElseIf padAt < 0 AndAlso bytes.Length < length Then
                    failures.Add($"{fileName}: entry {entry.Key} has no line break to pad at")
                Else
                    Dim head As Integer = Encoding.UTF8.GetByteCount(entry.Value.Substring(0, padAt + 1))
                    Array.Copy(bytes, 0, data, entry.Key, head)
                    Array.Copy(bytes, head, data, entry.Key + length - (bytes.Length - head), bytes.Length - head)
                    filled += 1
                End If
            Next
        Next
        If failures.Count > 0 Then
            For Each failure As String In failures
                Console.Error.WriteLine("MarkupPacker: error: " & failure)
            Next
            Return 1
        End If
        Console.WriteLine($"MarkupPacker: {filled} of {slices.Count} slices filled, {size} bytes")
        File.WriteAllBytes(args(2), Win32Resource(data))
        Return 0
    End Function

    ''' <summary>Entries of one markup file by offset; the line break before the next entry's mark is not part of an entry.</summary>
    Function ReadEntries(fileName As String) As Dictionary(Of Integer, String)
        Dim entries As New Dictionary(Of Integer, String)
        Dim parts As String() = Regex.Split(File.ReadAllText(fileName).Replace(vbCrLf, vbLf), "^@@ (\d+)\n", RegexOptions.Multiline)
        For i As Integer = 1 To parts.Length - 2 Step 2
            Dim text As String = parts(i + 1)
            entries.Add(Integer.Parse(parts(i)), If(text.EndsWith(vbLf), text.Substring(0, text.Length - 1), text))
        Next
        Return entries
    End Function

    ''' <summary>A .res file holding the data as resource type 0xEBB, name 101, after the empty entry every .res file starts with.</summary>
    Function Win32Resource(data As Byte()) As Byte()
        Using stream As New MemoryStream(), writer As New BinaryWriter(stream)
            WriteEntry(writer, 0, 0, 0, New Byte() {})
            WriteEntry(writer, &HEBB, 101, &H30, data)
            Return stream.ToArray()
        End Using
    End Function

    Sub WriteEntry(writer As BinaryWriter, type As UShort, name As UShort, flags As UShort, data As Byte())
        writer.Write(data.Length)
        writer.Write(32)
        writer.Write(&HFFFFUS) : writer.Write(type)
        writer.Write(&HFFFFUS) : writer.Write(name)
        writer.Write(0) ' data version
        writer.Write(flags)
        writer.Write(0US) ' language
        writer.Write(0) ' version
        writer.Write(0) ' characteristics
        writer.Write(data)
        writer.Write(New Byte((3 - (data.Length + 3) Mod 4) - 1) {})
    End Sub

End Module
