''' <summary>
''' Keeps a form's controls in proportion to its client area. FindAllControls records the layout
''' once, and ResizeAllControls scales that recorded layout to the current client size.
''' </summary>
Public Class Resizer

    Private Structure ControlLayout
        Dim Location As Point
        Dim Size As Size
        Dim FontSize As Single
    End Structure

    Dim OrigClientSize As Size
    Dim Layouts As New Dictionary(Of Control, ControlLayout)

    Public Sub FindAllControls(ByVal frm As Form)
        OrigClientSize = frm.ClientSize
        Layouts.Clear()
        FindControls(frm)
    End Sub

    ' Records the controls on the parent and, through the tab control and its tab pages, on
    ' every container below it.
    Private Sub FindControls(ByVal parent As Control)
        Dim Layout As ControlLayout
        For Each ctl As Control In parent.Controls
            Layout.Location = ctl.Location
            Layout.Size = ctl.Size
            Layout.FontSize = ctl.Font.Size
            Layouts(ctl) = Layout
            FindControls(ctl)
        Next
    End Sub

    Public Sub ResizeAllControls(ByVal frm As Form)
        ' Resize is raised inside InitializeComponent, before anything is recorded. A minimized
        ' window has no client area to scale to.
        If Layouts.Count = 0 OrElse frm.ClientSize.Width = 0 OrElse frm.ClientSize.Height = 0 Then
            Exit Sub
        End If
        Dim XRatio As Single = frm.ClientSize.Width / OrigClientSize.Width
        Dim YRatio As Single = frm.ClientSize.Height / OrigClientSize.Height
        For Each entry As KeyValuePair(Of Control, ControlLayout) In Layouts
            Dim ctl As Control = entry.Key
            Dim Layout As ControlLayout = entry.Value
            ctl.Font = New Font(ctl.Font.FontFamily, Layout.FontSize * Math.Min(XRatio, YRatio), ctl.Font.Style, ctl.Font.Unit)
            ctl.Location = New Point(CInt(Layout.Location.X * XRatio), CInt(Layout.Location.Y * YRatio))
            ctl.Size = New Size(CInt(Layout.Size.Width * XRatio), CInt(Layout.Size.Height * YRatio))
        Next
    End Sub

End Class
