''' <summary>
''' Checks what BtnSavePatch writes into installed copies of the donor patch file. Each test lays
''' the patch into folders under mods\GEM+ or GPLSecrets, changes check boxes or scroll bars through
''' a Session, and saves. It then reads the values back with Session.ValueAt, which returns the line
''' two below an address, leading tab included. Saves raise dialogs, which the Session answers OK.
''' </summary>
Public Class PatchTests
    Inherits FormTests

    <Fact>
    Public Sub ExteriorViewHeadMovementDecidesItsTwoBytes()
        ' The settings start with CheckBox1 ticked, so the first Tick clears it.
        Session.WriteSettings(Session.SettingsText("", 0, 0, Session.Marker))
        Dim patch As String = Session.InstallPatch(Path.Combine(Session.ModsFolder, "gpl55"))
        Using user As New Session("OK", "OK")
            user.Tick("CheckBox1")
            Assert.True(user.Find(Of Button)("BtnSavePatch").Visible)
            user.Click("BtnSavePatch")
            ' With CheckBox1 cleared both bytes are written as 00, and the save button hides again
            ' until the next change.
            Assert.Equal({vbTab & "00", vbTab & "00"}, {Session.ValueAt(patch, "00A0D51C"), Session.ValueAt(patch, "00A0D51D")})
            Assert.False(user.Find(Of Button)("BtnSavePatch").Visible)
            user.Tick("CheckBox1")
            user.Click("BtnSavePatch")
            ' Ticked again, the same two bytes become 01.
            Assert.Equal({vbTab & "01", vbTab & "01"}, {Session.ValueAt(patch, "00A0D51C"), Session.ValueAt(patch, "00A0D51D")})
        End Using
    End Sub

    <Fact>
    Public Sub CockpitViewpointMovementEnablesItsSlidersAndSavesThem()
        ' CheckBox2 starts cleared and CheckBox3 ticked, so the first Tick of each turns CheckBox2
        ' on and CheckBox3 off.
        Session.WriteSettings(Session.SettingsText("", 0, 0, Session.Marker))
        Dim patch As String = Session.InstallPatch(Path.Combine(Session.ModsFolder, "gpl55"))
        Using user As New Session("OK", "OK")
            user.ShowTab(1)
            user.Tick("CheckBox2")
            Assert.True(user.Find(Of ScrollBar)("HScrollBar1").Enabled And user.Find(Of Label)("Label1").Enabled)
            user.Tick("CheckBox3")
            Assert.False(user.Find(Of ScrollBar)("HScrollBar3").Enabled Or user.Find(Of ScrollBar)("HScrollBar4").Enabled Or user.Find(Of Label)("Label12").Enabled Or user.Find(Of Label)("Label13").Enabled)
            user.Tick("CheckBox3")
            Assert.True(user.Find(Of ScrollBar)("HScrollBar3").Enabled And user.Find(Of ScrollBar)("HScrollBar4").Enabled)
            user.Scroll("HScrollBar1", 80)
            user.Scroll("HScrollBar3", 40)
            user.Scroll("HScrollBar4", 20)
            Assert.Equal({"Intensity:  80%", "Strength:  40%", "Speed:  20%"}, {user.Text("Label1"), user.Text("Label12"), user.Text("Label13")})
            user.Click("BtnSavePatch")
            ' Each address is paired by position with its expected value; the last byte is 01 here
            ' and 00 after both boxes are cleared below.
            Assert.Equal({vbTab & "00004041", vbTab & "CDCCCC3E", vbTab & "CDCCCC3D", vbTab & "01"},
                         {"0054B2F0", "00A0D4F4", "00A0D4F8", "00A0D51E"}.Select(Function(a) Session.ValueAt(patch, a)))
            user.Tick("CheckBox2")
            Assert.False(user.Find(Of ScrollBar)("HScrollBar1").Enabled Or user.Find(Of Label)("Label1").Enabled)
            user.Tick("CheckBox3")
            ' Scroll still sets the value of a disabled bar, yet the save leaves 00A0D4F4 and
            ' 00A0D4F8 as the first save wrote them, so with CheckBox3 cleared the move to 90 does
            ' not reach the file.
            user.Scroll("HScrollBar3", 90)
            user.Click("BtnSavePatch")
            Assert.Equal({vbTab & "00004040", vbTab & "CDCCCC3E", vbTab & "CDCCCC3D", vbTab & "00"},
                         {"0054B2F0", "00A0D4F4", "00A0D4F8", "00A0D51E"}.Select(Function(a) Session.ValueAt(patch, a)))
            user.Tick("CheckBox2")
            Assert.True(user.Find(Of ScrollBar)("HScrollBar1").Enabled And user.Find(Of Label)("Label1").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SaveToPatchRewritesEveryInstalledPatchFile()
        ' With a GPLSecrets path set, the save also reaches the patch under
        ' GPLSecrets\GEM+\Options besides the three under mods\GEM+.
        Session.WriteSettings(Session.SettingsText(Session.SecretsFolder, 0, 0, Session.Marker))
        Dim patches() As String = {Session.InstallPatch(Path.Combine(Session.ModsFolder, "gpl55")), Session.InstallPatch(Path.Combine(Session.ModsFolder, "gpl55", "options")),
                                   Session.InstallPatch(Path.Combine(Session.ModsFolder, "gpl67")), Session.InstallPatch(Path.Combine(Session.SecretsFolder, "GEM+", "Options"))}
        ' gpl66 is a mod folder with no patch in it, and the save must not create one there.
        Directory.CreateDirectory(Path.Combine(Session.ModsFolder, "gpl66"))
        Using user As New Session("OK")
            user.ShowTab(2)
            user.Scroll("VScrollBar1", 30)
            user.Scroll("HScrollBar2", 70)
            user.Scroll("VScrollBar2", 60)
            user.Scroll("HScrollBar6", 40)
            user.Scroll("HScrollBar5", 50)
            user.Scroll("VScrollBar3", 0)
            user.Click("BtnSavePatch")
            ' One save gives one dialog even though four files are rewritten.
            Assert.Equal({"GPL Will Use The New Settings Including The Currently Displayed Cockpit Viewpoint Position And Angles For All Mods And Cars."}, user.Dialogs)
            For Each patch As String In patches
                ' The six addresses are paired by position with their expected values, which are
                ' the same in every patch file.
                Assert.Equal({"CDCC4C3E", "CDCC4CBE", "CDCCCCBD", "F966DF3F", "E00FC93F", "C7B8B23D"}.Select(Function(v) vbTab & v),
                             {"00558588", "0055858C", "00558590", "00A0D4EC", "0045462D", "00A0D4F0"}.Select(Function(a) Session.ValueAt(patch, a)))
            Next
            Assert.Empty(Directory.GetFiles(Path.Combine(Session.ModsFolder, "gpl66")))
        End Using
    End Sub

    <Fact>
    Public Sub SaveToPatchWarnsWhenNoPatchFileIsInstalled()
        ' No patch is installed anywhere, and the warning is the second of the two dialogs.
        Session.WriteSettings(Session.SettingsText("", 0, 0, Session.Marker))
        Using user As New Session("OK", "OK")
            user.Tick("CheckBox1")
            user.Click("BtnSavePatch")
            Assert.Equal("A 77E Head Movement Patch File Was Not Found In Any Mod Physics Or GPL Secrets Directory.", user.Dialogs(1))
        End Using
    End Sub

End Class
