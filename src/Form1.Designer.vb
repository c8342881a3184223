<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.HScrollBar4 = New System.Windows.Forms.HScrollBar
        Me.Label13 = New System.Windows.Forms.Label
        Me.HScrollBar3 = New System.Windows.Forms.HScrollBar
        Me.Label12 = New System.Windows.Forms.Label
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label16 = New System.Windows.Forms.Label
        Me.HScrollBar6 = New System.Windows.Forms.HScrollBar
        Me.Label15 = New System.Windows.Forms.Label
        Me.HScrollBar5 = New System.Windows.Forms.HScrollBar
        Me.Label14 = New System.Windows.Forms.Label
        Me.VScrollBar3 = New System.Windows.Forms.VScrollBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.CarComboBox = New System.Windows.Forms.ComboBox
        Me.ModComboBox = New System.Windows.Forms.ComboBox
        Me.BtnRevert = New System.Windows.Forms.Button
        Me.BtnSaveMods = New System.Windows.Forms.Button
        Me.BtnSaveCars = New System.Windows.Forms.Button
        Me.BtnSaveCar = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar
        Me.VScrollBar2 = New System.Windows.Forms.VScrollBar
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.btnModAddCancel = New System.Windows.Forms.Button
        Me.btnModAdd = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.btnModDelete = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.DeleteModComboBox = New System.Windows.Forms.ComboBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.BtnSavePatch = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1025, 442)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 31)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1017, 407)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Exterior View Head Movement"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(43, 36)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(458, 28)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "Exterior View Head Movement (Bobble Head)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TabPage2.Controls.Add(Me.HScrollBar4)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.HScrollBar3)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.CheckBox3)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.HScrollBar1)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 31)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1017, 407)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Cockpit Viewpoint Movement"
        '
        'HScrollBar4
        '
        Me.HScrollBar4.Location = New System.Drawing.Point(43, 359)
        Me.HScrollBar4.Maximum = 109
        Me.HScrollBar4.Name = "HScrollBar4"
        Me.HScrollBar4.Size = New System.Drawing.Size(573, 24)
        Me.HScrollBar4.TabIndex = 7
        Me.HScrollBar4.Value = 50
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(233, 307)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(191, 24)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Speed"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HScrollBar3
        '
        Me.HScrollBar3.Location = New System.Drawing.Point(43, 262)
        Me.HScrollBar3.Maximum = 109
        Me.HScrollBar3.Name = "HScrollBar3"
        Me.HScrollBar3.Size = New System.Drawing.Size(573, 24)
        Me.HScrollBar3.TabIndex = 5
        Me.HScrollBar3.Value = 50
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(233, 220)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(191, 24)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Strength"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(43, 178)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(335, 28)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "Cockpit Viewpoint Turn (Glance)"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(233, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Intensity"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(43, 130)
        Me.HScrollBar1.Maximum = 109
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(573, 24)
        Me.HScrollBar1.TabIndex = 1
        Me.HScrollBar1.Value = 50
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(43, 36)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(302, 28)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "Cockpit Viewpoint Movement"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.HScrollBar6)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.HScrollBar5)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.VScrollBar3)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.CarComboBox)
        Me.TabPage3.Controls.Add(Me.ModComboBox)
        Me.TabPage3.Controls.Add(Me.BtnRevert)
        Me.TabPage3.Controls.Add(Me.BtnSaveMods)
        Me.TabPage3.Controls.Add(Me.BtnSaveCars)
        Me.TabPage3.Controls.Add(Me.BtnSaveCar)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.HScrollBar2)
        Me.TabPage3.Controls.Add(Me.VScrollBar2)
        Me.TabPage3.Controls.Add(Me.VScrollBar1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 31)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1017, 407)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Cockpit Viewpoint Psn/Angles"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(645, 210)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(129, 24)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "FOV"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HScrollBar6
        '
        Me.HScrollBar6.Location = New System.Drawing.Point(649, 253)
        Me.HScrollBar6.Maximum = 59
        Me.HScrollBar6.Name = "HScrollBar6"
        Me.HScrollBar6.Size = New System.Drawing.Size(237, 28)
        Me.HScrollBar6.TabIndex = 19
        Me.HScrollBar6.Value = 50
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(645, 308)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(221, 24)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Look Left/Right Angle"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HScrollBar5
        '
        Me.HScrollBar5.Location = New System.Drawing.Point(649, 350)
        Me.HScrollBar5.Maximum = 109
        Me.HScrollBar5.Name = "HScrollBar5"
        Me.HScrollBar5.Size = New System.Drawing.Size(237, 28)
        Me.HScrollBar5.TabIndex = 17
        Me.HScrollBar5.Value = 50
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(813, 210)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(172, 24)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Vertical Tilt"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VScrollBar3
        '
        Me.VScrollBar3.Location = New System.Drawing.Point(955, 240)
        Me.VScrollBar3.Maximum = 309
        Me.VScrollBar3.Name = "VScrollBar3"
        Me.VScrollBar3.Size = New System.Drawing.Size(30, 138)
        Me.VScrollBar3.TabIndex = 15
        Me.VScrollBar3.Value = 100
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(89, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(417, 65)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "These Buttons Save To The Database, But Not To The Patch"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(392, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Car"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(89, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 24)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Mod"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CarComboBox
        '
        Me.CarComboBox.DropDownHeight = 220
        Me.CarComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CarComboBox.FormattingEnabled = True
        Me.CarComboBox.IntegralHeight = False
        Me.CarComboBox.Location = New System.Drawing.Point(271, 48)
        Me.CarComboBox.MaxDropDownItems = 16
        Me.CarComboBox.Name = "CarComboBox"
        Me.CarComboBox.Size = New System.Drawing.Size(310, 30)
        Me.CarComboBox.TabIndex = 11
        '
        'ModComboBox
        '
        Me.ModComboBox.DropDownHeight = 220
        Me.ModComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModComboBox.FormattingEnabled = True
        Me.ModComboBox.IntegralHeight = False
        Me.ModComboBox.Location = New System.Drawing.Point(21, 48)
        Me.ModComboBox.MaxDropDownItems = 16
        Me.ModComboBox.Name = "ModComboBox"
        Me.ModComboBox.Size = New System.Drawing.Size(224, 30)
        Me.ModComboBox.TabIndex = 10
        '
        'BtnRevert
        '
        Me.BtnRevert.Location = New System.Drawing.Point(471, 308)
        Me.BtnRevert.Name = "BtnRevert"
        Me.BtnRevert.Size = New System.Drawing.Size(110, 85)
        Me.BtnRevert.TabIndex = 9
        Me.BtnRevert.Text = "Revert To Default"
        Me.BtnRevert.UseVisualStyleBackColor = True
        '
        'BtnSaveMods
        '
        Me.BtnSaveMods.Enabled = False
        Me.BtnSaveMods.Location = New System.Drawing.Point(135, 308)
        Me.BtnSaveMods.Name = "BtnSaveMods"
        Me.BtnSaveMods.Size = New System.Drawing.Size(110, 85)
        Me.BtnSaveMods.TabIndex = 8
        Me.BtnSaveMods.Text = "Save To All Mods"
        Me.BtnSaveMods.UseVisualStyleBackColor = True
        Me.BtnSaveMods.Visible = False
        '
        'BtnSaveCars
        '
        Me.BtnSaveCars.Location = New System.Drawing.Point(271, 140)
        Me.BtnSaveCars.Name = "BtnSaveCars"
        Me.BtnSaveCars.Size = New System.Drawing.Size(110, 85)
        Me.BtnSaveCars.TabIndex = 7
        Me.BtnSaveCars.Text = "Save To All Cars In Mod"
        Me.BtnSaveCars.UseVisualStyleBackColor = True
        '
        'BtnSaveCar
        '
        Me.BtnSaveCar.Location = New System.Drawing.Point(135, 140)
        Me.BtnSaveCar.Name = "BtnSaveCar"
        Me.BtnSaveCar.Size = New System.Drawing.Size(110, 85)
        Me.BtnSaveCar.TabIndex = 6
        Me.BtnSaveCar.Text = "Save To Car"
        Me.BtnSaveCar.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(728, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 24)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Left/Right"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(836, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Up/Down"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(645, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Fore/Aft"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HScrollBar2
        '
        Me.HScrollBar2.Location = New System.Drawing.Point(704, 97)
        Me.HScrollBar2.Maximum = 109
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.Size = New System.Drawing.Size(237, 28)
        Me.HScrollBar2.TabIndex = 2
        Me.HScrollBar2.Value = 50
        '
        'VScrollBar2
        '
        Me.VScrollBar2.Location = New System.Drawing.Point(955, 48)
        Me.VScrollBar2.Maximum = 109
        Me.VScrollBar2.Name = "VScrollBar2"
        Me.VScrollBar2.Size = New System.Drawing.Size(30, 138)
        Me.VScrollBar2.TabIndex = 1
        Me.VScrollBar2.Value = 50
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(649, 48)
        Me.VScrollBar1.Maximum = 109
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(30, 138)
        Me.VScrollBar1.TabIndex = 0
        Me.VScrollBar1.Value = 50
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TabPage5.Controls.Add(Me.btnModAddCancel)
        Me.TabPage5.Controls.Add(Me.btnModAdd)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.TextBox5)
        Me.TabPage5.Controls.Add(Me.TextBox3)
        Me.TabPage5.Controls.Add(Me.TextBox2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 31)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1017, 407)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Add Mod"
        '
        'btnModAddCancel
        '
        Me.btnModAddCancel.Location = New System.Drawing.Point(262, 260)
        Me.btnModAddCancel.Name = "btnModAddCancel"
        Me.btnModAddCancel.Size = New System.Drawing.Size(109, 46)
        Me.btnModAddCancel.TabIndex = 9
        Me.btnModAddCancel.Text = "Cancel"
        Me.btnModAddCancel.UseVisualStyleBackColor = True
        '
        'btnModAdd
        '
        Me.btnModAdd.Location = New System.Drawing.Point(80, 260)
        Me.btnModAdd.Name = "btnModAdd"
        Me.btnModAdd.Size = New System.Drawing.Size(107, 46)
        Me.btnModAdd.TabIndex = 8
        Me.btnModAdd.Text = "OK"
        Me.btnModAdd.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(26, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(234, 24)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Car Names List (Max of 31)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(352, 24)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Mod Physics Directory Name (e.g. gpl67)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 24)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Mod Name"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(606, 122)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox5.Size = New System.Drawing.Size(395, 266)
        Me.TextBox5.TabIndex = 3
        Me.TextBox5.WordWrap = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(606, 75)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(82, 28)
        Me.TextBox3.TabIndex = 1
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(606, 29)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(395, 28)
        Me.TextBox2.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TabPage6.Controls.Add(Me.btnModDelete)
        Me.TabPage6.Controls.Add(Me.Label10)
        Me.TabPage6.Controls.Add(Me.DeleteModComboBox)
        Me.TabPage6.Location = New System.Drawing.Point(4, 31)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1017, 407)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Delete Mod"
        '
        'btnModDelete
        '
        Me.btnModDelete.Location = New System.Drawing.Point(76, 206)
        Me.btnModDelete.Name = "btnModDelete"
        Me.btnModDelete.Size = New System.Drawing.Size(109, 46)
        Me.btnModDelete.TabIndex = 13
        Me.btnModDelete.Text = "Delete"
        Me.btnModDelete.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(37, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(192, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Select Mod To Delete"
        '
        'DeleteModComboBox
        '
        Me.DeleteModComboBox.DropDownHeight = 220
        Me.DeleteModComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DeleteModComboBox.FormattingEnabled = True
        Me.DeleteModComboBox.IntegralHeight = False
        Me.DeleteModComboBox.Location = New System.Drawing.Point(322, 57)
        Me.DeleteModComboBox.MaxDropDownItems = 16
        Me.DeleteModComboBox.Name = "DeleteModComboBox"
        Me.DeleteModComboBox.Size = New System.Drawing.Size(224, 30)
        Me.DeleteModComboBox.TabIndex = 11
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 31)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1017, 407)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "About"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(25, 33)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(961, 353)
        Me.TextBox1.TabIndex = 0
        '
        'BtnSavePatch
        '
        Me.BtnSavePatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnSavePatch.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BtnSavePatch.FlatAppearance.BorderSize = 2
        Me.BtnSavePatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSavePatch.Location = New System.Drawing.Point(1068, 192)
        Me.BtnSavePatch.Name = "BtnSavePatch"
        Me.BtnSavePatch.Size = New System.Drawing.Size(110, 85)
        Me.BtnSavePatch.TabIndex = 1
        Me.BtnSavePatch.Text = "Save To Patch"
        Me.BtnSavePatch.UseVisualStyleBackColor = False
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.ClientSize = New System.Drawing.Size(1204, 470)
        Me.Controls.Add(Me.BtnSavePatch)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GPL Head Movement Manager"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CarComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ModComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents BtnRevert As System.Windows.Forms.Button
    Friend WithEvents BtnSaveMods As System.Windows.Forms.Button
    Friend WithEvents BtnSaveCars As System.Windows.Forms.Button
    Friend WithEvents BtnSaveCar As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar2 As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnSavePatch As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents btnModAddCancel As System.Windows.Forms.Button
    Friend WithEvents btnModAdd As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents btnModDelete As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DeleteModComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents HScrollBar4 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar6 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar5 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar3 As System.Windows.Forms.VScrollBar

End Class
