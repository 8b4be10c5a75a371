' Stand-in for the help viewer that Mono's Help.ShowHelp starts on Linux: chmsee, or the program
' that MONO_HELP_VIEWER names. It is started with "file.chm" or "file.chm::/topic", lists the pages
' of the compiled help file and shows the text of one. It reads the CHM container itself: the
' directory, the uncompressed section and the LZX-compressed section.
Imports System.Text.RegularExpressions

Module HelpViewer
    <STAThread>
    Sub Main(ByVal args As String())
        Dim fileName = String.Join(" ", args).Trim(""""c), topic = ""
        If fileName.Contains("::") Then
            topic = fileName.Substring(fileName.IndexOf("::") + 2)
            fileName = fileName.Substring(0, fileName.IndexOf("::"))
        End If
        Try
            Application.Run(New ViewerForm(New ChmFile(fileName), topic))
        Catch ex As Exception
            MessageBox.Show(fileName & ": " & ex.Message, "chmsee")
        End Try
    End Sub
End Module

Friend Class ViewerForm
    Inherits Form

    Private ReadOnly help As ChmFile
    Private ReadOnly pages As New ListBox With {.Dock = DockStyle.Left, .Width = 180}
    Private ReadOnly page As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}

    Public Sub New(ByVal help As ChmFile, ByVal topic As String)
        Me.help = help
        Text = If(help.Title <> "", help.Title, "chmsee")
        ClientSize = New Drawing.Size(760, 520)
        Controls.Add(page)
        Controls.Add(pages)
        ActiveControl = pages
        AddHandler pages.SelectedIndexChanged, Sub() page.Text = help.PageText("/" & CStr(pages.SelectedItem))
        For Each pageName In help.Pages
            pages.Items.Add(pageName.TrimStart("/"c))
        Next
        ' The topic asked for, else the file's default topic, else its first page.
        For Each wanted In {topic.TrimStart("/"c), help.DefaultTopic.TrimStart("/"c)}
            If pages.SelectedIndex < 0 AndAlso pages.Items.Contains(wanted) Then pages.SelectedItem = wanted
        Next
        If pages.SelectedIndex < 0 AndAlso pages.Items.Count > 0 Then pages.SelectedIndex = 0
    End Sub
End Class

''' <summary>A compiled HTML help file: an ITSF container whose directory (PMGL chunks) names each
''' file's section, offset and length. Section 0 is stored as it is, section 1 LZX-compressed.</summary>
Friend Class ChmFile
    Public ReadOnly Title As String = "", DefaultTopic As String = ""
    Private ReadOnly data As Byte(), contentStart As Long
    Private ReadOnly entries As New Dictionary(Of String, Long())(StringComparer.OrdinalIgnoreCase)
    Private compressed As Byte()

    Public Sub New(ByVal fileName As String)
        data = File.ReadAllBytes(fileName)
        If data.Length < &H60 OrElse Encoding.ASCII.GetString(data, 0, 4) <> "ITSF" Then Throw New InvalidDataException("This is no compiled help file.")
        Dim directory = CInt(BitConverter.ToInt64(data, &H48))
        contentStart = If(BitConverter.ToInt32(data, 4) >= 3, BitConverter.ToInt64(data, &H58), directory + BitConverter.ToInt64(data, &H50))
        Dim chunkSize = BitConverter.ToInt32(data, directory + &H10), firstChunk = directory + BitConverter.ToInt32(data, directory + 8)
        For chunk = 0 To BitConverter.ToInt32(data, directory + &H2C) - 1
            Dim start = firstChunk + chunk * chunkSize
            If Encoding.ASCII.GetString(data, start, 4) <> "PMGL" Then Continue For ' an index chunk
            Dim position = start + 20, last = start + chunkSize - BitConverter.ToInt32(data, start + 4)
            While position < last
                Dim nameLength = CInt(EncodedInteger(position))
                Dim name = Encoding.UTF8.GetString(data, position, nameLength)
                position += nameLength
                entries(name) = {EncodedInteger(position), EncodedInteger(position), EncodedInteger(position)}
            End While
        Next
        ' #SYSTEM: a version, then records of code, length and data (2 default topic, 3 title).
        If entries.ContainsKey("/#SYSTEM") Then
            Dim system = Read("/#SYSTEM"), position = 4
            While position + 4 <= system.Length
                Dim code = BitConverter.ToUInt16(system, position), length = BitConverter.ToUInt16(system, position + 2)
                Dim value = Encoding.UTF8.GetString(system, position + 4, Math.Min(length, system.Length - position - 4)).TrimEnd(ChrW(0))
                If code = 2 Then DefaultTopic = value
                If code = 3 Then Title = value
                position += 4 + length
            End While
        End If
    End Sub

    ''' <summary>The HTML pages, by name.</summary>
    Public Function Pages() As String()
        Dim names = entries.Keys.Where(Function(n) n.EndsWith(".htm", StringComparison.OrdinalIgnoreCase) OrElse n.EndsWith(".html", StringComparison.OrdinalIgnoreCase)).ToList()
        names.Sort(StringComparer.OrdinalIgnoreCase)
        Return names.ToArray()
    End Function

    ''' <summary>The text of a page: its HTML without head, scripts and tags.</summary>
    Public Function PageText(ByVal name As String) As String
        Dim html = Encoding.UTF8.GetString(Read(name))
        html = Regex.Replace(html, "<(head|script|style)\b.*?</\1\s*>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        html = Regex.Replace(html, "\s+", " ")
        html = Regex.Replace(html, "<(br|/p|/h\d|/li|/tr|/div|/title)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
        html = Regex.Replace(html, "<(h\d|p)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
        html = Net.WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", ""))
        Return String.Join(vbCrLf, html.Split({vbCrLf}, StringSplitOptions.None).Select(Function(line) line.Trim())).Trim()
    End Function

    Public Function Read(ByVal name As String) As Byte()
        Dim entry = entries(name)
        Dim source = If(entry(0) = 0, data, Section1()), start = If(entry(0) = 0, contentStart, 0) + entry(1)
        If start + entry(2) > source.Length Then Throw New InvalidDataException(name & " lies beyond the end of the file.")
        Dim result(CInt(entry(2)) - 1) As Byte
        Array.Copy(source, start, result, 0, entry(2))
        Return result
    End Function

    ''' <summary>The compressed section, unpacked: its control data give the window size and the
    ''' reset interval, its reset table the start of each 32 KB block.</summary>
    Private Function Section1() As Byte()
        If compressed Is Nothing Then
            Const Storage = "::DataSpace/Storage/MSCompressed/"
            Dim control = Read(Storage & "ControlData"), table = Read(Storage & "Transform/{7FC28940-9D31-11D0-9B27-00A0C91E9C7C}/InstanceData/ResetTable")
            Dim content = Read(Storage & "Content")
            Dim unit = If(BitConverter.ToInt32(control, 8) >= 2, &H8000, 1)
            Dim resetInterval = BitConverter.ToInt32(control, 12) * unit, windowSize = BitConverter.ToInt32(control, 16) * unit
            Dim length = BitConverter.ToInt64(table, 16), blockLength = CInt(BitConverter.ToInt64(table, 32))
            Dim blocks = CInt((length + blockLength - 1) \ blockLength), offsets(blocks) As Integer
            For block = 0 To blocks - 1
                offsets(block) = CInt(BitConverter.ToInt64(table, BitConverter.ToInt32(table, 12) + 8 * block))
            Next
            offsets(blocks) = content.Length
            Dim resetBlocks = Math.Max(1, resetInterval \ (windowSize \ 2) * BitConverter.ToInt32(control, 20))
            compressed = New Lzx(windowSize).Unpack(content, offsets, length, blockLength, resetBlocks)
        End If
        Return compressed
    End Function

    ''' <summary>CHM's ENCINT: 7 bits a byte, most significant first, the top bit set on all but the last.</summary>
    Private Function EncodedInteger(ByRef position As Integer) As Long
        Dim value As Long = 0
        Do
            value = (value << 7) Or (data(position) And &H7F)
            position += 1
        Loop While (data(position - 1) And &H80) <> 0
        Return value
    End Function
End Class

''' <summary>LZX decompression as CHM uses it: verbatim, aligned-offset and uncompressed blocks, the
''' three repeated offsets, Huffman trees sent as deltas of the previous ones; each 32 KB of output
''' starts on its own 16-bit word, and the state is reset every few blocks. The Intel E8
''' translation is not undone (CHM compilers leave it off).</summary>
Friend Class Lzx
    Private Shared ReadOnly extraBits(51), positionBase(51) As Integer
    Private ReadOnly window As Byte(), windowMask As Integer
    Private ReadOnly mainLengths As Byte(), lengthLengths(248), alignedLengths(7) As Byte
    Private mainTree, lengthTree, alignedTree As Tree
    Private windowPosition, r0, r1, r2, blockType, blockLength, blockRemaining As Integer
    Private headerRead As Boolean
    Private input As Byte(), inputPosition, word, bitsLeft As Integer
    Private output As Byte(), outputPosition As Integer

    Shared Sub New()
        Dim bits = 0
        For i = 0 To 50 Step 2
            extraBits(i) = bits
            extraBits(i + 1) = bits
            If i <> 0 AndAlso bits < 17 Then bits += 1
        Next
        For i = 1 To 51
            positionBase(i) = positionBase(i - 1) + (1 << extraBits(i - 1))
        Next
    End Sub

    Public Sub New(ByVal windowSize As Integer)
        Dim windowBits = CInt(Math.Log(windowSize, 2))
        If windowBits < 15 OrElse windowBits > 21 Then Throw New InvalidDataException("Unsupported LZX window.")
        ReDim window(windowSize - 1)
        windowMask = windowSize - 1
        ReDim mainLengths(256 + 8 * If(windowBits = 21, 50, If(windowBits = 20, 42, windowBits * 2)) - 1)
    End Sub

    Public Function Unpack(ByVal content As Byte(), ByVal offsets As Integer(), ByVal length As Long, ByVal blockLength As Integer, ByVal resetBlocks As Integer) As Byte()
        input = content
        ReDim output(CInt(length) - 1)
        For block = 0 To offsets.Length - 2
            If block Mod resetBlocks = 0 Then Reset()
            inputPosition = offsets(block)
            bitsLeft = 0
            UnpackBlock(CInt(Math.Min(length, CLng(block + 1) * blockLength)))
        Next
        Return output
    End Function

    Private Sub Reset()
        r0 = 1 : r1 = 1 : r2 = 1
        windowPosition = 0
        blockRemaining = 0
        blockType = 0
        headerRead = False
        Array.Clear(mainLengths, 0, mainLengths.Length)
        Array.Clear(lengthLengths, 0, lengthLengths.Length)
    End Sub

    ''' <summary>Unpacks until the output reaches outputEnd (a match may run on past it).</summary>
    Private Sub UnpackBlock(ByVal outputEnd As Integer)
        If Not headerRead Then
            If ReadBits(1) = 1 Then ReadBits(32) ' the size for the E8 translation
            headerRead = True
        End If
        While outputPosition < outputEnd
            If blockRemaining = 0 Then ReadBlockHeader()
            If blockType = 3 Then
                Dim count = Math.Min(blockRemaining, outputEnd - outputPosition)
                For i = 1 To count
                    Put(input(inputPosition))
                    inputPosition += 1
                Next
                blockRemaining -= count
                Continue While
            End If
            Dim before = outputPosition, main = Decode(mainTree)
            If main < 256 Then
                Put(CByte(main))
            Else
                main -= 256
                Dim matchLength = main And 7, slot = main >> 3, offset As Integer
                If matchLength = 7 Then matchLength += Decode(lengthTree)
                matchLength += 2
                If slot > 2 Then
                    offset = positionBase(slot) - 2
                    If blockType = 2 AndAlso extraBits(slot) >= 3 Then
                        offset += (ReadBits(extraBits(slot) - 3) << 3) + Decode(alignedTree)
                    Else
                        offset += ReadBits(extraBits(slot))
                    End If
                    r2 = r1 : r1 = r0 : r0 = offset
                ElseIf slot = 0 Then
                    offset = r0
                ElseIf slot = 1 Then
                    offset = r1 : r1 = r0 : r0 = offset
                Else
                    offset = r2 : r2 = r0 : r0 = offset
                End If
                For i = 1 To matchLength
                    Put(window((windowPosition - offset) And windowMask))
                Next
            End If
            blockRemaining -= outputPosition - before
        End While
    End Sub

    Private Sub ReadBlockHeader()
        If blockType = 3 Then ' after an uncompressed block: its pad byte, then a new bit stream
            If (blockLength And 1) = 1 Then inputPosition += 1
            bitsLeft = 0
        End If
        blockType = ReadBits(3)
        blockLength = (ReadBits(16) << 8) Or ReadBits(8)
        blockRemaining = blockLength
        Select Case blockType
            Case 1, 2 ' verbatim, aligned offset
                If blockType = 2 Then
                    For i = 0 To 7
                        alignedLengths(i) = CByte(ReadBits(3))
                    Next
                    alignedTree = New Tree(alignedLengths)
                End If
                ReadLengths(mainLengths, 0, 256)
                ReadLengths(mainLengths, 256, mainLengths.Length)
                mainTree = New Tree(mainLengths)
                ReadLengths(lengthLengths, 0, lengthLengths.Length)
                lengthTree = New Tree(lengthLengths)
            Case 3 ' uncompressed: 1 to 16 bits up to the next word, then R0, R1 and R2
                If bitsLeft = 0 Then inputPosition += 2
                bitsLeft = 0
                r0 = BitConverter.ToInt32(input, inputPosition)
                r1 = BitConverter.ToInt32(input, inputPosition + 4)
                r2 = BitConverter.ToInt32(input, inputPosition + 8)
                inputPosition += 12
            Case Else
                Throw New InvalidDataException("Bad LZX block type " & blockType & ".")
        End Select
    End Sub

    ''' <summary>Code lengths sent through a pre-tree as changes (mod 17) of the previous ones.</summary>
    Private Sub ReadLengths(ByVal lengths As Byte(), ByVal first As Integer, ByVal last As Integer)
        Dim preLengths(19) As Byte
        For i = 0 To 19
            preLengths(i) = CByte(ReadBits(4))
        Next
        Dim preTree As New Tree(preLengths), x = first
        While x < last
            Dim code = Decode(preTree)
            If code = 17 OrElse code = 18 Then ' a run of zeros
                For i = 1 To If(code = 17, ReadBits(4) + 4, ReadBits(5) + 20)
                    lengths(x) = 0
                    x += 1
                Next
            ElseIf code = 19 Then ' a run of one changed length
                Dim count = ReadBits(1) + 4, value = CByte((lengths(x) + 17 - Decode(preTree)) Mod 17)
                For i = 1 To count
                    lengths(x) = value
                    x += 1
                Next
            Else
                lengths(x) = CByte((lengths(x) + 17 - code) Mod 17)
                x += 1
            End If
        End While
    End Sub

    Private Sub Put(ByVal value As Byte)
        window(windowPosition) = value
        windowPosition = (windowPosition + 1) And windowMask
        If outputPosition < output.Length Then output(outputPosition) = value
        outputPosition += 1
    End Sub

    ''' <summary>Bits, most significant first, from 16-bit little-endian words.</summary>
    Private Function ReadBits(ByVal count As Integer) As Integer
        Dim value = 0
        For i = 1 To count
            If bitsLeft = 0 Then
                word = If(inputPosition < input.Length, CInt(input(inputPosition)), 0) Or If(inputPosition + 1 < input.Length, CInt(input(inputPosition + 1)) << 8, 0)
                inputPosition += 2
                bitsLeft = 16
            End If
            bitsLeft -= 1
            value = (value << 1) Or ((word >> bitsLeft) And 1)
        Next
        Return value
    End Function

    ''' <summary>One symbol of a canonical Huffman code, read bit by bit.</summary>
    Private Function Decode(ByVal tree As Tree) As Integer
        Dim code = 0, first = 0, index = 0
        For length = 1 To 16
            code = code Or ReadBits(1)
            Dim count = tree.Counts(length)
            If code - first < count Then Return tree.Symbols(index + code - first)
            index += count
            first = (first + count) << 1
            code <<= 1
        Next
        Throw New InvalidDataException("Bad LZX code.")
    End Function

    ''' <summary>The symbols of a code sorted by code length, and how many have each length.</summary>
    Private Class Tree
        Public ReadOnly Counts(16) As Integer, Symbols As Integer()

        Public Sub New(ByVal lengths As Byte())
            ReDim Symbols(lengths.Length - 1)
            Dim next_(17) As Integer
            For Each length In lengths
                Counts(length) += 1
            Next
            For length = 1 To 16
                next_(length + 1) = next_(length) + Counts(length)
            Next
            For symbol = 0 To lengths.Length - 1
                If lengths(symbol) <> 0 Then
                    Symbols(next_(lengths(symbol))) = symbol
                    next_(lengths(symbol)) += 1
                End If
            Next
        End Sub
    End Class
End Class
