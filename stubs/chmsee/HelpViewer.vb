' Plain stand-in for the help viewer that Mono's Help.ShowHelp starts on Linux: chmsee, or the
' program that MONO_HELP_VIEWER names. It is started with "file.chm" or "file.chm::/topic" and
' shows the title and the pages of the compiled help file, read from its directory; it shows no
' page content.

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

    Private ReadOnly pages As New ListBox With {.Dock = DockStyle.Fill}

    Public Sub New(ByVal help As ChmFile, ByVal topic As String)
        Text = If(help.Title <> "", help.Title, "chmsee")
        ClientSize = New Drawing.Size(760, 520)
        Controls.Add(pages)
        ActiveControl = pages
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
''' file's section, offset and length. Only section 0, stored as it is, is read.</summary>
Friend Class ChmFile
    Public ReadOnly Title As String = "", DefaultTopic As String = ""
    Private ReadOnly data As Byte(), contentStart As Long
    Private ReadOnly entries As New Dictionary(Of String, Long())(StringComparer.OrdinalIgnoreCase)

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

    ''' <summary>A file of the stored section 0.</summary>
    Private Function Read(ByVal name As String) As Byte()
        Dim entry = entries(name), start = contentStart + entry(1)
        If entry(0) <> 0 OrElse start + entry(2) > data.Length Then Throw New InvalidDataException(name & " can not be read.")
        Dim result(CInt(entry(2)) - 1) As Byte
        Array.Copy(data, start, result, 0, entry(2))
        Return result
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
