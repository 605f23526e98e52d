<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Sentinels = New System.Windows.Forms.CheckBox()
        Me.LRC = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Track3 = New System.Windows.Forms.CheckBox()
        Me.Track2 = New System.Windows.Forms.CheckBox()
        Me.Track1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Delay = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.ErrBeepOff = New System.Windows.Forms.RadioButton()
        Me.ErrBeepOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.BeepOff = New System.Windows.Forms.RadioButton()
        Me.BeepOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.OPOS = New System.Windows.Forms.RadioButton()
        Me.Normal = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox9 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.GroupBox18 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.iButtonPostamble = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox19 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.iButtonPreamble = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox20 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.EndofDataTerminator = New System.Windows.Forms.TextBox()
        Me.btnEndofDataTerminator = New System.Windows.Forms.Button()
        Me.GroupBox21 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.TrackSeparator = New System.Windows.Forms.TextBox()
        Me.btnTrackSeparator = New System.Windows.Forms.Button()
        Me.GroupBox16 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Track3Postamble = New System.Windows.Forms.TextBox()
        Me.btnTrack3Postamble = New System.Windows.Forms.Button()
        Me.GroupBox22 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Track3Preamble = New System.Windows.Forms.TextBox()
        Me.btnTrack3Preamble = New System.Windows.Forms.Button()
        Me.GroupBox14 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Track2Postamble = New System.Windows.Forms.TextBox()
        Me.btnTrack2Postamble = New System.Windows.Forms.Button()
        Me.GroupBox15 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Track2Preamble = New System.Windows.Forms.TextBox()
        Me.btnTrack2Preamble = New System.Windows.Forms.Button()
        Me.GroupBox12 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Track1Postamble = New System.Windows.Forms.TextBox()
        Me.btnTrack1Postamble = New System.Windows.Forms.Button()
        Me.GroupBox13 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.TRack1Preamble = New System.Windows.Forms.TextBox()
        Me.btnTrack1Preamble = New System.Windows.Forms.Button()
        Me.GroupBox11 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.MSRDataPostamble = New System.Windows.Forms.TextBox()
        Me.btnMSRDataPostamble = New System.Windows.Forms.Button()
        Me.GroupBox10 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.MSRDataPreamble = New System.Windows.Forms.TextBox()
        Me.btnMSRDataPreamble = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.LoadFromMSR = New System.Windows.Forms.Button()
        Me.ExitProgram = New System.Windows.Forms.Button()
        Me.LoadFromFile = New System.Windows.Forms.Button()
        Me.SaveToFile = New System.Windows.Forms.Button()
        Me.SaveToMSR = New System.Windows.Forms.Button()
        Me.panel1 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox6 = New OpenNETCF.Windows.Forms.GroupBox()
        Me.iButtonLiftOff = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(26, 22)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(688, 509)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(680, 480)
        Me.TabPage1.Text = "Basic Settings"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button5.Location = New System.Drawing.Point(443, 264)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(188, 38)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "Load Defaults and Save to MSR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(34, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(350, 20)
        Me.Label1.Text = "Label1"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox5.Controls.Add(Me.Sentinels)
        Me.GroupBox5.Controls.Add(Me.LRC)
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox5.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox5.Location = New System.Drawing.Point(34, 192)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(375, 171)
        Me.GroupBox5.Text = "Track Settings"
        '
        'Sentinels
        '
        Me.Sentinels.Location = New System.Drawing.Point(14, 52)
        Me.Sentinels.Name = "Sentinels"
        Me.Sentinels.Size = New System.Drawing.Size(186, 17)
        Me.Sentinels.TabIndex = 3
        Me.Sentinels.Text = "Send Start/End Sentinels"
        '
        'LRC
        '
        Me.LRC.Location = New System.Drawing.Point(14, 83)
        Me.LRC.Name = "LRC"
        Me.LRC.Size = New System.Drawing.Size(119, 17)
        Me.LRC.TabIndex = 2
        Me.LRC.Text = "Send LRC"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GroupBox7.Controls.Add(Me.Track3)
        Me.GroupBox7.Controls.Add(Me.Track2)
        Me.GroupBox7.Controls.Add(Me.Track1)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox7.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox7.Location = New System.Drawing.Point(249, 33)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(108, 111)
        Me.GroupBox7.Text = "Enable Tracks"
        '
        'Track3
        '
        Me.Track3.Location = New System.Drawing.Point(14, 74)
        Me.Track3.Name = "Track3"
        Me.Track3.Size = New System.Drawing.Size(79, 17)
        Me.Track3.TabIndex = 5
        Me.Track3.Text = "Track 3"
        '
        'Track2
        '
        Me.Track2.Location = New System.Drawing.Point(14, 51)
        Me.Track2.Name = "Track2"
        Me.Track2.Size = New System.Drawing.Size(79, 17)
        Me.Track2.TabIndex = 4
        Me.Track2.Text = "Track 2"
        '
        'Track1
        '
        Me.Track1.Location = New System.Drawing.Point(14, 28)
        Me.Track1.Name = "Track1"
        Me.Track1.Size = New System.Drawing.Size(91, 17)
        Me.Track1.TabIndex = 3
        Me.Track1.Text = "Track 1"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox4.Controls.Add(Me.Delay)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox4.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox4.Location = New System.Drawing.Point(426, 78)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(159, 89)
        Me.GroupBox4.Text = "Inter-Character Delay"
        '
        'Delay
        '
        Me.Delay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Delay.Location = New System.Drawing.Point(33, 37)
        Me.Delay.Name = "Delay"
        Me.Delay.Size = New System.Drawing.Size(88, 23)
        Me.Delay.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox3.Controls.Add(Me.ErrBeepOff)
        Me.GroupBox3.Controls.Add(Me.ErrBeepOn)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox3.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox3.Location = New System.Drawing.Point(299, 78)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(108, 89)
        Me.GroupBox3.Text = "Error Beep"
        '
        'ErrBeepOff
        '
        Me.ErrBeepOff.Location = New System.Drawing.Point(24, 54)
        Me.ErrBeepOff.Name = "ErrBeepOff"
        Me.ErrBeepOff.Size = New System.Drawing.Size(53, 17)
        Me.ErrBeepOff.TabIndex = 3
        Me.ErrBeepOff.Text = "Off"
        '
        'ErrBeepOn
        '
        Me.ErrBeepOn.Location = New System.Drawing.Point(24, 27)
        Me.ErrBeepOn.Name = "ErrBeepOn"
        Me.ErrBeepOn.Size = New System.Drawing.Size(39, 17)
        Me.ErrBeepOn.TabIndex = 2
        Me.ErrBeepOn.Text = "On"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox2.Controls.Add(Me.BeepOff)
        Me.GroupBox2.Controls.Add(Me.BeepOn)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox2.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox2.Location = New System.Drawing.Point(152, 78)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(118, 89)
        Me.GroupBox2.Text = "Good Read Beep"
        '
        'BeepOff
        '
        Me.BeepOff.Location = New System.Drawing.Point(22, 53)
        Me.BeepOff.Name = "BeepOff"
        Me.BeepOff.Size = New System.Drawing.Size(49, 17)
        Me.BeepOff.TabIndex = 3
        Me.BeepOff.Text = "Off"
        '
        'BeepOn
        '
        Me.BeepOn.Location = New System.Drawing.Point(22, 26)
        Me.BeepOn.Name = "BeepOn"
        Me.BeepOn.Size = New System.Drawing.Size(39, 17)
        Me.BeepOn.TabIndex = 2
        Me.BeepOn.Text = "On"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox1.Controls.Add(Me.OPOS)
        Me.GroupBox1.Controls.Add(Me.Normal)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox1.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox1.Location = New System.Drawing.Point(34, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(94, 89)
        Me.GroupBox1.Text = "Emulation"
        '
        'OPOS
        '
        Me.OPOS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.OPOS.Location = New System.Drawing.Point(14, 59)
        Me.OPOS.Name = "OPOS"
        Me.OPOS.Size = New System.Drawing.Size(68, 16)
        Me.OPOS.TabIndex = 1
        Me.OPOS.Text = "OPOS"
        '
        'Normal
        '
        Me.Normal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Normal.Location = New System.Drawing.Point(14, 28)
        Me.Normal.Name = "Normal"
        Me.Normal.Size = New System.Drawing.Size(68, 16)
        Me.Normal.TabIndex = 0
        Me.Normal.Text = "Normal"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage2.Controls.Add(Me.btnClearAll)
        Me.TabPage2.Controls.Add(Me.btnOK)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(680, 480)
        Me.TabPage2.Text = "Advanced Settings"
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(358, 424)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(137, 40)
        Me.btnClearAll.TabIndex = 125
        Me.btnClearAll.Text = "Clear Advanced Data"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(178, 424)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(131, 40)
        Me.btnOK.TabIndex = 124
        Me.btnOK.Text = "OK"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox9.Controls.Add(Me.GroupBox6)
        Me.GroupBox9.Controls.Add(Me.GroupBox18)
        Me.GroupBox9.Controls.Add(Me.GroupBox19)
        Me.GroupBox9.Controls.Add(Me.GroupBox20)
        Me.GroupBox9.Controls.Add(Me.GroupBox21)
        Me.GroupBox9.Controls.Add(Me.GroupBox16)
        Me.GroupBox9.Controls.Add(Me.GroupBox22)
        Me.GroupBox9.Controls.Add(Me.GroupBox14)
        Me.GroupBox9.Controls.Add(Me.GroupBox15)
        Me.GroupBox9.Controls.Add(Me.GroupBox12)
        Me.GroupBox9.Controls.Add(Me.GroupBox13)
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Location = New System.Drawing.Point(16, 23)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(640, 387)
        Me.GroupBox9.Text = "MSR Advanced Data"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox18.Controls.Add(Me.iButtonPostamble)
        Me.GroupBox18.Controls.Add(Me.Button4)
        Me.GroupBox18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox18.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox18.Location = New System.Drawing.Point(328, 270)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox18.Text = "iButton Postamble"
        '
        'iButtonPostamble
        '
        Me.iButtonPostamble.Enabled = False
        Me.iButtonPostamble.Location = New System.Drawing.Point(6, 14)
        Me.iButtonPostamble.Name = "iButtonPostamble"
        Me.iButtonPostamble.Size = New System.Drawing.Size(240, 23)
        Me.iButtonPostamble.TabIndex = 1
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(250, 13)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(45, 25)
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "Edit"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox19.Controls.Add(Me.iButtonPreamble)
        Me.GroupBox19.Controls.Add(Me.Button3)
        Me.GroupBox19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox19.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox19.Location = New System.Drawing.Point(12, 270)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox19.Text = "iButton Preamble"
        '
        'iButtonPreamble
        '
        Me.iButtonPreamble.Enabled = False
        Me.iButtonPreamble.Location = New System.Drawing.Point(6, 14)
        Me.iButtonPreamble.Name = "iButtonPreamble"
        Me.iButtonPreamble.Size = New System.Drawing.Size(240, 23)
        Me.iButtonPreamble.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(250, 13)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 25)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Edit"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox20.Controls.Add(Me.EndofDataTerminator)
        Me.GroupBox20.Controls.Add(Me.btnEndofDataTerminator)
        Me.GroupBox20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox20.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox20.Location = New System.Drawing.Point(328, 220)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox20.Text = "End of Data Terminator"
        '
        'EndofDataTerminator
        '
        Me.EndofDataTerminator.Enabled = False
        Me.EndofDataTerminator.Location = New System.Drawing.Point(6, 15)
        Me.EndofDataTerminator.Name = "EndofDataTerminator"
        Me.EndofDataTerminator.Size = New System.Drawing.Size(240, 23)
        Me.EndofDataTerminator.TabIndex = 1
        '
        'btnEndofDataTerminator
        '
        Me.btnEndofDataTerminator.Location = New System.Drawing.Point(250, 13)
        Me.btnEndofDataTerminator.Name = "btnEndofDataTerminator"
        Me.btnEndofDataTerminator.Size = New System.Drawing.Size(45, 25)
        Me.btnEndofDataTerminator.TabIndex = 0
        Me.btnEndofDataTerminator.Text = "Edit"
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox21.Controls.Add(Me.TrackSeparator)
        Me.GroupBox21.Controls.Add(Me.btnTrackSeparator)
        Me.GroupBox21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox21.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox21.Location = New System.Drawing.Point(12, 220)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox21.Text = "Track Separator"
        '
        'TrackSeparator
        '
        Me.TrackSeparator.Enabled = False
        Me.TrackSeparator.Location = New System.Drawing.Point(6, 15)
        Me.TrackSeparator.Name = "TrackSeparator"
        Me.TrackSeparator.Size = New System.Drawing.Size(240, 23)
        Me.TrackSeparator.TabIndex = 1
        '
        'btnTrackSeparator
        '
        Me.btnTrackSeparator.Location = New System.Drawing.Point(250, 13)
        Me.btnTrackSeparator.Name = "btnTrackSeparator"
        Me.btnTrackSeparator.Size = New System.Drawing.Size(45, 25)
        Me.btnTrackSeparator.TabIndex = 0
        Me.btnTrackSeparator.Text = "Edit"
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox16.Controls.Add(Me.Track3Postamble)
        Me.GroupBox16.Controls.Add(Me.btnTrack3Postamble)
        Me.GroupBox16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox16.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox16.Location = New System.Drawing.Point(328, 170)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox16.Text = "Track 3 Postamble"
        '
        'Track3Postamble
        '
        Me.Track3Postamble.Enabled = False
        Me.Track3Postamble.Location = New System.Drawing.Point(6, 15)
        Me.Track3Postamble.Name = "Track3Postamble"
        Me.Track3Postamble.Size = New System.Drawing.Size(240, 23)
        Me.Track3Postamble.TabIndex = 1
        '
        'btnTrack3Postamble
        '
        Me.btnTrack3Postamble.Location = New System.Drawing.Point(250, 13)
        Me.btnTrack3Postamble.Name = "btnTrack3Postamble"
        Me.btnTrack3Postamble.Size = New System.Drawing.Size(45, 25)
        Me.btnTrack3Postamble.TabIndex = 0
        Me.btnTrack3Postamble.Text = "Edit"
        '
        'GroupBox22
        '
        Me.GroupBox22.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox22.Controls.Add(Me.Track3Preamble)
        Me.GroupBox22.Controls.Add(Me.btnTrack3Preamble)
        Me.GroupBox22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox22.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox22.Location = New System.Drawing.Point(12, 170)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox22.Text = "Track 3 Preamble"
        '
        'Track3Preamble
        '
        Me.Track3Preamble.Enabled = False
        Me.Track3Preamble.Location = New System.Drawing.Point(6, 15)
        Me.Track3Preamble.Name = "Track3Preamble"
        Me.Track3Preamble.Size = New System.Drawing.Size(240, 23)
        Me.Track3Preamble.TabIndex = 1
        '
        'btnTrack3Preamble
        '
        Me.btnTrack3Preamble.Location = New System.Drawing.Point(250, 13)
        Me.btnTrack3Preamble.Name = "btnTrack3Preamble"
        Me.btnTrack3Preamble.Size = New System.Drawing.Size(45, 25)
        Me.btnTrack3Preamble.TabIndex = 0
        Me.btnTrack3Preamble.Text = "Edit"
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox14.Controls.Add(Me.Track2Postamble)
        Me.GroupBox14.Controls.Add(Me.btnTrack2Postamble)
        Me.GroupBox14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox14.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox14.Location = New System.Drawing.Point(328, 120)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox14.Text = "Track 2 Postamble"
        '
        'Track2Postamble
        '
        Me.Track2Postamble.Enabled = False
        Me.Track2Postamble.Location = New System.Drawing.Point(6, 15)
        Me.Track2Postamble.Name = "Track2Postamble"
        Me.Track2Postamble.Size = New System.Drawing.Size(240, 23)
        Me.Track2Postamble.TabIndex = 1
        '
        'btnTrack2Postamble
        '
        Me.btnTrack2Postamble.Location = New System.Drawing.Point(250, 13)
        Me.btnTrack2Postamble.Name = "btnTrack2Postamble"
        Me.btnTrack2Postamble.Size = New System.Drawing.Size(45, 25)
        Me.btnTrack2Postamble.TabIndex = 0
        Me.btnTrack2Postamble.Text = "Edit"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox15.Controls.Add(Me.Track2Preamble)
        Me.GroupBox15.Controls.Add(Me.btnTrack2Preamble)
        Me.GroupBox15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox15.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox15.Location = New System.Drawing.Point(12, 120)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox15.Text = "Track 2 Preamble"
        '
        'Track2Preamble
        '
        Me.Track2Preamble.Enabled = False
        Me.Track2Preamble.Location = New System.Drawing.Point(6, 15)
        Me.Track2Preamble.Name = "Track2Preamble"
        Me.Track2Preamble.Size = New System.Drawing.Size(240, 23)
        Me.Track2Preamble.TabIndex = 1
        '
        'btnTrack2Preamble
        '
        Me.btnTrack2Preamble.Location = New System.Drawing.Point(250, 13)
        Me.btnTrack2Preamble.Name = "btnTrack2Preamble"
        Me.btnTrack2Preamble.Size = New System.Drawing.Size(45, 25)
        Me.btnTrack2Preamble.TabIndex = 0
        Me.btnTrack2Preamble.Text = "Edit"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox12.Controls.Add(Me.Track1Postamble)
        Me.GroupBox12.Controls.Add(Me.btnTrack1Postamble)
        Me.GroupBox12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox12.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox12.Location = New System.Drawing.Point(328, 70)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox12.Text = "Track 1 Postamble"
        '
        'Track1Postamble
        '
        Me.Track1Postamble.Enabled = False
        Me.Track1Postamble.Location = New System.Drawing.Point(6, 15)
        Me.Track1Postamble.Name = "Track1Postamble"
        Me.Track1Postamble.Size = New System.Drawing.Size(240, 23)
        Me.Track1Postamble.TabIndex = 1
        '
        'btnTrack1Postamble
        '
        Me.btnTrack1Postamble.Location = New System.Drawing.Point(250, 13)
        Me.btnTrack1Postamble.Name = "btnTrack1Postamble"
        Me.btnTrack1Postamble.Size = New System.Drawing.Size(45, 25)
        Me.btnTrack1Postamble.TabIndex = 0
        Me.btnTrack1Postamble.Text = "Edit"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox13.Controls.Add(Me.TRack1Preamble)
        Me.GroupBox13.Controls.Add(Me.btnTrack1Preamble)
        Me.GroupBox13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox13.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox13.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox13.Text = "Track 1 Preamble"
        '
        'TRack1Preamble
        '
        Me.TRack1Preamble.Enabled = False
        Me.TRack1Preamble.Location = New System.Drawing.Point(6, 15)
        Me.TRack1Preamble.Name = "TRack1Preamble"
        Me.TRack1Preamble.Size = New System.Drawing.Size(240, 23)
        Me.TRack1Preamble.TabIndex = 1
        '
        'btnTrack1Preamble
        '
        Me.btnTrack1Preamble.Location = New System.Drawing.Point(250, 13)
        Me.btnTrack1Preamble.Name = "btnTrack1Preamble"
        Me.btnTrack1Preamble.Size = New System.Drawing.Size(45, 25)
        Me.btnTrack1Preamble.TabIndex = 0
        Me.btnTrack1Preamble.Text = "Edit"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox11.Controls.Add(Me.MSRDataPostamble)
        Me.GroupBox11.Controls.Add(Me.btnMSRDataPostamble)
        Me.GroupBox11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox11.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox11.Location = New System.Drawing.Point(328, 20)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox11.Text = "MSR Postamble"
        '
        'MSRDataPostamble
        '
        Me.MSRDataPostamble.Enabled = False
        Me.MSRDataPostamble.Location = New System.Drawing.Point(6, 15)
        Me.MSRDataPostamble.Name = "MSRDataPostamble"
        Me.MSRDataPostamble.Size = New System.Drawing.Size(240, 23)
        Me.MSRDataPostamble.TabIndex = 1
        '
        'btnMSRDataPostamble
        '
        Me.btnMSRDataPostamble.Location = New System.Drawing.Point(250, 13)
        Me.btnMSRDataPostamble.Name = "btnMSRDataPostamble"
        Me.btnMSRDataPostamble.Size = New System.Drawing.Size(45, 25)
        Me.btnMSRDataPostamble.TabIndex = 0
        Me.btnMSRDataPostamble.Text = "Edit"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox10.Controls.Add(Me.MSRDataPreamble)
        Me.GroupBox10.Controls.Add(Me.btnMSRDataPreamble)
        Me.GroupBox10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox10.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox10.Location = New System.Drawing.Point(12, 20)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox10.Text = "MSR Preamble"
        '
        'MSRDataPreamble
        '
        Me.MSRDataPreamble.Enabled = False
        Me.MSRDataPreamble.Location = New System.Drawing.Point(6, 15)
        Me.MSRDataPreamble.Name = "MSRDataPreamble"
        Me.MSRDataPreamble.Size = New System.Drawing.Size(240, 23)
        Me.MSRDataPreamble.TabIndex = 1
        '
        'btnMSRDataPreamble
        '
        Me.btnMSRDataPreamble.Location = New System.Drawing.Point(250, 13)
        Me.btnMSRDataPreamble.Name = "btnMSRDataPreamble"
        Me.btnMSRDataPreamble.Size = New System.Drawing.Size(45, 25)
        Me.btnMSRDataPreamble.TabIndex = 0
        Me.btnMSRDataPreamble.Text = "Edit"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage3.Controls.Add(Me.GroupBox17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(680, 480)
        Me.TabPage3.Text = "Program MSR Firmware"
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox17.Controls.Add(Me.Button2)
        Me.GroupBox17.Controls.Add(Me.TextBox1)
        Me.GroupBox17.Controls.Add(Me.Button1)
        Me.GroupBox17.Location = New System.Drawing.Point(148, 65)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(392, 278)
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.Location = New System.Drawing.Point(113, 39)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(172, 41)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "Select Flash Firmware File"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(51, 95)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(289, 23)
        Me.TextBox1.TabIndex = 19
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(97, 188)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(206, 52)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Program Flash Firmware"
        '
        'LoadFromMSR
        '
        Me.LoadFromMSR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LoadFromMSR.Location = New System.Drawing.Point(397, 551)
        Me.LoadFromMSR.Name = "LoadFromMSR"
        Me.LoadFromMSR.Size = New System.Drawing.Size(140, 40)
        Me.LoadFromMSR.TabIndex = 8
        Me.LoadFromMSR.Text = "Retreive MSR Settings"
        '
        'ExitProgram
        '
        Me.ExitProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ExitProgram.Location = New System.Drawing.Point(318, 599)
        Me.ExitProgram.Name = "ExitProgram"
        Me.ExitProgram.Size = New System.Drawing.Size(126, 45)
        Me.ExitProgram.TabIndex = 7
        Me.ExitProgram.Text = "Exit"
        '
        'LoadFromFile
        '
        Me.LoadFromFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LoadFromFile.Location = New System.Drawing.Point(29, 551)
        Me.LoadFromFile.Name = "LoadFromFile"
        Me.LoadFromFile.Size = New System.Drawing.Size(140, 40)
        Me.LoadFromFile.TabIndex = 6
        Me.LoadFromFile.Text = "Load Settings from File"
        '
        'SaveToFile
        '
        Me.SaveToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SaveToFile.Location = New System.Drawing.Point(213, 551)
        Me.SaveToFile.Name = "SaveToFile"
        Me.SaveToFile.Size = New System.Drawing.Size(140, 40)
        Me.SaveToFile.TabIndex = 5
        Me.SaveToFile.Text = "Save Settings to File"
        '
        'SaveToMSR
        '
        Me.SaveToMSR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SaveToMSR.Location = New System.Drawing.Point(577, 551)
        Me.SaveToMSR.Name = "SaveToMSR"
        Me.SaveToMSR.Size = New System.Drawing.Size(140, 40)
        Me.SaveToMSR.TabIndex = 4
        Me.SaveToMSR.Text = "Save Settings to MSR"
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.panel1.Controls.Add(Me.Label2)
        Me.panel1.Controls.Add(Me.ProgressBar1)
        Me.panel1.Location = New System.Drawing.Point(86, 606)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(157, 38)
        Me.panel1.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 24)
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(44, 12)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(68, 15)
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Honeydew
        Me.GroupBox6.Controls.Add(Me.iButtonLiftOff)
        Me.GroupBox6.Controls.Add(Me.Button6)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GroupBox6.ForeColor = System.Drawing.Color.MediumBlue
        Me.GroupBox6.Location = New System.Drawing.Point(12, 320)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(300, 44)
        Me.GroupBox6.Text = "iButton LiftOff"
        '
        'iButtonLiftOff
        '
        Me.iButtonLiftOff.Enabled = False
        Me.iButtonLiftOff.Location = New System.Drawing.Point(6, 14)
        Me.iButtonLiftOff.Name = "iButtonLiftOff"
        Me.iButtonLiftOff.Size = New System.Drawing.Size(240, 23)
        Me.iButtonLiftOff.TabIndex = 1
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(250, 13)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(45, 25)
        Me.Button6.TabIndex = 0
        Me.Button6.Text = "Edit"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(732, 668)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.LoadFromMSR)
        Me.Controls.Add(Me.ExitProgram)
        Me.Controls.Add(Me.LoadFromFile)
        Me.Controls.Add(Me.SaveToFile)
        Me.Controls.Add(Me.SaveToMSR)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form1"
        Me.Text = "650 MSR Utility CE"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.panel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents OPOS As System.Windows.Forms.RadioButton
    Friend WithEvents Normal As System.Windows.Forms.RadioButton
    Friend WithEvents Sentinels As System.Windows.Forms.CheckBox
    Friend WithEvents LRC As System.Windows.Forms.CheckBox
    Friend WithEvents Track3 As System.Windows.Forms.CheckBox
    Friend WithEvents Track2 As System.Windows.Forms.CheckBox
    Friend WithEvents Track1 As System.Windows.Forms.CheckBox
    Friend WithEvents Delay As System.Windows.Forms.ComboBox
    Friend WithEvents ErrBeepOff As System.Windows.Forms.RadioButton
    Friend WithEvents ErrBeepOn As System.Windows.Forms.RadioButton
    Friend WithEvents BeepOff As System.Windows.Forms.RadioButton
    Friend WithEvents BeepOn As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox9 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents MSRDataPreamble As System.Windows.Forms.TextBox
    Friend WithEvents btnMSRDataPreamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents Track1Postamble As System.Windows.Forms.TextBox
    Friend WithEvents btnTrack1Postamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents TRack1Preamble As System.Windows.Forms.TextBox
    Friend WithEvents btnTrack1Preamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox19 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents iButtonPreamble As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox20 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents EndofDataTerminator As System.Windows.Forms.TextBox
    Friend WithEvents btnEndofDataTerminator As System.Windows.Forms.Button
    Friend WithEvents GroupBox21 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents TrackSeparator As System.Windows.Forms.TextBox
    Friend WithEvents btnTrackSeparator As System.Windows.Forms.Button
    Friend WithEvents GroupBox16 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents Track3Postamble As System.Windows.Forms.TextBox
    Friend WithEvents btnTrack3Postamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox22 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents Track3Preamble As System.Windows.Forms.TextBox
    Friend WithEvents btnTrack3Preamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox14 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents Track2Postamble As System.Windows.Forms.TextBox
    Friend WithEvents btnTrack2Postamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents Track2Preamble As System.Windows.Forms.TextBox
    Friend WithEvents btnTrack2Preamble As System.Windows.Forms.Button
    Friend WithEvents GroupBox18 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents iButtonPostamble As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents MSRDataPostamble As System.Windows.Forms.TextBox
    Friend WithEvents btnMSRDataPostamble As System.Windows.Forms.Button
    Friend WithEvents LoadFromMSR As System.Windows.Forms.Button
    Friend WithEvents ExitProgram As System.Windows.Forms.Button
    Friend WithEvents LoadFromFile As System.Windows.Forms.Button
    Friend WithEvents SaveToFile As System.Windows.Forms.Button
    Friend WithEvents SaveToMSR As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents panel1 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As OpenNETCF.Windows.Forms.GroupBox
    Friend WithEvents iButtonLiftOff As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button

End Class
