' Keeps a table of per-car cockpit viewpoint settings (head position, field of view, look angle
' and vertical tilt) for built-in and user-added mods, and writes the values on screen into a
' line-oriented donor patch file. Form_Load restores the window, selection, check boxes, sliders,
' user-added mods and the HeadPsn table from a settings file beside the executable, or seeds
' defaults when that file is absent. It then fills the built-in mod tables and reads the donor
' patch into XMLFile. Scroll and check-box handlers refresh labels and set DatabaseDirty and
' PatchDirty. The database-tab buttons copy the sliders into HeadPsn, and BtnSavePatch_Click
' rewrites value lines in XMLFile and copies it over every existing patch file it finds. Closing
' the form writes the settings file back in the same order Form_Load reads it, and all mod data
' lives in parallel arrays indexed by mod ID.
Option Compare Text
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' Form_Load passes the form to rs.FindAllControls, and Form_Resize passes it to
    ''' rs.ResizeAllControls on every resize.
    ''' </summary>
    Dim rs As New Resizer

    ''' <summary>
    ''' Mod IDs of the built-in mods, GPL55 through GPL2020Demo. They index ModNames, CarNumbers,
    ''' PhysicsDirectoryNames, ChassisNames and HeadPsn, so their order sets the order of the mod
    ''' combo box.
    ''' </summary>
    Const GPL55 As Integer = 0
    Const GPL65 As Integer = 1
    Const GPL66 As Integer = 2
    Const GPL67 As Integer = 3
    Const GPL69 As Integer = 4
    Const GPL69Ex As Integer = 5
    Const GPL67F2 As Integer = 6
    Const GPLSC As Integer = 7
    Const GPL66CA As Integer = 8
    Const GPL71CA As Integer = 9
    Const GPLLoG As Integer = 10
    Const GPL2020Demo As Integer = 11
    ''' <summary>
    ''' Count of built-in mods, one past GPL2020Demo. User-added mods take IDs from this value up to
    ''' NumOfMods - 1, and ModDeleteButton_Click refuses any ID below it.
    ''' </summary>
    Const OrigNumOfMods As Integer = 12
    ''' <summary>
    ''' Matches the largest built-in car count, the 16 cars of GPL66.
    ''' </summary>
    Const OrigNumOfChassis As Integer = 16
    ''' <summary>
    ''' Sizes the first dimension of every per-mod array, so NumOfMods can never exceed it.
    ''' ModAddButton_Click checks this bound before it adds a mod.
    ''' </summary>
    Const MaxNumOfMods As Integer = 30
    ''' <summary>
    ''' Sizes the car dimension of ChassisNames and HeadPsn. The settings file stores this many
    ''' head-position rows per mod, however many cars the mod really has.
    ''' </summary>
    Const MaxNumOfChassis As Integer = 31
    ''' <summary>
    ''' Full-scale values for the percentage sliders. BtnSavePatch_Click turns a slider value v (0
    ''' to 100) into v / 100 times the matching maximum: MaxHeadMass for HScrollBar1, MaxStrength
    ''' for HScrollBar3, MaxSpeed for HScrollBar4 and MaxLookAngle for HScrollBar5.
    ''' </summary>
    Const MaxHeadMass As Single = 15
    Const MaxStrength As Single = 1
    Const MaxSpeed As Single = 0.5
    Const MaxFOV As Single = 100.0
    Const MaxLookAngle As Single = 180.0
    Const MaxVertTilt As Single = 20.0
    ''' <summary>
    ''' Pi / 180, rounded. It turns the degree values built from the sliders into the radians
    ''' written to the patch.
    ''' </summary>
    Const Degrees2Radians As Single = 0.0174533

    'Declare Global Variables
    Dim NumOfMods As Integer
    Dim NumOfChassis As Integer
    ''' <summary>
    ''' ModNames, PhysicsDirectoryNames, CarNumbers and ChassisNames form one record per mod ID, so
    ''' adding or deleting a mod must change all of them together, along with HeadPsn.
    ''' </summary>
    Dim PhysicsDirectoryNames(MaxNumOfMods - 1) As String
    ''' <summary>
    ''' Declared as String although it holds car counts. Loops such as "0 To CarNumbers(ModID) - 1"
    ''' work through implicit string-to-number conversion.
    ''' </summary>
    Dim CarNumbers(MaxNumOfMods - 1) As String
    Dim ModNames(MaxNumOfMods - 1) As String
    Dim ChassisNames(MaxNumOfMods - 1, MaxNumOfChassis - 1) As String
    ''' <summary>
    ''' Mod and car selected in the combo boxes. The combo-box handlers update them, and the
    ''' settings file restores them at start-up.
    ''' </summary>
    Dim ModID As Integer
    Dim CarID As Integer
    ''' <summary>
    ''' Six stored slider values per mod and car. Index 0 is VScrollBar1 (fore/aft), 1 is
    ''' HScrollBar2 (left/right), 2 is VScrollBar2 (up/down), 3 is HScrollBar6 (FOV), 4 is
    ''' HScrollBar5 (look left/right) and 5 is VScrollBar3 (vertical tilt). The raw slider positions
    ''' are kept, not the degrees or offsets shown in the labels.
    ''' </summary>
    Dim HeadPsn(MaxNumOfMods - 1, MaxNumOfChassis - 1, 5) As Integer
    ''' <summary>
    ''' Every line of the donor patch file, loaded by LoadXMLFile, edited in place by
    ''' BtnSavePatch_Click and written out unchanged otherwise by SaveXMLFile.
    ''' </summary>
    Dim XMLFile(0) As String
    ''' <summary>
    ''' DatabaseDirty marks viewpoint slider changes not yet stored in the database. PatchDirty
    ''' marks changes not yet written to the patch.
    ''' </summary>
    Dim DatabaseDirty As Boolean
    Dim PatchDirty As Boolean
    ''' <summary>
    ''' Folder chosen in the browser dialog on first run and kept in the settings file. SaveXMLFile
    ''' writes a copy of the patch below it only when a patch file already exists there.
    ''' </summary>
    Dim GPLSecretsPath As String

    ''' <summary>
    ''' Loads the settings first, then the built-in mod tables, then the combo boxes and sliders,
    ''' and finally the donor patch. It finishes by hiding BtnSavePatch and clearing both dirty
    ''' flags, so the form opens with nothing pending.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load
        Dim SWidth As Integer = Screen.PrimaryScreen.Bounds.Width 'Defines the screen width
        Dim SHeight As Integer = Screen.PrimaryScreen.Bounds.Height 'Defines the screen height
        Dim ID As Integer
        Dim ChassisID As Integer
        ' Runs before the settings file changes Me.Width and Me.Height. Each of those changes
        ' raises Resize and so reaches rs.ResizeAllControls.
        rs.FindAllControls(Me)

        'Load the Settings File if it exists, otherwise create it
        Dim strExeFilePath As String = Application.StartupPath
        Dim FileName As String = strExeFilePath & "\Head Movement Settings.ini" 'Name of settings file
        ' These defaults hold unless the settings file lists user-added mods.
        NumOfMods = OrigNumOfMods
        NumOfChassis = OrigNumOfChassis
        ' Line order must match Form_Exit: width, height, GPLSecretsPath, ModID, CarID, three
        ' check-box states, three slider values, then a section marker.
        If File.Exists(FileName) Then 'read settings
            Dim MyFile As New StreamReader(FileName)
            ' ParseLine cuts the trailing comment that Form_Exit appends. For example, " 800"
            ' followed by two tabs and ";window width in pixels" becomes " 800", and CInt gives
            ' 800.
            Me.Width = CInt(ParseLine(MyFile.ReadLine))
            Me.Height = CInt(ParseLine(MyFile.ReadLine))
            GPLSecretsPath = ParseLine(MyFile.ReadLine)
            ModID = CInt(ParseLine(MyFile.ReadLine))
            CarID = CInt(ParseLine(MyFile.ReadLine))
            ' The check-box lines are written with no trailing comment, so they are converted
            ' without ParseLine.
            CheckBox1.Checked = CBool(MyFile.ReadLine)
            CheckBox2.Checked = CBool(MyFile.ReadLine)
            CheckBox3.Checked = CBool(MyFile.ReadLine)
            HScrollBar1.Value = CInt(ParseLine(MyFile.ReadLine))
            Label1.Text = "Intensity: " & Str(HScrollBar1.Value) & "%"
            HScrollBar3.Value = CInt(ParseLine(MyFile.ReadLine))
            Label12.Text = "Strength: " & Str(HScrollBar3.Value) & "%"
            HScrollBar4.Value = CInt(ParseLine(MyFile.ReadLine))
            Label13.Text = "Speed: " & Str(HScrollBar4.Value) & "%"
            Dim line As String = ParseLine(MyFile.ReadLine)
            'Read Orig and User Added Mods
            If line = "***User Added Mods***" Then
                Dim NumModsToAdd As Integer
                Dim NumCarsInMod As Integer
                Dim LastUserAddedMod As Integer
                Dim ToPos As Integer
                ' The block holds a mod count, then for each mod its name, physics directory name,
                ' car count and that many car names, one per line. This is the same order
                ' SaveAddedMods writes.
                NumModsToAdd = CInt(ParseLine(MyFile.ReadLine))
                LastUserAddedMod = NumModsToAdd - 1
                For ID = 0 To LastUserAddedMod
                    'Read in User Added Mod Name
                    ModNames(OrigNumOfMods + ID) = ParseLine(MyFile.ReadLine)
                    'Read in User Added Mod Physics Directory Name
                    PhysicsDirectoryNames(OrigNumOfMods + ID) = ParseLine(MyFile.ReadLine)
                    'Read In User Added Number Of Cars In The Mod
                    NumCarsInMod = ParseLine(MyFile.ReadLine)
                    CarNumbers(OrigNumOfMods + ID) = NumCarsInMod
                    ToPos = NumCarsInMod - 1
                    'Read In User Added Mod Car Names
                    For ChassisID = 0 To ToPos
                        ChassisNames(OrigNumOfMods + ID, ChassisID) = ParseLine(MyFile.ReadLine)
                    Next
                Next
                ' User mods sit directly after the built-in ones, so with two added mods NumOfMods
                ' becomes 14 and their IDs are 12 and 13.
                NumOfMods = OrigNumOfMods + NumModsToAdd
                NumOfChassis = OrigNumOfChassis
                ' Consumes the head-position marker line that follows the user mod block. Its
                ' content is not checked.
                line = ParseLine(MyFile.ReadLine)
            ElseIf line = "***Head Positions and Viewpoint Angles***" Then
                NumOfMods = OrigNumOfMods
                NumOfChassis = OrigNumOfChassis
            Else
                ' End stops the program at once, so no later step of Form_Load runs.
                MessageBox.Show("The Head Movement Settings File Is Corrupted.  The Program Will Close.", "", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End
            End If
            'Read Head Positions and Glance Viewpoint Angles
            For ID = 0 To NumOfMods - 1
                ' Each mod always has MaxNumOfChassis = 31 rows, whatever its real car count.
                ' Form_Exit writes the same number, and the two bounds must stay equal or the file
                ' reads out of step.
                For ChassisID = 0 To MaxNumOfChassis - 1
                    ' Each row holds six comma-separated integers in HeadPsn order. For " 40, 50,
                    ' 40, 18, 25, 122", InStr finds the first comma at 4, Left gives " 40" (CInt
                    ' gives 40), and Mid drops everything up to that comma before the next field
                    ' is read.
                    line = MyFile.ReadLine()
                    Dim index As Integer
                    index = InStr(line, ",", CompareMethod.Text)
                    HeadPsn(ID, ChassisID, 0) = CInt(Microsoft.VisualBasic.Left(line, index - 1))
                    line = Mid(line, index + 1)
                    index = InStr(line, ",", CompareMethod.Text)
                    HeadPsn(ID, ChassisID, 1) = CInt(Microsoft.VisualBasic.Left(line, index - 1))
                    line = Mid(line, index + 1)
                    index = InStr(line, ",", CompareMethod.Text)
                    HeadPsn(ID, ChassisID, 2) = CInt(Microsoft.VisualBasic.Left(line, index - 1))
                    line = Mid(line, index + 1)
                    index = InStr(line, ",", CompareMethod.Text)
                    HeadPsn(ID, ChassisID, 3) = CInt(Microsoft.VisualBasic.Left(line, index - 1))
                    line = Mid(line, index + 1)
                    index = InStr(line, ",", CompareMethod.Text)
                    HeadPsn(ID, ChassisID, 4) = CInt(Microsoft.VisualBasic.Left(line, index - 1))
                    line = Mid(line, index + 1)
                    ' The sixth field has no comma after it, so the rest of the line is converted
                    ' whole.
                    HeadPsn(ID, ChassisID, 5) = CInt(line)
                Next
            Next
            MyFile.Close()
            MyFile.Dispose()
        Else 'new Settings.ini file is created
            ' If the dialog is cancelled, GPLSecretsPath stays unset, and SaveXMLFile finds no
            ' patch file there.
            FolderBrowserDialog1.Description = "Select Your GPL Secrets Directory.  Cancel If You Don't Won't To Use It."
            Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
            If result = DialogResult.OK Then
            GPLSecretsPath = FolderBrowserDialog1.SelectedPath
            End If
            ModID = GPL55
            CarID = 0
            CheckBox1.Checked = True
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            HScrollBar1.Value = 50
            HScrollBar3.Value = 50
            HScrollBar4.Value = 50
            Label1.Text = "Intensity: " & Str(HScrollBar1.Value) & "%"
            Label12.Text = "Strength: " & Str(HScrollBar3.Value) & "%"
            Label13.Text = "Speed: " & Str(HScrollBar4.Value) & "%"
            ' Seeds every row of every built-in mod with the default viewpoint. BtnRevert and
            ' ModAddButton_Click use the same six values.
            For ID = 0 To GPL2020Demo
                For ChassisID = 0 To MaxNumOfChassis - 1
                    HeadPsn(ID, ChassisID, 0) = 40
                    HeadPsn(ID, ChassisID, 1) = 50
                    HeadPsn(ID, ChassisID, 2) = 40
                    HeadPsn(ID, ChassisID, 3) = 18
                    HeadPsn(ID, ChassisID, 4) = 25
                    HeadPsn(ID, ChassisID, 5) = 122
                Next
            Next
            NumOfMods = OrigNumOfMods
            NumOfChassis = OrigNumOfChassis
        End If
        'Ensure that window fits on screen, in case the screen resolution changed
        If Me.Width > SWidth Then
            Me.Width = SWidth
        End If
        If Me.Height > SHeight Then
            Me.Height = SHeight
        End If
        'center screen
        Me.Top = SHeight \ 2 - Me.Height \ 2
        ' Integer division centres the window. For example, on a 1920-pixel-wide screen an
        ' 800-pixel form gets Left = 960 - 400 = 560.
        Me.Left = SWidth \ 2 - Me.Width \ 2

        ' The built-in tables must be filled before the combo boxes, which read ModNames,
        ' CarNumbers and ChassisNames. These routines write only the built-in IDs, so user mods
        ' read from the settings file are kept.
        InitModCarNumbers()
        InitModNames()
        InitCarNames()
        InitModPhysicsDirectoryNames()
        ' Setting the mod selection raises ModComboBox_IndexChange, which calls UpdateCarComboBox.
        ' Its car selection then raises CarComboBox_IndexChange, and both handlers show
        ' BtnSavePatch.
        InitModComboBox()
        UpdateCarComboBox()
        InitDeleteModComboBox()
        ' Loads the sliders from HeadPsn for the restored ModID and CarID, with the same formulas
        ' CarComboBox_IndexChange uses.
        VScrollBar1.Value = HeadPsn(ModID, CarID, 0)
        Label2.Text = "Fore/Aft: " & Str(50 - VScrollBar1.Value)
        HScrollBar2.Value = HeadPsn(ModID, CarID, 1)
        Label4.Text = "Left/Right: " & Str(-50 + HScrollBar2.Value)
        VScrollBar2.Value = HeadPsn(ModID, CarID, 2)
        Label3.Text = "Up/Down: " & Str(50 - VScrollBar2.Value)
        HScrollBar6.Value = HeadPsn(ModID, CarID, 3)
        ' The label shows 60 + value degrees. The default value of 18 shows as 78.
        Label16.Text = "FOV: " & Str(60 + (HScrollBar6.Value / 50) * 50)
        HScrollBar5.Value = HeadPsn(ModID, CarID, 4)
        Label15.Text = "Look Left/Right: " & Str(Math.Round(((HScrollBar5.Value / 100) * MaxLookAngle), 0))
        VScrollBar3.Value = HeadPsn(ModID, CarID, 5)
        Dim VerticalTilt As Single
        ' Maps slider position 300 to -25 and position 0 to +5. The default of 122 gives -25 +
        ' (178 / 300) * 30 = -7.2.
        VerticalTilt = Math.Round(-25 + ((300 - VScrollBar3.Value) / 300) * 30, 1)
        Label14.Text = "Vertical Tilt: " & VerticalTilt
        InitAboutTabText()
        ' LoadXMLFile ends the program itself when the donor file is missing.
        LoadXMLFile()
        ' Undoes what the combo-box handlers did during start-up, so the save button and both
        ' dirty flags reflect no user change.
        BtnSavePatch.Hide()
        DatabaseDirty = False
        PatchDirty = False

    End Sub
    ''' <summary>
    ''' Returns the text before the first semicolon, then the text before the first tab in what
    ''' remains. A line with neither is returned whole, and the leading space from Str is kept
    ''' because CInt accepts it.
    ''' </summary>
    Private Function ParseLine(ByVal InputString As String) As String
        Dim index As Integer
        index = InStr(InputString, ";", CompareMethod.Text)
        ' InStr returns 0 when nothing is found, and any non-zero position counts as True here.
        If index Then
            InputString = Microsoft.VisualBasic.Left(InputString, index - 1)
        End If
        index = InStr(InputString, vbTab, CompareMethod.Text)
        If index Then
            InputString = Microsoft.VisualBasic.Left(InputString, index - 1)
        End If
        Return InputString
    End Function

    ''' <summary>
    ''' Rebuilds the mod list from IDs 0 to NumOfMods - 1, so list positions equal mod IDs.
    ''' </summary>
    Private Sub InitModComboBox()
        Dim id As Integer
        ModComboBox.Items.Clear()
        For id = 0 To NumOfMods - 1
            ModComboBox.Items.Add(ModNames(id))
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged whenever it changes the selection,
        ' which runs ModComboBox_IndexChange.
        ModComboBox.SelectedIndex = ModID
        ModComboBox.SelectedText = ModNames(ModID)
    End Sub

    ''' <summary>
    ''' Lists the cars of ModID, so list positions equal car IDs within that mod.
    ''' </summary>
    Private Sub UpdateCarComboBox()
        Dim id As Integer
        CarComboBox.Items.Clear()
        For id = 0 To CarNumbers(ModID) - 1
            CarComboBox.Items.Add(ChassisNames(ModID, id))
        Next
        ' A CarID carried over from another mod can be past this mod's car count. The selection
        ' then falls back to the first car, or to none when the mod has no cars.
        If CarID < CarNumbers(ModID) Then
            CarComboBox.SelectedIndex = CarID
        ElseIf CarNumbers(ModID) > 0 Then
            CarComboBox.SelectedIndex = 0
        End If
        CarComboBox.SelectedText = ChassisNames(ModID, CarID)
    End Sub

    ''' <summary>
    ''' The mod selection feeds the car list, and the car list's own handler loads the sliders.
    ''' </summary>
    Private Sub ModComboBox_IndexChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModComboBox.SelectedIndexChanged
        ModID = ModComboBox.SelectedIndex
        UpdateCarComboBox()
        ' Shows the save button without setting PatchDirty, so closing the form gives no warning
        ' for a mod change alone.
        BtnSavePatch.Show()
    End Sub

    ''' <summary>
    ''' Copies the six HeadPsn values of the selected car into the sliders and rebuilds every label
    ''' from them.
    ''' </summary>
    Private Sub CarComboBox_IndexChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles CarComboBox.SelectedIndexChanged
        Dim VerticalTilt As Single
        CarID = CarComboBox.SelectedIndex
        ' Setting Value in code does not raise the Scroll event, so loading a car leaves
        ' DatabaseDirty and PatchDirty as they were.
        VScrollBar1.Value = HeadPsn(ModID, CarID, 0)
        Label2.Text = "Fore/Aft: " & Str(50 - VScrollBar1.Value)
        HScrollBar2.Value = HeadPsn(ModID, CarID, 1)
        Label4.Text = "Left/Right: " & Str(-50 + HScrollBar2.Value)
        VScrollBar2.Value = HeadPsn(ModID, CarID, 2)
        Label3.Text = "Up/Down: " & Str(50 - VScrollBar2.Value)
        HScrollBar6.Value = HeadPsn(ModID, CarID, 3)
        Label16.Text = "FOV: " & Str(60 + (HScrollBar6.Value / 50) * 50)
        HScrollBar5.Value = HeadPsn(ModID, CarID, 4)
        ' Look angle in degrees is value / 100 * 180, rounded. The default of 25 shows 45.
        Label15.Text = "Look Left/Right: " & Str(Math.Round(((HScrollBar5.Value / 100) * MaxLookAngle), 0))
        VScrollBar3.Value = HeadPsn(ModID, CarID, 5)
        VerticalTilt = Math.Round(-25 + ((300 - VScrollBar3.Value) / 300) * 30, 1)
        Label14.Text = "Vertical Tilt: " & VerticalTilt
        BtnSavePatch.Show()
    End Sub

    Private Sub InitAboutTabText()
        TextBox1.Text = "GPL Head Movement Manager Program" + ControlChars.NewLine + ControlChars.NewLine + _
                        "Jordan Ellis" + ControlChars.NewLine + _
                        "Version 3.0" + ControlChars.NewLine + _
                        "2 June 2020"
    End Sub

    Private Sub SaveSettingsFile()
    End Sub


    ''' <summary>
    ''' Reads the donor patch line by line into XMLFile, which must happen before any
    ''' BtnSavePatch_Click.
    ''' </summary>
    Private Sub LoadXMLFile()
        Try
            Dim strExeFilePath As String = Application.StartupPath
            Dim XMLFileName As String = strExeFilePath & "\77E Head Movement v3.0.xml"
            If File.Exists(XMLFileName) Then
                Dim XMLFileIn As New StreamReader(XMLFileName)
                Dim LineCount As Integer = 0
                While XMLFileIn.Peek <> -1
                    XMLFile(LineCount) = XMLFileIn.ReadLine
                    LineCount += 1
                    ' Grows the array one slot ahead of each read. After the loop, the upper bound
                    ' equals the number of lines read, and the last slot is empty.
                    ReDim Preserve XMLFile(LineCount)
                End While
                XMLFileIn.Close()
                XMLFileIn.Dispose()
            Else
                ' The program cannot work without the donor patch, so End closes it here.
                MessageBox.Show("The Donor 77E Head Movement Patch File Could Not Be Found In The Head Movement Program Directory", "", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End
            End If
        Catch
            ' After this message the form stays open with whatever lines were read before the
            ' error.
            MessageBox.Show("The Donor 77E Head Movement Patch File In The Head Movement Program Directory Is Corrupted.", "", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' For each setting, finds the first XMLFile line holding its marker text and replaces the line
    ''' two below with a tab and the new value. It then saves the patch and marks it clean. The
    ''' viewpoint entries come from the sliders on screen, not from HeadPsn.
    ''' </summary>
    Private Sub BtnSavePatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnSavePatch.Click
        Dim index As Integer

        'modify the XMLFile for the new settings
        For index = 0 To XMLFile.GetUpperBound(0)
            ' If a marker is not found, its entry is left as loaded. Exit For limits each change
            ' to the first matching line.
            If InStr(XMLFile(index), "00A0D51C", CompareMethod.Text) Then
                If CheckBox1.Checked = True Then 'the feature is enabled
                    ' The flag is written as the two characters 01 or 00 after a tab.
                    XMLFile(index + 2) = vbTab & "01"
                Else 'the feature is disabled
                    XMLFile(index + 2) = vbTab & "00"
                End If
                Exit For
            End If
        Next

        For index = 0 To XMLFile.GetUpperBound(0)
            ' A second flag entry that also follows CheckBox1.
            If InStr(XMLFile(index), "00A0D51D", CompareMethod.Text) Then
                If CheckBox1.Checked = True Then 'the feature is enabled
                    XMLFile(index + 2) = vbTab & "01"
                Else 'the feature is disabled
                    XMLFile(index + 2) = vbTab & "00"
                End If
                Exit For
            End If
        Next

        'save strength
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "0054B2F0", CompareMethod.Text) Then
                ' With CheckBox2 clear, a fixed value is written in place of the scaled head mass.
                If CheckBox2.Checked = False Then
                    XMLFile(index + 2) = vbTab & "00004040" 'save the unmodified values for the head strength (releases the viewpoint glance movement).
                Else
                    Dim value As Single
                    ' Scales HScrollBar1 to MaxHeadMass. A value of 50 gives 50 / 100 * 15 = 7.5.
                    value = CSng(HScrollBar1.Value / 100 * MaxHeadMass)
                    XMLFile(index + 2) = SngToIEEE(value)
                End If
                Exit For
            End If
        Next

        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00A0D51E", CompareMethod.Text) Then
                If CheckBox3.Checked = True Then 'the feature is enabled
                    XMLFile(index + 2) = vbTab & "01"
                Else 'the feature is disabled
                    XMLFile(index + 2) = vbTab & "00"
                End If
                Exit For
            End If
        Next

        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00A0D4F4", CompareMethod.Text) Then
                ' This entry and the next are left unchanged when CheckBox3, which enables their
                ' sliders, is clear.
                If CheckBox3.Checked = False Then
                Else
                    Dim value As Single
                    ' A value of 50 gives 0.5 * MaxStrength = 0.5.
                    value = CSng(HScrollBar3.Value / 100 * MaxStrength)
                    XMLFile(index + 2) = SngToIEEE(value)
                End If
                Exit For
            End If
        Next

        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00A0D4F8", CompareMethod.Text) Then
                If CheckBox3.Checked = False Then
                Else
                    Dim value As Single
                    ' A value of 50 gives 0.5 * MaxSpeed = 0.25.
                    value = CSng(HScrollBar4.Value / 100 * MaxSpeed)
                    XMLFile(index + 2) = SngToIEEE(value)
                End If
                Exit For
            End If
        Next
        'save fore/aft
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00558588", CompareMethod.Text) Then
                Dim value As Single
                ' Maps slider 0 to 0.5 and slider 100 to -0.5. The default of 40 gives 1 - 0.4 -
                ' 0.5 = 0.1.
                value = CSng((1 - (VScrollBar1.Value / 100) - 0.5))
                XMLFile(index + 2) = SngToIEEE(value)
                Exit For
            End If
        Next
        'save left/right
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "0055858C", CompareMethod.Text) Then
                Dim value As Single
                ' The centre position of 50 gives 0. Smaller values give positive numbers, and
                ' larger ones negative.
                value = CSng((-1 * ((HScrollBar2.Value / 100) - 0.5)))
                XMLFile(index + 2) = SngToIEEE(value)
                Exit For
            End If
        Next

        'save up/down
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00558590", CompareMethod.Text) Then
                Dim value As Single
                ' Same mapping as fore/aft, so the default of 40 also gives 0.1.
                value = CSng((1 - (VScrollBar2.Value / 100) - 0.5))
                XMLFile(index + 2) = SngToIEEE(value)
                Exit For
            End If
        Next

        'save FOV
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00A0D4EC", CompareMethod.Text) Then
                Dim value As Single
                ' Converts the displayed FOV to radians. The default of 18 gives 78 degrees, about
                ' 1.3614.
                value = CSng(((60 + (HScrollBar6.Value / 50) * 50) * Degrees2Radians))
                XMLFile(index + 2) = SngToIEEE(value)
                Exit For
            End If
        Next

        'save look Left/Right
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "0045462D", CompareMethod.Text) Then
                Dim value As Single
                ' The default of 25 gives 45 degrees, about 0.7854 radians.
                value = CSng((HScrollBar5.Value / 100) * MaxLookAngle * Degrees2Radians)
                XMLFile(index + 2) = SngToIEEE(value)
                Exit For
            End If
        Next

        'save vertical tilt
        For index = 0 To XMLFile.GetUpperBound(0)
            If InStr(XMLFile(index), "00A0D4F0", CompareMethod.Text) Then
                Dim value As Single
                ' Uses the same tilt formula as the label, in radians. The default of 122 gives
                ' -7.2 degrees, about -0.1257.
                value = CSng((-25 + ((300 - VScrollBar3.Value) / 300) * 30) * Degrees2Radians)
                XMLFile(index + 2) = SngToIEEE(value)
                Exit For
            End If
        Next

        ' The edited XMLFile is written out only here, so earlier edits stay in memory until this
        ' point.
        SaveXMLFile()

        BtnSavePatch.Hide()
        ' DatabaseDirty is not touched, because saving the patch does not store anything in
        ' HeadPsn.
        PatchDirty = False
    End Sub

    ''' <summary>
    ''' Writes the same XMLFile lines to every patch file found, for every mod in the list. One
    ''' patch file therefore serves all mods and cars.
    ''' </summary>
    Private Sub SaveXMLFile()
        Dim index As Integer
        Dim count As Integer
        'savings the settings to the patch files in the modphysics directories and GPL secrets directory (if specified)
        Dim strExeFilePath As String = Application.StartupPath
        ' The program folder is expected to sit beside the mods folder, so paths are built from
        ' its parent.
        Dim DirectoryName As String = Directory.GetParent(strExeFilePath).FullName 'This is the directory containing the mods and GPLSecrets directories.
        Dim FileName As String
        Dim SaveState As Boolean = False
        Dim XMLFileName As String = "77E Head Movement v3.0.xml"
        MessageBox.Show("GPL Will Use The New Settings Including The Currently Displayed Cockpit Viewpoint Position And Angles For All Mods And Cars.", "", _
        MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)

        'save the XMLFile to the mod physics directories
        For count = 0 To NumOfMods - 1
            FileName = DirectoryName & "\mods\GEM+\" & PhysicsDirectoryNames(count) & "\" & XMLFileName
            ' Existing files are overwritten, and a missing file is skipped rather than created.
            ' As a result, only directories that already hold the patch receive it.
            If File.Exists(FileName) Then
                ' StreamWriter with only a path replaces the file's contents.
                Dim XMLFileOut As New StreamWriter(FileName)
                For index = 0 To XMLFile.GetUpperBound(0)
                    XMLFileOut.WriteLine(XMLFile(index))
                Next
                XMLFileOut.Close()
                XMLFileOut.Dispose()
                SaveState = True
            End If
        Next

        'save the XMLFile to the mod physic options directories
        For count = 0 To NumOfMods - 1
            ' A second possible location per mod, handled the same way.
            FileName = DirectoryName & "\mods\GEM+\" & PhysicsDirectoryNames(count) & "\options\" & XMLFileName
            If File.Exists(FileName) Then
                Dim XMLFileOut As New StreamWriter(FileName)
                For index = 0 To XMLFile.GetUpperBound(0)
                    XMLFileOut.WriteLine(XMLFile(index))
                Next
                XMLFileOut.Close()
                XMLFileOut.Dispose()
                SaveState = True
            End If
        Next

        'save the XMLFile to the options directory in the gpl secrets directory
        FileName = GPLSecretsPath & "\GEM+\Options\" & XMLFileName
        ' Uses the folder from the first-run dialog or the settings file.
        If File.Exists(FileName) Then
            Dim XMLFileOut As New StreamWriter(FileName)
            For index = 0 To XMLFile.GetUpperBound(0)
                XMLFileOut.WriteLine(XMLFile(index))
            Next
            XMLFileOut.Close()
            XMLFileOut.Dispose()
            SaveState = True
        End If

        ' SaveState is set by any successful write, so this warning appears only when no location
        ' held a patch file.
        If SaveState = False Then
            MessageBox.Show("A 77E Head Movement Patch File Was Not Found In Any Mod Physics Or GPL Secrets Directory.", "", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Returns a tab followed by the eight hex digits of the value's four bytes, in the order
    ''' BitConverter.GetBytes gives them. For example, 0.5 on a little-endian machine gives bytes
    ''' 00-00-00-3F, which becomes "0000003F".
    ''' </summary>
    Private Function SngToIEEE(ByVal SngValue As Single) As String
        Dim str As String
        Dim OutStr As String

        str = BitConverter.ToString(BitConverter.GetBytes(SngValue))
        ' BitConverter.ToString separates the byte pairs with dashes. Taking two characters at
        ' positions 1, 4, 7 and 10 drops the dashes.
        OutStr = Mid(str, 1, 2) & Mid(str, 4, 2) & Mid(str, 7, 2) & Mid(str, 10, 2)
        OutStr = vbTab & OutStr
        Return (OutStr)
    End Function

    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        rs.ResizeAllControls(Me)
    End Sub

    'Save to the ini file and quit
    Private Sub Form_Exit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        'Are you sure that you want to exit dialog box
        If PatchDirty Then
            ' Cancelling the close here stops it before the settings file is rewritten.
            If MessageBox.Show("You Have Unsaved PATCH Changes Pending.  Do You Still Want To Exit?", "", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'save the settings.ini file
        Dim strExeFilePath As String = Application.StartupPath
        ' Writes the settings in exactly the order Form_Load reads them. Adding or moving a line
        ' means changing both routines.
        Dim FileName As String = strExeFilePath & "\Head Movement Settings.ini"
        Dim file1 As New StreamWriter(FileName)
        Dim line As String
        Dim cntmod As Integer
        Dim cntcar As Integer
        ' Str puts a leading space before non-negative numbers, and ParseLine later cuts
        ' everything from the first tab.
        file1.WriteLine(Str(Me.Width) & vbTab & vbTab & ";window width in pixels")
        file1.WriteLine(Str(Me.Height) & vbTab & vbTab & ";window height in pixels")
        file1.WriteLine(GPLSecretsPath & vbTab & vbTab & ";GPLSecrets path")
        file1.WriteLine(Str(ModID) & vbTab & vbTab & ";last selected mod ID")
        file1.WriteLine(Str(CarID) & vbTab & vbTab & ";last selected car ID")
        ' These three lines carry no comment, matching Form_Load, which converts them without
        ' ParseLine.
        file1.WriteLine(Str(CheckBox1.Checked))
        file1.WriteLine(Str(CheckBox2.Checked))
        file1.WriteLine(Str(CheckBox3.Checked))
        file1.WriteLine(Str(HScrollBar1.Value) & vbTab & vbTab & ";cockpit viewpoint movement intensity")
        file1.WriteLine(Str(HScrollBar3.Value) & vbTab & vbTab & ";cockpit viewpoint turn strength")
        file1.WriteLine(Str(HScrollBar4.Value) & vbTab & vbTab & ";cockpit viewpoint turn speed")
        'Save new User Added Mods if they exist
        If NumOfMods > OrigNumOfMods Then
            ' The user mod block appears only when there are user mods. Form_Load tells the two
            ' layouts apart by the marker line.
            SaveAddedMods(file1)
        End If
        ' Marks the start of the head-position rows, whether or not a user mod block came first.
        file1.WriteLine("***Head Positions and Viewpoint Angles***")
        'write head positions and cockpit viewpoint angles
        For cntmod = 0 To (NumOfMods - 1)
            ' Writes MaxNumOfChassis rows per mod so the read loop in Form_Load stays in step.
            For cntcar = 0 To MaxNumOfChassis - 1
                ' Each row is six Str values joined by commas, for example " 40, 50, 40, 18, 25,
                ' 122". The leading spaces are accepted by CInt when read back.
                line = Str(HeadPsn(cntmod, cntcar, 0)) & "," & Str(HeadPsn(cntmod, cntcar, 1)) & "," & Str(HeadPsn(cntmod, cntcar, 2)) & "," & Str(HeadPsn(cntmod, cntcar, 3)) & "," & Str(HeadPsn(cntmod, cntcar, 4)) & "," & Str(HeadPsn(cntmod, cntcar, 5))
                file1.WriteLine(line)
            Next
        Next

        ' The file is closed before End stops the program.
        file1.Close()
        file1.Dispose()

        End
    End Sub

    ''' <summary>
    ''' Writes the user mod block that Form_Load reads: a count, then name, physics directory, car
    ''' count and car names for each mod from OrigNumOfMods up.
    ''' </summary>
    Private Sub SaveAddedMods(ByVal objfile)
        Dim cntMod As Integer
        Dim ToPos As Integer
        Dim cntCar As Integer

        objfile.writeline("***User Added Mods***")
        objfile.writeline(Str(NumOfMods - OrigNumOfMods) & vbTab & vbTab & ";number of user added mods")

        For cntMod = 0 To (NumOfMods - OrigNumOfMods - 1)
            objfile.writeline(ModNames(OrigNumOfMods + cntMod) & vbTab & vbTab & ";mod name " & Str(cntMod))
            objfile.writeline(PhysicsDirectoryNames(OrigNumOfMods + cntMod) & vbTab & vbTab & ";mod physics directory name " & Str(cntMod))
            ' CarNumbers already holds text, so it is written without Str. The same count sets how
            ' many car-name lines follow.
            objfile.writeline(CarNumbers(OrigNumOfMods + cntMod) & vbTab & vbTab & ";number of cars in mod " & Str(cntMod))
            ToPos = CarNumbers(OrigNumOfMods + cntMod) - 1
            For cntCar = 0 To ToPos
                objfile.writeline(ChassisNames(OrigNumOfMods + cntMod, cntCar) & vbTab & vbTab & ";car name " & Str(cntCar))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Enables or disables the sliders that belong to a check box, then marks the patch dirty. The
    ''' Click event is raised after the box has toggled, so CheckState is already the new state.
    ''' </summary>
    Private Sub CheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles CheckBox1.Click, CheckBox2.Click, CheckBox3.Click

        Dim MyCheckBox As CheckBox
        MyCheckBox = CType(sender, CheckBox)

        ' CheckBox1 has no controls of its own and falls through to Case Else.
        Select Case MyCheckBox.Name
            Case "CheckBox2"
                If MyCheckBox.CheckState = CheckState.Checked Then
                    Label1.Enabled = True
                    HScrollBar1.Enabled = True
                ElseIf MyCheckBox.CheckState = CheckState.Unchecked Then
                    Label1.Enabled = False
                    HScrollBar1.Enabled = False
                End If
            Case "CheckBox3"
                If MyCheckBox.CheckState = CheckState.Checked Then
                    Label12.Enabled = True
                    HScrollBar3.Enabled = True
                    Label13.Enabled = True
                    HScrollBar4.Enabled = True
                ElseIf MyCheckBox.CheckState = CheckState.Unchecked Then
                    Label12.Enabled = False
                    HScrollBar3.Enabled = False
                    Label13.Enabled = False
                    HScrollBar4.Enabled = False
                End If
            Case Else

        End Select
        BtnSavePatch.Show()
        ' A check box change affects only the patch, not the viewpoint database, so DatabaseDirty is
        ' left alone.
        PatchDirty = True
    End Sub

    ''' <summary>
    ''' Refreshes the label of the slider that scrolled, with the same formulas used when a car is
    ''' loaded.
    ''' </summary>
    Private Sub HScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) _
    Handles HScrollBar1.Scroll, HScrollBar2.Scroll, HScrollBar3.Scroll, HScrollBar4.Scroll, HScrollBar5.Scroll, HScrollBar6.Scroll
        Dim MyControl As HScrollBar
        MyControl = CType(sender, HScrollBar)

        Select Case MyControl.Name
            Case "HScrollBar1"
                'cockpit viewpoint movement intensity
                Label1.Text = "Intensity: " & Str(MyControl.Value) & "%"
            Case "HScrollBar2"
                'cockpit viewpoint left/right
                Label4.Text = "Left/Right: " & Str(-50 + MyControl.Value)
            Case "HScrollBar3"
                'cockpit viewpoint turn strength 
                Label12.Text = "Strength: " & Str(MyControl.Value) & "%"
            Case "HScrollBar4"
                'cockpit viewpoint turn speed 
                Label13.Text = "Speed: " & Str(MyControl.Value) & "%"
            Case "HScrollBar5"
                'cockpit viewpoint look left/right
                Label15.Text = "Look Left/Right: " & Str(Math.Round(((MyControl.Value / 100) * MaxLookAngle), 0))
            Case "HScrollBar6"
                'cockpit viewpoint field of view
                Label16.Text = "FOV: " & Str(60 + (HScrollBar6.Value / 50) * 50)
        End Select
        BtnSavePatch.Show()
        ' A slider change is pending both for the database (DatabaseDirty) and for the patch
        ' (PatchDirty).
        DatabaseDirty = True
        PatchDirty = True
    End Sub

    ''' <summary>
    ''' Vertical sliders use the same pattern as HScrollBar_Scroll.
    ''' </summary>
    Private Sub VScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) _
    Handles VScrollBar1.Scroll, VScrollBar2.Scroll, VScrollBar3.Scroll

        Dim MyControl As VScrollBar
        MyControl = CType(sender, VScrollBar)

        Select Case MyControl.Name
            Case "VScrollBar1"
                'cockpit viewpoint fore/aft
                Label2.Text = "Fore/Aft: " & Str(50 - MyControl.Value)
            Case "VScrollBar2"
                'cockpit viewpoint up/down
                Label3.Text = "Up/Down: " & Str(50 - MyControl.Value)
            Case "VScrollBar3"
                Dim VerticalTilt As Single
                VerticalTilt = Math.Round(-25 + ((300 - MyControl.Value) / 300) * 30, 1)
                Label14.Text = "Vertical Tilt: " & VerticalTilt
        End Select
        BtnSavePatch.Show()
        DatabaseDirty = True
        PatchDirty = True
    End Sub

    ''' <summary>
    ''' Database tab buttons. Three copy the six viewpoint sliders into HeadPsn with a different
    ''' reach, and BtnRevert resets the selected car.
    ''' </summary>
    Private Sub BtnViewpointSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles BtnSaveCar.Click, BtnSaveCars.Click, BtnSaveMods.Click, BtnRevert.Click
        'Handle all button clicks on the Cockpit Viewpoint DATABASE tab 

        Dim MyControl As Button
        Dim ID As Integer
        Dim CarIdx As Integer
        MyControl = CType(sender, Button)

        'Save the movement psn and glance veiwpoint angles to the database
        Select Case MyControl.Name
            Case "BtnSaveCar"
                HeadPsn(ModID, CarID, 0) = VScrollBar1.Value
                HeadPsn(ModID, CarID, 1) = HScrollBar2.Value
                HeadPsn(ModID, CarID, 2) = VScrollBar2.Value
                HeadPsn(ModID, CarID, 3) = HScrollBar6.Value
                HeadPsn(ModID, CarID, 4) = HScrollBar5.Value
                HeadPsn(ModID, CarID, 5) = VScrollBar3.Value

                ' Storing into the database clears only DatabaseDirty. The patch still needs Save
                ' To Patch.
                DatabaseDirty = False
            Case "BtnSaveCars"
                'copy movement psn and glance veiwpoint angles to all cars in the selected mod
                For CarIdx = 0 To CarNumbers(ModID) - 1
                    HeadPsn(ModID, CarIdx, 0) = VScrollBar1.Value
                    HeadPsn(ModID, CarIdx, 1) = HScrollBar2.Value
                    HeadPsn(ModID, CarIdx, 2) = VScrollBar2.Value
                    HeadPsn(ModID, CarIdx, 3) = HScrollBar6.Value
                    HeadPsn(ModID, CarIdx, 4) = HScrollBar5.Value
                    HeadPsn(ModID, CarIdx, 5) = VScrollBar3.Value
                Next
                DatabaseDirty = False
            Case "BtnSaveMods"
                'copy movement psn and glance veiwpoint angles to all cars in all mods
                For ID = 0 To NumOfMods - 1
                    For CarIdx = 0 To CarNumbers(ID) - 1
                        HeadPsn(ID, CarIdx, 0) = VScrollBar1.Value
                        HeadPsn(ID, CarIdx, 1) = HScrollBar2.Value
                        HeadPsn(ID, CarIdx, 2) = VScrollBar2.Value
                        HeadPsn(ID, CarIdx, 3) = HScrollBar6.Value
                        HeadPsn(ID, CarIdx, 4) = HScrollBar5.Value
                        HeadPsn(ID, CarIdx, 5) = VScrollBar3.Value
                    Next
                Next
                DatabaseDirty = False
            Case "BtnRevert"
                'Revert To Default (77E) Values
                HeadPsn(ModID, CarID, 0) = 40
                HeadPsn(ModID, CarID, 1) = 50
                HeadPsn(ModID, CarID, 2) = 40
                HeadPsn(ModID, CarID, 3) = 18
                HeadPsn(ModID, CarID, 4) = 25
                HeadPsn(ModID, CarID, 5) = 122

                ' Setting the sliders in code raises no Scroll event, so the labels are rebuilt
                ' explicitly below.
                VScrollBar1.Value = HeadPsn(ModID, CarID, 0)
                HScrollBar2.Value = HeadPsn(ModID, CarID, 1)
                VScrollBar2.Value = HeadPsn(ModID, CarID, 2)
                HScrollBar6.Value = HeadPsn(ModID, CarID, 3)
                HScrollBar5.Value = HeadPsn(ModID, CarID, 4)
                VScrollBar3.Value = HeadPsn(ModID, CarID, 5)
                Label2.Text = "Fore/Aft: " & Str(50 - VScrollBar1.Value)
                Label3.Text = "Up/Down: " & Str(50 - VScrollBar2.Value)
                Label4.Text = "Left/Right: " & Str(-50 + HScrollBar2.Value)
                Label16.Text = "FOV: " & Str(60 + (HScrollBar6.Value / 50) * 50)
                Label15.Text = "Look Left/Right: " & Str(Math.Round(((HScrollBar5.Value / 100) * MaxLookAngle), 0))
                Dim VerticalTilt As Single
                VerticalTilt = Math.Round((-25 + ((300 - VScrollBar3.Value) / 300) * 30), 1)
                Label14.Text = "Vertical Tilt: " & VerticalTilt
                BtnSavePatch.Show()
                DatabaseDirty = False
                ' The sliders now differ from what the patch last received, so the patch is marked
                ' dirty even though the database is saved.
                PatchDirty = True
        End Select
    End Sub

    ''' <summary>
    ''' The Deselecting event fires while the old tab is still selected, so SelectedIndex names the
    ''' tab being left.
    ''' </summary>
    Private Sub TabControl_Exit(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Deselecting
        'Are you sure that you want to leave dialog box
        '3rd TabPage is 2 (0 based index)
        'Cockpit Viewpoint Movement DATABASE Tab
        If (TabControl1.SelectedIndex = 2) And DatabaseDirty Then
            ' Choosing No sets e.Cancel, which keeps the user on the database tab.
            If MessageBox.Show("You Have Unsaved Cockpit Viewpoint Position DATABASE Changes Pending.  Do You Still Want To Leave?", "", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            Else
                ' Leaving anyway clears the flag. The unsaved slider values stay on screen but are
                ' not stored in HeadPsn.
                DatabaseDirty = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Folder names that SaveXMLFile joins into each mod's patch paths.
    ''' </summary>
    Private Sub InitModPhysicsDirectoryNames()
        PhysicsDirectoryNames(GPL55) = "gpl55"
        PhysicsDirectoryNames(GPL65) = "gpl65"
        PhysicsDirectoryNames(GPL66) = "gpl66"
        PhysicsDirectoryNames(GPL67) = "gpl67"
        PhysicsDirectoryNames(GPL69) = "gpl69"
        PhysicsDirectoryNames(GPL69Ex) = "69 extra"
        PhysicsDirectoryNames(GPL67F2) = "gplF2"
        PhysicsDirectoryNames(GPLSC) = "gplSC"
        PhysicsDirectoryNames(GPL66CA) = "canm66"
        PhysicsDirectoryNames(GPL71CA) = "canm71"
        PhysicsDirectoryNames(GPLLoG) = "gplLoG"
    End Sub

    ''' <summary>
    ''' Each count must equal the number of names InitCarNames sets for that mod. UpdateCarComboBox
    ''' lists exactly that many entries.
    ''' </summary>
    Private Sub InitModCarNumbers()
        CarNumbers(GPL55) = 8
        CarNumbers(GPL65) = 7
        CarNumbers(GPL66) = 16
        CarNumbers(GPL67) = 7
        CarNumbers(GPL69) = 7
        CarNumbers(GPL69Ex) = 15
        CarNumbers(GPL67F2) = 12
        CarNumbers(GPLSC) = 10
        CarNumbers(GPL66CA) = 10
        CarNumbers(GPL71CA) = 8
        CarNumbers(GPLLoG) = 10
        CarNumbers(GPL2020Demo) = 10
    End Sub

    ''' <summary>
    ''' Names shown in both mod combo boxes, at list positions equal to the mod IDs.
    ''' </summary>
    Private Sub InitModNames()
        ModNames(GPL55) = "1955 F1"
        ModNames(GPL65) = "1965 F1"
        ModNames(GPL66) = "1966 F1"
        ModNames(GPL67) = "1967 F1"
        ModNames(GPL69) = "1969 F1"
        ModNames(GPL69Ex) = "1969 F1 Extra"
        ModNames(GPL67F2) = "1967 F2"
        ModNames(GPLSC) = "1967 Sports Cars Extra"
        ModNames(GPL66CA) = "1966 CanAm"
        ModNames(GPL71CA) = "1971 CanAm"
        ModNames(GPLLoG) = "Legends of GPL"
        ModNames(GPL2020Demo) = "2020 Demo"
    End Sub

    ''' <summary>
    ''' Fills car names for each built-in mod ID, from 0 through GPL2020Demo.
    ''' </summary>
    Private Sub InitCarNames()
        Dim [mod] As Integer
        For [mod] = 0 To GPL2020Demo
            Select Case [mod]
                Case GPL55
                    'define 1955 F1 chassis
                    ChassisNames([mod], 0) = "Vanwall VW55-Alta S4"
                    ChassisNames([mod], 1) = "Gordini T16-Gordini S6"
                    ChassisNames([mod], 2) = "Connaught Type B-Connaught S4"
                    ChassisNames([mod], 3) = "Maserati 250F-Maserati S6"
                    ChassisNames([mod], 4) = "Ferrari 555 Super Squalo-Ferrari S4"
                    ChassisNames([mod], 5) = "Lancia D50-Lancia V8"
                    ChassisNames([mod], 6) = "Mercedes W196-Mercedes S8"
                    ChassisNames([mod], 7) = "Mercedes W196SL-Mercedes S8"
                Case GPL65
                    'define 1965 F1 chassis
                    ChassisNames([mod], 0) = "Brabham BT11-Climax V8"
                    ChassisNames([mod], 1) = "BRM P261-BRM V8"
                    ChassisNames([mod], 2) = "Cooper T77-Climax V8"
                    ChassisNames([mod], 3) = "Brabham BT7-Climax V8"
                    ChassisNames([mod], 4) = "Ferrari 1512-Ferrari V12"
                    ChassisNames([mod], 5) = "Lotus 33-Climax V8"
                    ChassisNames([mod], 6) = "Honda RA272-Honda V12"
                Case GPL66
                    'define 1966 F1 chassis
                    ChassisNames([mod], 0) = "Brabham BT19-Repco V8 3.0L"
                    ChassisNames([mod], 1) = "Brabham BT11-Climax S4 2.5L"
                    ChassisNames([mod], 2) = "Brabham BT11-Climax S4 2.7L"
                    ChassisNames([mod], 3) = "Brabham BT11-BRM V8 1.9L"
                    ChassisNames([mod], 4) = "BRM P83-BRM H16 3.0L"
                    ChassisNames([mod], 5) = "BRM P261-BRM V8 2.1L"
                    ChassisNames([mod], 6) = "Cooper T81-Maserati V12 3.0L"
                    ChassisNames([mod], 7) = "Eagle AAR102-Weslake V12 3.0L"
                    ChassisNames([mod], 8) = "Eagle AAR101-Climax S4 2.7L"
                    ChassisNames([mod], 9) = "Ferrari 312-Ferrari V12 3.0L"
                    ChassisNames([mod], 10) = "Ferrari 246-Ferrari V6 2.4L"
                    ChassisNames([mod], 11) = "Honda RA273-Honda V12 3.0L"
                    ChassisNames([mod], 12) = "Lotus 43-BRM H16 3.0L"
                    ChassisNames([mod], 13) = "Lotus 33-Climax V8 2.0L"
                    ChassisNames([mod], 14) = "Lotus 33-BRM V8 1.9L"
                    ChassisNames([mod], 15) = "McLaren M2B-Ford V8 3.0L"
                Case GPL67
                    'define 1967 F1 chassis
                    ChassisNames([mod], 0) = "Brabham BT24-Repco V8"
                    ChassisNames([mod], 1) = "BRM P115-BRM H16"
                    ChassisNames([mod], 2) = "Cooper T81-Maserati V12"
                    ChassisNames([mod], 3) = "Eagle AAR103-Weslake V12"
                    ChassisNames([mod], 4) = "Ferrari 312-Ferrari V12"
                    ChassisNames([mod], 5) = "Lotus 49-Ford V8 DFV"
                    ChassisNames([mod], 6) = "Honda RA300-Honda V12"
                Case GPL69
                    'define 1969 F1 chassis
                    ChassisNames([mod], 0) = "Brabham BT26A-Ford V8 DFV"
                    ChassisNames([mod], 1) = "BRM P139-BRM V12"
                    ChassisNames([mod], 2) = "Lotus 63-Ford V8 DFV"
                    ChassisNames([mod], 3) = "McLaren M7-Ford V8 DFV"
                    ChassisNames([mod], 4) = "Ferrari 312--Ferrari V12"
                    ChassisNames([mod], 5) = "Lotus 49B-Ford V8 DFV"
                    ChassisNames([mod], 6) = "Matra MS80-Ford V8 DFV"
                Case GPL69Ex
                    'define 1969 F1 Extra chassis
                    ChassisNames([mod], 0) = "Brabham BT26A-Ford V8 DFV"
                    ChassisNames([mod], 1) = "BRM P126/138/139-BRM V12"
                    ChassisNames([mod], 2) = "Lotus 63-Ford V8 2.8 L"
                    ChassisNames([mod], 3) = "McLaren M7-Ford V8 DFV"
                    ChassisNames([mod], 4) = "Ferrari 312--Ferrari V12"
                    ChassisNames([mod], 5) = "Lotus 49B-Ford V8 DFV"
                    ChassisNames([mod], 6) = "Matra MS80-Ford V8 DFV"
                    ChassisNames([mod], 7) = "Lotus 49-Ford V8 DFV"
                    ChassisNames([mod], 8) = "Matra MS84-Ford V8 2.8L"
                    ChassisNames([mod], 9) = "Matra MS10-Ford V8 DFV"
                    ChassisNames([mod], 10) = "Brabham BT20-Repco V8"
                    ChassisNames([mod], 11) = "Brabham BT24-Repco V8"
                    ChassisNames([mod], 12) = "Cooper T86B-Maserati V12"
                    ChassisNames([mod], 13) = "Eagle AAR101-Climax S4 2.75L"
                    ChassisNames([mod], 14) = "McLaren M9A-Ford V8 2.8L"
                Case GPL67F2
                    'define 1967 F2 chassis
                    ChassisNames([mod], 0) = "Brabham BT23-Ford FVA"
                    ChassisNames([mod], 1) = "Lola T100-Ford FVA"
                    ChassisNames([mod], 2) = "Lola T100-BMW"
                    ChassisNames([mod], 3) = "McLaren M4A-Ford FVA"
                    ChassisNames([mod], 4) = "Ferrari 166--Ferrari V6"
                    ChassisNames([mod], 5) = "Lotus 48-Ford FVA"
                    ChassisNames([mod], 6) = "Matra MS5-Ford FVA"
                    ChassisNames([mod], 7) = "Cooper T84-Ford FVA"
                    ChassisNames([mod], 8) = "Lotus 41B-Ford FVA"
                    ChassisNames([mod], 9) = "Brabham BT14-Ford 1.56L LF"
                    ChassisNames([mod], 10) = "Protos 16-Ford FVA"
                    ChassisNames([mod], 11) = "Matra MS7-Ford FVA"
                Case GPLSC
                    'define 1967 Sports Cars Extra chassis
                    ChassisNames([mod], 0) = "Ford MkIIB-Ford V8 7.0L"
                    ChassisNames([mod], 1) = "Chaparral 2D-Chevrolet V8 7.0L"
                    ChassisNames([mod], 2) = "Lola T70 MkIII-Chevrolet V8 5.4L"
                    ChassisNames([mod], 3) = "Chaparral 2F-Chevrolet V8 7.0L"
                    ChassisNames([mod], 4) = "Ferrari 330/P4-Ferrari V12 4.0L"
                    ChassisNames([mod], 5) = "Ford MkIV-Ford V8 7.0L"
                    ChassisNames([mod], 6) = "Mirage M1-Ford V8 5.7L"
                    ChassisNames([mod], 7) = "Ford MkI-Ford V8 4.7L"
                    ChassisNames([mod], 8) = "Porsche 910-Porsche F8 2.2L"
                    ChassisNames([mod], 9) = "Alfa Romeo T33-Alfa Romeo 2.0L"
                Case GPL66CA
                    'define 1966 CanAm chassis
                    ChassisNames([mod], 0) = "Chaparral 2E-Chev V8 5.4L"
                    ChassisNames([mod], 1) = "Huffaker Genie-Chev V8 4.2L"
                    ChassisNames([mod], 2) = "Lola T70 MkII-Chev V8 5.5L"
                    ChassisNames([mod], 3) = "Lola T70 MkII-Chev V8 5.9L"
                    ChassisNames([mod], 4) = "Lola T70 MkII-Ford V8 5.0L"
                    ChassisNames([mod], 5) = "Lola T70 MkII-Ford V8 7.0L"
                    ChassisNames([mod], 6) = "McLaren Elva MkI-Olds V8 4.4L"
                    ChassisNames([mod], 7) = "McLaren M1B-Chev V8 5.5L"
                    ChassisNames([mod], 8) = "McLaren M1B-Chev V8 5.9L"
                    ChassisNames([mod], 9) = "McLaren M1B-Ford V8 4.7L"
                Case GPL71CA
                    'define 1971 CanAm chassis 
                    ChassisNames([mod], 0) = "McLaren M8B/C/E-Chev V8 7.6L"
                    ChassisNames([mod], 1) = "McLaren M8D-Chev V8 7.6L"
                    ChassisNames([mod], 2) = "Lola T260-Chev V8 7.9L"
                    ChassisNames([mod], 3) = "Lola T222-Chev V8 7.6L"
                    ChassisNames([mod], 4) = "Ferrari 712M-Ferrari V12 6.9L"
                    ChassisNames([mod], 5) = "McLaren M8F-Chev V8 8.1L"
                    ChassisNames([mod], 6) = "Porsche 917/10-Porsche F12 5.0L"
                    ChassisNames([mod], 7) = "Shadow MkII-Chev V8 7.6L"
                ' Both IDs share one car list, and CarNumbers gives each of them 10 cars.
                Case GPLLoG, GPL2020Demo
                    'define Legends of GPL chassis 
                    ChassisNames([mod], 0) = "Mercedes W196 2.5L"
                    ChassisNames([mod], 1) = "Lotus 33 Coventry Climax 1.6L"
                    ChassisNames([mod], 2) = "Brabham BT19 Repco 3.0L"
                    ChassisNames([mod], 3) = "Lola T70 MkII Chev 359ci"
                    ChassisNames([mod], 4) = "Brabham BT24 Repco 3.0L"
                    ChassisNames([mod], 5) = "Lotus 49 Ford Cosworth 3.0L"
                    ChassisNames([mod], 6) = "Matra MS5 Ford Cosworth 1.6L"
                    ChassisNames([mod], 7) = "Ferrari 330/P4 4.0L"
                    ChassisNames([mod], 8) = "Matra MS80 Ford Cosworth 3.0L"
                    ChassisNames([mod], 9) = "McLaren M8F Chev 495ci"
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Adds a mod from three text boxes. TextBox2 is the name, TextBox3 the physics directory, and
    ''' TextBox5 holds one car per line.
    ''' </summary>
    Private Sub ModAddButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModAdd.Click
        Dim carcount As Integer
        Dim Caridx As Integer
        Dim stringArray(0) As String

        ' NumOfMods can never exceed MaxNumOfMods, which sizes the arrays.
        If NumOfMods = MaxNumOfMods Then
            MessageBox.Show("You Cannot Add Another Mod.  The Limit Is 18.", "", _
            MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        Else
            ' Every line counts toward the limit, empty ones included.
            stringArray = TextBox5.Lines
            If TextBox5.Lines.Length > MaxNumOfChassis Then
                MessageBox.Show("You Cannot Add Another Car To This Mod.  The Limit Is 31.", "", _
                MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Else
                NumOfMods += 1
                ModNames(NumOfMods - 1) = TextBox2.Text
                PhysicsDirectoryNames(NumOfMods - 1) = TextBox3.Text
                For carcount = 0 To stringArray.Length - 1
                    ' A string compared with Nothing is treated as an empty string, so copying
                    ' stops at the first empty line.
                    If stringArray(carcount) = Nothing Then
                        Exit For
                    End If
                    ChassisNames(NumOfMods - 1, carcount) = stringArray(carcount)
                Next
                ' carcount is the number of names copied, whether the loop stopped at an empty
                ' line or ran out. For example, lines "A", "B", "" and lines "A", "B" both give 2,
                ' and an empty text box gives 0.
                CarNumbers(NumOfMods - 1) = carcount
                ' Only the new mod's real cars get default viewpoints.
                For Caridx = 0 To carcount - 1
                    HeadPsn(NumOfMods - 1, Caridx, 0) = 40
                    HeadPsn(NumOfMods - 1, Caridx, 1) = 50
                    HeadPsn(NumOfMods - 1, Caridx, 2) = 40
                    HeadPsn(NumOfMods - 1, Caridx, 3) = 18
                    HeadPsn(NumOfMods - 1, Caridx, 4) = 25
                    HeadPsn(NumOfMods - 1, Caridx, 5) = 122
                Next
                ' All three lists are rebuilt so the new mod appears at list position NumOfMods -
                ' 1. The current ModID selection is kept.
                InitModComboBox()
                UpdateCarComboBox()
                InitDeleteModComboBox()
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox5.Text = ""
            End If
        End If


    End Sub

    ''' <summary>
    ''' Clears the add-mod inputs without changing any mod data.
    ''' </summary>
    Private Sub ModAddCancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModAddCancel.Click
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox5.Text = ""
    End Sub

    ''' <summary>
    ''' Lists all mods in ID order, so list positions equal mod IDs in ModDeleteButton_Click.
    ''' </summary>
    Private Sub InitDeleteModComboBox()
        Dim id As Integer
        DeleteModComboBox.Items.Clear()
        For id = 0 To NumOfMods - 1
            DeleteModComboBox.Items.Add(ModNames(id))
        Next
        ' Starts on mod 0, a built-in mod, which the delete button refuses.
        DeleteModComboBox.SelectedIndex = 0
        DeleteModComboBox.SelectedText = DeleteModComboBox.SelectedItem
    End Sub

    ''' <summary>
    ''' Removes a user mod by shifting every later mod down one ID across all the parallel arrays,
    ''' then resets the selection to mod 0, car 0.
    ''' </summary>
    Private Sub ModDeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModDelete.Click
        ' These locals hide the fields of the same names, so the fields are reached through Me at
        ' the end.
        Dim ModID As Integer
        Dim CarID As Integer
        Dim ID As Integer
        Dim LastModID As Integer
        Dim DeleteConfirm As DialogResult

        'Can only delete a user added mod
        If DeleteModComboBox.SelectedIndex <= GPL2020Demo Then
            ' IDs up to GPL2020Demo are built-in mods, and only IDs from OrigNumOfMods up can be
            ' removed.
            MessageBox.Show("You Cannot Delete One Of The Original Mods.", _
            "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'Confirm Mod Delete
        DeleteConfirm = MessageBox.Show("Are You Sure You Want To Delete This Mod?", "", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If DeleteConfirm = DialogResult.No Then
            Exit Sub
        End If

        ' Reducing NumOfMods drops the old last slot from every later loop. That slot keeps its
        ' data when earlier mods were shifted down over it.
        NumOfMods = NumOfMods - 1
        ModID = DeleteModComboBox.SelectedIndex
        ' Read from the combo box, which still holds the old count, because NumOfMods has already
        ' been reduced. For example, with 14 mods, deleting ID 12 gives LastModID = 13, and ID 13
        ' moves to ID 12.
        LastModID = DeleteModComboBox.Items.Count - 1
        ' Each array follows the same pattern: shift the later mods down, or blank the slot when
        ' the deleted mod is the last one.
        If ModID < LastModID Then 'If it is not the last item in the list
            For ID = ModID To LastModID - 1 'Don't copy the last item into the current item
                ModNames(ID) = ModNames(ID + 1)
            Next
        Else 'If it is the last item in the list
            ModNames(ModID) = ""
        End If

        If ModID < LastModID Then 'If it is not the last item in the list
            For ID = ModID To LastModID - 1
                ' The copy count comes from CarNumbers(ID + 1), the source mod's count, which is
                ' still unshifted at this point.
                For CarID = 0 To CarNumbers(ID + 1) - 1
                    ChassisNames(ID, CarID) = ChassisNames(ID + 1, CarID)
                Next
            Next
        Else 'If it is the last item in the list
            For CarID = 0 To CarNumbers(ModID) - 1
                ChassisNames(ModID, CarID) = ""
            Next
        End If

        If ModID < LastModID Then 'If it is not the last item in the list
            For ID = ModID To LastModID - 1 'Don't copy the last item into the current item
                PhysicsDirectoryNames(ID) = PhysicsDirectoryNames(ID + 1)
            Next
        Else 'If it is the last item in the list
            PhysicsDirectoryNames(ModID) = ""
        End If

        If ModID < LastModID Then 'If it is not the last item in the list
            For ID = ModID To LastModID - 1 'Don't copy the last item into the current item
                For CarID = 0 To CarNumbers(ID + 1) - 1
                    HeadPsn(ID, CarID, 0) = HeadPsn(ID + 1, CarID, 0)
                    HeadPsn(ID, CarID, 1) = HeadPsn(ID + 1, CarID, 1)
                    HeadPsn(ID, CarID, 2) = HeadPsn(ID + 1, CarID, 2)
                    HeadPsn(ID, CarID, 3) = HeadPsn(ID + 1, CarID, 3)
                    HeadPsn(ID, CarID, 4) = HeadPsn(ID + 1, CarID, 4)
                    HeadPsn(ID, CarID, 5) = HeadPsn(ID + 1, CarID, 5)
                Next
            Next
        Else 'If it is the last item in the list
            For CarID = 0 To CarNumbers(ModID) - 1
                HeadPsn(ModID, CarID, 0) = 0
                HeadPsn(ModID, CarID, 1) = 0
                HeadPsn(ModID, CarID, 2) = 0
                HeadPsn(ModID, CarID, 3) = 0
                HeadPsn(ModID, CarID, 4) = 0
                HeadPsn(ModID, CarID, 5) = 0
            Next
        End If

        ' CarNumbers is shifted last because the ChassisNames and HeadPsn loops above need the
        ' unshifted counts.
        If ModID < LastModID Then 'If it is not the last item in the list
            For ID = ModID To LastModID - 1 'Don't copy the last item into the current item
                CarNumbers(ID) = CarNumbers(ID + 1)
            Next
        Else 'If it is the last item in the list
            CarNumbers(ModID) = 0
        End If

        ' The deleted mod may have been the selected one, so the selection is reset before the
        ' lists are rebuilt.
        Me.ModID = 0
        Me.CarID = 0
        InitModComboBox()
        UpdateCarComboBox()
        InitDeleteModComboBox()
    End Sub

End Class
