''' <summary>
''' Drives Form1 through a Session to check the per-mod, per-car viewpoint table. The tests cover
''' which row the six viewpoint bars show as the mod and car selections change, how the save and
''' revert buttons write into that table, the prompt on leaving the viewpoint tab with unsaved
''' moves, and adding and deleting user mods. Each test first writes a settings file in which one
''' mod and car row holds Session.Changed and every other row holds Session.Defaults, so any shown
''' value tells which row was loaded. Dialog answers are used up in the order the dialogs appear.
''' </summary>
Public Class DatabaseTests
    Inherits FormTests

    <Fact>
    Public Sub ChoosingAModAndACarLoadsItsViewpoint()
        ' Row mod 3, car 2 holds Session.Changed, so only that pair should show it.
        Session.WriteSettings(Session.SettingsText("", 3, 2, Session.Marker))
        Using user As New Session()
            user.ShowTab(2)
            user.Choose("ModComboBox", 2)
            Assert.Equal(16, user.Items("CarComboBox").Length)
            user.Choose("CarComboBox", 10)
            ' Car 10 exists in mod 2's list of 16 but not in mod 3's list of 7, so switching mods
            ' must fall back to index 0 rather than keep 10.
            user.Choose("ModComboBox", 3)
            Assert.Equal({"Brabham BT24-Repco V8", "BRM P115-BRM H16", "Cooper T81-Maserati V12", "Eagle AAR103-Weslake V12", "Ferrari 312-Ferrari V12", "Lotus 49-Ford V8 DFV", "Honda RA300-Honda V12"}, user.Items("CarComboBox"))
            Assert.Equal(0, user.Find(Of ComboBox)("CarComboBox").SelectedIndex)
            Assert.Equal(Session.Defaults, user.Viewpoint())
            user.Choose("CarComboBox", 2)
            Assert.Equal(Session.Changed, user.Viewpoint())
            ' The labels do not repeat the bar values: bars 20, 70, 30, 40, 50 and 200 show as 30,
            ' 20, 20, 100, 90 and -15, so the form converts each value for display.
            Assert.Equal({"Fore/Aft:  30", "Left/Right:  20", "Up/Down:  20", "FOV:  100", "Look Left/Right:  90", "Vertical Tilt: -15"},
                         user.ViewpointLabels())
            ' Mod 4 has at least three cars, so index 2 is kept, but its row holds the defaults
            ' because only mod 3 held the changed row.
            user.Choose("ModComboBox", 4)
            Assert.Equal(2, user.Find(Of ComboBox)("CarComboBox").SelectedIndex)
            Assert.Equal(Session.Defaults, user.Viewpoint())
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseButtonsStoreTheViewpoint()
        ' Mod 0, car 0 starts with the changed row, so moving VScrollBar1 from 20 to 10 gives 10,
        ' 70, 30, 40, 50, 200.
        Session.WriteSettings(Session.SettingsText("", 0, 0, Session.Marker))
        Using user As New Session()
            user.ShowTab(2)
            user.Scroll("VScrollBar1", 10)
            ' BtnSaveCar stores the shown values for the selected car only, as car 1 still loads
            ' the defaults.
            user.Click("BtnSaveCar")
            user.Choose("CarComboBox", 1)
            Assert.Equal(Session.Defaults, user.Viewpoint())
            user.Choose("CarComboBox", 0)
            Assert.Equal(" 10, 70, 30, 40, 50, 200", user.Viewpoint())
            user.Scroll("HScrollBar5", 60)
            ' BtnSaveCars stores them for every car of the selected mod, as car 7 shows, while mod
            ' 1 keeps its own defaults.
            user.Click("BtnSaveCars")
            user.Choose("CarComboBox", 7)
            Assert.Equal(" 10, 70, 30, 40, 60, 200", user.Viewpoint())
            user.Choose("ModComboBox", 1)
            Assert.Equal(Session.Defaults, user.Viewpoint())
            user.Choose("ModComboBox", 0)
            ' BtnRevert resets the shown bars to the defaults, whose labels match those of a first
            ' start, yet car 6 still loads the BtnSaveCars values afterwards.
            user.Click("BtnRevert")
            Assert.Equal(Session.Defaults, user.Viewpoint())
            Assert.Equal({"Fore/Aft:  10", "Left/Right:  0", "Up/Down:  10", "FOV:  78", "Look Left/Right:  45", "Vertical Tilt: -7.2"},
                         user.ViewpointLabels())
            user.Choose("CarComboBox", 6)
            Assert.Equal(" 10, 70, 30, 40, 60, 200", user.Viewpoint())
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheViewpointTabWithUnsavedChangesAsks()
        ' The first leave prompt is answered No, which keeps tab 2 selected, and the second Yes,
        ' which lets tab 0 open.
        Session.WriteSettings(Session.SettingsText("", 0, 0, Session.Marker))
        Using user As New Session("No", "Yes")
            user.ShowTab(2)
            user.Scroll("VScrollBar1", 20)
            user.ShowTab(0)
            Assert.Equal({"You Have Unsaved Cockpit Viewpoint Position DATABASE Changes Pending.  Do You Still Want To Leave?"}, user.Dialogs)
            Assert.Equal(2, user.Find(Of TabControl)("TabControl1").SelectedIndex)
            user.ShowTab(0)
            Assert.Equal(0, user.Find(Of TabControl)("TabControl1").SelectedIndex)
            ' After leaving with Yes, going to tab 2 and away again raises no further prompt, so
            ' the count stays at two.
            user.ShowTab(2)
            user.ShowTab(1)
            Assert.Equal(2, user.Dialogs.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AddModAddsItsCarsWithTheDefaults()
        ' The one OK answer is meant for the car-limit dialog: Dialogs ends up holding only that
        ' message, so the first add and the cancel must raise no dialog.
        Session.WriteSettings(Session.SettingsText("", 0, 0, Session.Marker))
        Using user As New Session("OK")
            user.ShowTab(3)
            user.Find(Of TextBox)("TextBox2").Text = "New Mod"
            user.Find(Of TextBox)("TextBox3").Text = "newmod"
            ' The blank line ends the car list, so Car 4 after it is never added and the mod gets
            ' three cars.
            user.Find(Of TextBox)("TextBox5").Lines = {"Car 1", "Car 2", "Car 3", "", "Car 4"}
            user.Click("btnModAdd")
            ' Index 12 is the first slot after the twelve original mods, in both the viewpoint and
            ' the delete combo boxes.
            Assert.Equal("New Mod", user.Items("ModComboBox")(12))
            Assert.Equal("New Mod", user.Items("DeleteModComboBox")(12))
            Assert.Equal({"", "", ""}, {user.Text("TextBox2"), user.Text("TextBox3"), user.Text("TextBox5")})
            user.Choose("ModComboBox", 12)
            Assert.Equal({"Car 1", "Car 2", "Car 3"}, user.Items("CarComboBox"))
            user.Choose("CarComboBox", 2)
            Assert.Equal(Session.Defaults, user.Viewpoint())
            user.Find(Of TextBox)("TextBox2").Text = "Cancelled"
            user.Find(Of TextBox)("TextBox3").Text = "cancelled"
            user.Find(Of TextBox)("TextBox5").Lines = {"Car"}
            user.Click("btnModAddCancel")
            Assert.Equal({"", "", ""}, {user.Text("TextBox2"), user.Text("TextBox3"), user.Text("TextBox5")})
            ' Thirty-two cars exceed the limit of 31, so after the warning no mod is added and the
            ' count stays at 13.
            user.Find(Of TextBox)("TextBox5").Lines = Enumerable.Range(1, 32).Select(Function(n) "Car " & n).ToArray()
            user.Click("btnModAdd")
            Assert.Equal({"You Cannot Add Another Car To This Mod.  The Limit Is 31."}, user.Dialogs)
            Assert.Equal(13, user.Items("ModComboBox").Length)
            ' Empty text still adds a mod, at index 13, with no cars.
            user.Find(Of TextBox)("TextBox5").Text = ""
            user.Click("btnModAdd")
            user.Choose("ModComboBox", 13)
            Assert.Empty(user.Items("CarComboBox"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteModRemovesAUserModAndMovesTheNextDown()
        ' Two user mods follow the twelve originals, Mod A at 12 and Mod B at 13, and the changed
        ' row sits at mod 13, car 1, which belongs to Mod B.
        Session.WriteSettings(Session.SettingsText("", 13, 1, Session.Marker, "Mod A|moda|A1|A2", "Mod B|modb|B1|B2|B3"))
        Using user As New Session("No", "Yes", "OK")
            user.ShowTab(4)
            user.Choose("DeleteModComboBox", 12)
            ' The confirmation is answered No, so nothing is deleted and fourteen mods remain.
            user.Click("btnModDelete")
            Assert.Equal(14, user.Items("ModComboBox").Length)
            user.Choose("DeleteModComboBox", 12)
            ' This time it is answered Yes, so Mod A goes and Mod B moves down to index 12.
            user.Click("btnModDelete")
            Assert.Equal({"Are You Sure You Want To Delete This Mod?", "Are You Sure You Want To Delete This Mod?"}, user.Dialogs)
            Assert.Equal(13, user.Items("ModComboBox").Length)
            Assert.Equal({"Mod B"}, user.Items("DeleteModComboBox").Skip(12))
            user.Choose("DeleteModComboBox", 11)
            ' Index 11 is an original mod, so the OK answer dismisses the refusal and the count
            ' stays at 13.
            user.Click("btnModDelete")
            Assert.Equal("You Cannot Delete One Of The Original Mods.", user.Dialogs(2))
            Assert.Equal(13, user.Items("DeleteModComboBox").Length)
            user.ShowTab(2)
            user.Choose("ModComboBox", 12)
            Assert.Equal({"B1", "B2", "B3"}, user.Items("CarComboBox"))
            ' Mod B's viewpoint rows moved down with it: car 1 at its new index 12 still loads the
            ' changed row.
            user.Choose("CarComboBox", 1)
            Assert.Equal(Session.Changed, user.Viewpoint())
        End Using
    End Sub

End Class
