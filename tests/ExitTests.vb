''' <summary>
''' Runs the built program as its own process through Installation and checks how it ends. A start
''' that cannot go on shows one OK message and exits, leaving no main window and an unchanged
''' settings file. Closing the main window asks first, then writes settings that a new Session reads
''' back.
''' </summary>
Public Class ExitTests
    Inherits FormTests

    <Theory>
    <InlineData(False, Session.Marker)>
    <InlineData(True, "***Corrupted***")>
    Public Sub MissingDonorPatchOrCorruptedSettingsWarnAndEnd(ByVal withDonor As Boolean, ByVal marker As String)
        ' Either a missing donor patch or a wrong viewpoint marker must stop the start.
        Dim settings As String = Session.SettingsText("", 0, 0, marker)
        Using program As New Installation(withDonor, settings)
            Assert.True(program.Shows("OK"))
            Assert.False(program.Shows(Installation.Title, 1))
            program.ClickOn("OK")
            Assert.True(program.Program.WaitForExit(10000))
            Assert.Equal(settings, File.ReadAllText(program.SettingsFile))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingAsksAboutPatchChangesAndWritesTheSettingsFile()
        Using program As New Installation(True, Session.SettingsText("", 12, 1, Session.Marker, "Test Mod|tmod|Car A|Car B"))
            Assert.True(program.Shows(Installation.Title))
            program.ClickOn("Exterior View Head Movement \(Bobble Head\)")
            ' Answering No keeps the program running, so it must still be there after one second.
            program.CloseAndAnswer("No")
            Assert.False(program.Program.WaitForExit(1000))
            Assert.True(program.Shows(Installation.Title))
            program.CloseAndAnswer("Yes")
            Assert.True(program.Program.WaitForExit(10000))
            ' Disposing Installation deletes its folder, so the file is copied out first;
            ' FormTests removed any earlier file.
            File.Copy(program.SettingsFile, Session.SettingsFile)
        End Using
        Dim settings() As String = File.ReadAllLines(Session.SettingsFile)
        ' Entries 5 to 7 hold the three check box states, and the click turned the first from True
        ' to False.
        Assert.Equal({"False", "False", "True"}, settings.Skip(5).Take(3))
        ' Splitting on the tab keeps only the value before each inline comment.
        Assert.Equal({"***User Added Mods***", " 1", "Test Mod", "tmod", "2", "Car A", "Car B", Session.Marker}, settings.Skip(11).Take(8).Select(Function(l) l.Split(vbTab(0))(0)))
        Using user As New Session()
            Assert.Equal("Test Mod", user.Items("ModComboBox")(12))
            Assert.Equal("Car B", user.Find(Of ComboBox)("CarComboBox").SelectedItem)
            Assert.Equal(Session.Changed, user.Viewpoint())
            Assert.False(user.Find(Of CheckBox)("CheckBox1").Checked)
        End Using
    End Sub

End Class
