''' <summary>
''' Starts Form1 through a Session and checks its first state. With no settings file it shows the
''' defaults and a folder prompt. A settings file restores its values. The controls follow a change
''' of the client size.
''' </summary>
Public Class StartTests
    Inherits FormTests

    <Fact>
    Public Sub FirstStartAsksForGplSecretsAndShowsTheDefaults()
        ' With no settings file, the form's only dialog is the folder browser, and Cancel
        ' dismisses it.
        Using user As New Session("Cancel")
            Assert.Equal({"Browse For Folder"}, user.Dialogs)
            Assert.Equal(12, user.Items("ModComboBox").Length)
            Assert.Equal("1955 F1", user.Find(Of ComboBox)("ModComboBox").SelectedItem)
            Assert.Equal({"Vanwall VW55-Alta S4", "Gordini T16-Gordini S6", "Connaught Type B-Connaught S4", "Maserati 250F-Maserati S6",
                          "Ferrari 555 Super Squalo-Ferrari S4", "Lancia D50-Lancia V8", "Mercedes W196-Mercedes S8", "Mercedes W196SL-Mercedes S8"}, user.Items("CarComboBox"))
            Assert.Equal({"Fore/Aft:  10", "Left/Right:  0", "Up/Down:  10", "FOV:  78", "Look Left/Right:  45", "Vertical Tilt: -7.2"},
                         user.ViewpointLabels())
            Assert.StartsWith("GPL Head Movement Manager Program", user.Text("TextBox1"))
            Assert.False(user.Find(Of Button)("BtnSavePatch").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ResizingTheWindowScalesTheControls()
        Using user As New Session("Cancel")
            Dim client As Size = user.Form.ClientSize
            Dim button As Rectangle = user.Find(Of Button)("BtnSavePatch").Bounds
            Dim tabs As Rectangle = user.Find(Of TabControl)("TabControl1").Bounds
            ' The 3 \ 2 product uses integer division, and each bound is expected at the original
            ' times 1.5, rounded by CInt.
            user.Form.ClientSize = New Size(client.Width * 3 \ 2, client.Height * 3 \ 2)
            Assert.Equal(New Rectangle(CInt(button.X * 1.5), CInt(button.Y * 1.5), CInt(button.Width * 1.5), CInt(button.Height * 1.5)), user.Find(Of Button)("BtnSavePatch").Bounds)
            Assert.Equal(New Rectangle(CInt(tabs.X * 1.5), CInt(tabs.Y * 1.5), CInt(tabs.Width * 1.5), CInt(tabs.Height * 1.5)), user.Find(Of TabControl)("TabControl1").Bounds)
            ' Going back must restore the first bounds exactly, which needs scaling to start from
            ' the layout recorded at start rather than from the already rounded bounds.
            user.Form.ClientSize = client
            Assert.Equal(button, user.Find(Of Button)("BtnSavePatch").Bounds)
            Assert.Equal(tabs, user.Find(Of TabControl)("TabControl1").Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub LaterStartReadsTheSettingsFile()
        ' The file selects mod 12, car 1, which is Car B of the one user mod, and holds the
        ' changed row there.
        Session.WriteSettings(Session.SettingsText("", 12, 1, Session.Marker, "Test Mod|tmod|Car A|Car B"))
        Using user As New Session()
            ' A settings file removes the folder prompt seen on a first start.
            Assert.Empty(user.Dialogs)
            Assert.Equal("Test Mod", user.Items("ModComboBox")(12))
            Assert.Equal("Test Mod", user.Items("DeleteModComboBox")(12))
            Assert.Equal(12, user.Find(Of ComboBox)("ModComboBox").SelectedIndex)
            Assert.Equal({"Car A", "Car B"}, user.Items("CarComboBox"))
            Assert.Equal("Car B", user.Find(Of ComboBox)("CarComboBox").SelectedItem)
            Assert.Equal(Session.Changed, user.Viewpoint())
            Assert.Equal({"Fore/Aft:  30", "Left/Right:  20", "Up/Down:  20", "FOV:  100", "Look Left/Right:  90", "Vertical Tilt: -15"},
                         user.ViewpointLabels())
            ' The check states and the three percentages come straight from the True, False, True
            ' and 30, 60, 70 that SettingsText writes.
            Assert.Equal({True, False, True}, {user.Find(Of CheckBox)("CheckBox1").Checked, user.Find(Of CheckBox)("CheckBox2").Checked, user.Find(Of CheckBox)("CheckBox3").Checked})
            Assert.Equal({"Intensity:  30%", "Strength:  60%", "Speed:  70%"}, {user.Text("Label1"), user.Text("Label12"), user.Text("Label13")})
        End Using
    End Sub

End Class
