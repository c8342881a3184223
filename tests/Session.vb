Imports System.Reflection

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

''' <summary>
''' Form1 started in this test program the way the program starts it. Application.StartupPath is
''' this program's folder, so the settings file and donor patch lie beside it and mods\ lies in its
''' parent. Each dialog the form shows is answered with the next of the given button texts, and its
''' message is kept in Dialogs.
''' </summary>
Public Class Session
    Implements IDisposable

    Public Shared ReadOnly ProgramFolder As String = Application.StartupPath
    Public Shared ReadOnly SettingsFile As String = Path.Combine(ProgramFolder, "Head Movement Settings.ini")
    Public Shared ReadOnly ModsFolder As String = Path.Combine(Directory.GetParent(ProgramFolder).FullName, "mods", "GEM+")
    Public Shared ReadOnly SecretsFolder As String = Path.Combine(Directory.GetParent(ProgramFolder).FullName, "GPLSecrets")
    Public Const PatchName As String = "77E Head Movement v3.0.xml"
    Public Const Marker As String = "***Head Positions and Viewpoint Angles***"
    Public Const Defaults As String = " 40, 50, 40, 18, 25, 122"
    Public Const Changed As String = " 20, 70, 30, 40, 50, 200"

    Public ReadOnly Form As New Form1
    Public ReadOnly Dialogs As New List(Of String)
    ReadOnly Answers As New Queue(Of String)
    ReadOnly Answered As New HashSet(Of Form)
    ReadOnly Answerer As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers() As String)
        For Each reply As String In answers
            Me.Answers.Enqueue(reply)
        Next
        AddHandler Answerer.Tick, AddressOf AnswerDialogs
        Answerer.Start()
        Form.Show()
    End Sub

    ' A dialog with no answer left gets its first button, and its message still shows in Dialogs.
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If dialog Is Form OrElse Not dialog.Modal OrElse Not Answered.Add(dialog) Then Continue For
            Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dialogs.Add(If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog))))
            Dim reply As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
            dialog.Controls.OfType(Of Button).First(Function(b) reply Is Nothing OrElse b.Text = reply).PerformClick()
        Next
    End Sub

    Public Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(Form.Controls.Find(name, True)(0), T)
    End Function

    Public Function Text(ByVal name As String) As String
        Return Find(Of Control)(name).Text
    End Function

    Public Sub ShowTab(ByVal index As Integer)
        Find(Of TabControl)("TabControl1").SelectedIndex = index
        Application.DoEvents()
    End Sub

    Public Sub Click(ByVal name As String)
        Find(Of Button)(name).PerformClick()
    End Sub

    ' A user's click on a check box: it toggles and raises Click.
    Public Sub Tick(ByVal name As String)
        GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of CheckBox)(name), {EventArgs.Empty})
    End Sub

    ' A user's move of a scroll bar: the value changes and Scroll is raised.
    Public Sub Scroll(ByVal name As String, ByVal value As Integer)
        Dim bar As ScrollBar = Find(Of ScrollBar)(name)
        bar.Value = value
        GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ScrollEventArgs(ScrollEventType.ThumbPosition, value)})
    End Sub

    Public Function Items(ByVal name As String) As String()
        Return Find(Of ComboBox)(name).Items.Cast(Of String).ToArray()
    End Function

    Public Sub Choose(ByVal name As String, ByVal index As Integer)
        Find(Of ComboBox)(name).SelectedIndex = index
    End Sub

    ' The six viewpoint scroll bars in HeadPsn order.
    Public Function Viewpoint() As String
        Return String.Join(",", {"VScrollBar1", "HScrollBar2", "VScrollBar2", "HScrollBar6", "HScrollBar5", "VScrollBar3"}.Select(Function(n) " " & Find(Of ScrollBar)(n).Value))
    End Function

    Public Function ViewpointLabels() As String()
        Return {"Label2", "Label4", "Label3", "Label16", "Label15", "Label14"}.Select(Function(n) Text(n)).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        Form.Dispose()
        ' Lets Mono send the window's removal to the X server before the next test starts.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A settings file as Form_Exit writes it: window 1210 x 500, intensity 30, strength 60 and
    ''' speed 70, exterior movement and turn on, cockpit movement off. Each user mod is given as
    ''' "name|physics directory|car|car...". The car carID of mod modID has the viewpoint
    ''' 20, 70, 30, 40, 50, 200; every other row has the defaults.
    ''' </summary>
    Public Shared Function SettingsText(ByVal secrets As String, ByVal modID As Integer, ByVal carID As Integer, ByVal marker As String, ByVal ParamArray userMods() As String) As String
        Dim lines As New List(Of String) From {" 1210" & vbTab & vbTab & ";window width in pixels", " 500", secrets & vbTab & vbTab & ";GPLSecrets path", " " & modID, " " & carID, "True", "False", "True", " 30", " 60", " 70"}
        If userMods.Length > 0 Then
            lines.Add("***User Added Mods***")
            lines.Add(" " & userMods.Length & vbTab & vbTab & ";number of user added mods")
            For Each userMod As String In userMods
                Dim parts() As String = userMod.Split("|"c)
                lines.AddRange({parts(0), parts(1), CStr(parts.Length - 2)})
                lines.AddRange(parts.Skip(2))
            Next
        End If
        lines.Add(marker)
        For modIndex As Integer = 0 To 11 + userMods.Length
            For car As Integer = 0 To 30
                lines.Add(If(modIndex = modID AndAlso car = carID, Changed, Defaults))
            Next
        Next
        Return String.Join(vbLf, lines) & vbLf
    End Function

    Public Shared Sub WriteSettings(ByVal text As String)
        File.WriteAllText(SettingsFile, text)
    End Sub

    ' Lays a copy of the donor patch into a folder below mods\GEM+\ and returns its path.
    Public Shared Function InstallPatch(ByVal folder As String) As String
        Directory.CreateDirectory(folder)
        Dim patch As String = Path.Combine(folder, PatchName)
        File.Copy(Path.Combine(ProgramFolder, PatchName), patch, True)
        Return patch
    End Function

    ' The value line two below the line that names the address.
    Public Shared Function ValueAt(ByVal patch As String, ByVal address As String) As String
        Dim lines() As String = File.ReadAllLines(patch)
        Return lines(Array.FindIndex(lines, Function(l) l.Contains(address)) + 2)
    End Function

    Public Shared Sub Clean()
        File.Delete(SettingsFile)
        For Each folder As String In {ModsFolder, SecretsFolder}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
    End Sub

End Class

''' <summary>
''' Tests that start Form1 in this program begin and end with no settings file and no game folders.
''' </summary>
Public MustInherit Class FormTests
    Implements IDisposable

    Protected Sub New()
        Session.Clean()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Session.Clean()
    End Sub

End Class
