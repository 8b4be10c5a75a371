' Plain stand-in for Notepad (Notepad.exe) and for the desktop's file associations (xdg-open),
' which are not to be had here: a text editor for the file named on the command line. Like
' Notepad it takes the whole command line as the file name; it ends when its window closes. A file
' is written back in the encoding it was read in (by its byte order mark, else byte for byte).
Module Notepad
    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(New FormNotepad(String.Join(" ", args).Trim(""""c)))
    End Sub
End Module

Public Class FormNotepad
    Inherits Form

    Private ReadOnly mFileName As String
    Private ReadOnly mEditor As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .WordWrap = False, .AcceptsTab = True}
    Private mEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)
    Private mSavedText As String = ""

    Public Sub New(ByVal fileName As String)
        mFileName = fileName
        Text = Path.GetFileName(fileName) & " - Notepad"
        ClientSize = New Drawing.Size(640, 440)
        Dim fileMenu As New ToolStripMenuItem("&File")
        fileMenu.DropDownItems.Add(New ToolStripMenuItem("&Save", Nothing, Sub() Save(), Keys.Control Or Keys.S))
        fileMenu.DropDownItems.Add(New ToolStripMenuItem("E&xit", Nothing, Sub() Close()))
        MainMenuStrip = New MenuStrip()
        MainMenuStrip.Items.Add(fileMenu)
        Controls.Add(mEditor)
        Controls.Add(MainMenuStrip)
        If File.Exists(fileName) Then
            Using reader As New StreamReader(fileName, mEncoding, True)
                mSavedText = reader.ReadToEnd()
                mEncoding = reader.CurrentEncoding
            End Using
        End If
        mEditor.Text = mSavedText
    End Sub

    Private Sub Save()
        File.WriteAllText(mFileName, mEditor.Text, mEncoding)
        mSavedText = mEditor.Text
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If mEditor.Text <> mSavedText Then
            Select Case MessageBox.Show("Save the changes to " & Path.GetFileName(mFileName) & "?", Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    Save()
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
