''' <summary>The language of setup.config, applied by FormMain's own constructor to its texts and to gLocalize.</summary>
Public Class LanguageTests

    <Fact>
    Public Sub SetupLanguageChoosesGermanOrEnglishTexts()
        Dim setupFile = Path.Combine(SelneDor.My.MyProject.Application.Info.DirectoryPath, "setup.config")
        Dim original = File.ReadAllText(setupFile)
        Try
            ' Swapping 1033 for 1031 in setup.config is what makes the next FormMain come up with
            ' the German texts asserted below.
            File.WriteAllText(setupFile, original.Replace("1033", "1031"))
            Using form As New FormMain()
                Assert.Equal("&Datei", form.MNU_FILE.Text)
                Assert.Equal("Kein Laufwerk ausgewählt.", gLocalize.GetString("NoDriveSelected"))
            End Using

            ' Restoring the file before building a second form shows that each construction reads
            ' setup.config again and sets gLocalize anew.
            File.WriteAllText(setupFile, original)
            Using form As New FormMain()
                Assert.Equal("&File", form.MNU_FILE.Text)
                Assert.Equal("No drive selected.", gLocalize.GetString("NoDriveSelected"))
            End Using
        Finally
            ' This runs in Finally as well, so a failed assertion still leaves setup.config as it
            ' was and the UI culture at en.
            File.WriteAllText(setupFile, original)
            SelneDor.My.MyProject.Application.ChangeUICulture("en")
        End Try
    End Sub

End Class
