Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' StreamWriter buffers its output. Rows reach the CSV file only on Flush, Close or Dispose, so
    ''' the writer must be closed before the form goes away or the tail of the log is lost.
    ''' </summary>
    Dim csvfile As System.IO.StreamWriter

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New GroupBox()
        Me.Label29 = New Label()
        Me.Button28 = New Button()
        Me.ComboBox3 = New ComboBox()
        Me.SerialPort1 = New IO.Ports.SerialPort(Me.components)
        Me.StatusStrip1 = New StatusStrip()
        Me.ToolStripStatusLabel1 = New ToolStripStatusLabel()
        Me.Timer1 = New Timer(Me.components)
        Me.Button1 = New Button()
        Me.OpenFileDialog1 = New OpenFileDialog()
        Me.Button2 = New Button()
        Me.ToolStripProgressBar1 = New ToolStripProgressBar()
        Me.TabPage3 = New TabPage()
        Me.Panel2 = New Panel()
        Me.GroupBox4 = New GroupBox()
        Me.Label14 = New Label()
        Me.Label13 = New Label()
        Me.Label65 = New Label()
        Me.Label64 = New Label()
        Me.Label4 = New Label()
        Me.TabPage2 = New TabPage()
        Me.Button5 = New Button()
        Me.GroupBox9 = New GroupBox()
        Me.CheckBox14 = New CheckBox()
        Me.CheckBox13 = New CheckBox()
        Me.CheckBox12 = New CheckBox()
        Me.CheckBox11 = New CheckBox()
        Me.CheckBox10 = New CheckBox()
        Me.NumericUpDown5 = New NumericUpDown()
        Me.Label35 = New Label()
        Me.Label33 = New Label()
        Me.Label34 = New Label()
        Me.Button4 = New Button()
        Me.GroupBox8 = New GroupBox()
        Me.NumericUpDown2 = New NumericUpDown()
        Me.NumericUpDown1 = New NumericUpDown()
        Me.Label22 = New Label()
        Me.Label23 = New Label()
        Me.Label20 = New Label()
        Me.Label21 = New Label()
        Me.Button3 = New Button()
        Me.Label1 = New Label()
        Me.TabPage1 = New TabPage()
        Me.Label67 = New Label()
        Me.PictureBox1 = New PictureBox()
        Me.TabControl1 = New TabControl()
        Me.Label44 = New Label()
        Me.Label7 = New Label()
        Me.Label6 = New Label()
        Me.Label24 = New Label()
        Me.GroupBox10 = New GroupBox()
        Me.GroupBox7 = New GroupBox()
        Me.GroupBox26 = New GroupBox()
        Me.CheckBox2 = New CheckBox()
        Me.GroupBox3 = New GroupBox()
        Me.GroupBox29 = New GroupBox()
        Me.Label76 = New Label()
        Me.CheckBox1 = New CheckBox()
        Me.GroupBox6 = New GroupBox()
        Me.Label56 = New Label()
        Me.Label11 = New Label()
        Me.Label19 = New Label()
        Me.GroupBox12 = New GroupBox()
        Me.NumericUpDown6 = New NumericUpDown()
        Me.Label43 = New Label()
        Me.GroupBox15 = New GroupBox()
        Me.Label32 = New Label()
        Me.GroupBox14 = New GroupBox()
        Me.Label18 = New Label()
        Me.GroupBox13 = New GroupBox()
        Me.Label12 = New Label()
        Me.GroupBox16 = New GroupBox()
        Me.Label9 = New Label()
        Me.Label42 = New Label()
        Me.Label36 = New Label()
        Me.Label16 = New Label()
        Me.GroupBox2 = New GroupBox()
        Me.TabPage5 = New TabPage()
        Me.GroupBox17 = New GroupBox()
        Me.Label37 = New Label()
        Me.CheckBox30 = New CheckBox()
        Me.Label54 = New Label()
        Me.Label55 = New Label()
        Me.NumericUpDown11 = New NumericUpDown()
        Me.NumericUpDown10 = New NumericUpDown()
        Me.Label57 = New Label()
        Me.Label58 = New Label()
        Me.Label59 = New Label()
        Me.Label60 = New Label()
        Me.Label26 = New Label()
        Me.ComboBox2 = New ComboBox()
        Me.GroupBox11 = New GroupBox()
        Me.NumericUpDown4 = New NumericUpDown()
        Me.Label27 = New Label()
        Me.Label28 = New Label()
        Me.Label30 = New Label()
        Me.Button10 = New Button()
        Me.Button9 = New Button()
        Me.Button8 = New Button()
        Me.GroupBox18 = New GroupBox()
        Me.Button36 = New Button()
        Me.CheckBox22 = New CheckBox()
        Me.CheckBox21 = New CheckBox()
        Me.Label40 = New Label()
        Me.Label39 = New Label()
        Me.Label25 = New Label()
        Me.Label41 = New Label()
        Me.Label63 = New Label()
        Me.Label62 = New Label()
        Me.Label45 = New Label()
        Me.Label72 = New Label()
        Me.Label71 = New Label()
        Me.Label69 = New Label()
        Me.GroupBox19 = New GroupBox()
        Me.Label78 = New Label()
        Me.PictureBox2 = New PictureBox()
        Me.CheckBox23 = New CheckBox()
        Me.Label10 = New Label()
        Me.Label15 = New Label()
        Me.Label31 = New Label()
        Me.Label77 = New Label()
        Me.Label8 = New Label()
        Me.CheckBox3 = New CheckBox()
        Me.CheckBox5 = New CheckBox()
        Me.TabPage4 = New TabPage()
        Me.Panel3 = New Panel()
        Me.Label89 = New Label()
        Me.Label88 = New Label()
        Me.Label87 = New Label()
        Me.Label86 = New Label()
        Me.Label38 = New Label()
        Me.GroupBox24 = New GroupBox()
        Me.Label117 = New Label()
        Me.Label118 = New Label()
        Me.Label119 = New Label()
        Me.Label120 = New Label()
        Me.Label121 = New Label()
        Me.Label122 = New Label()
        Me.Label123 = New Label()
        Me.Label124 = New Label()
        Me.Label125 = New Label()
        Me.TrackBar5 = New TrackBar()
        Me.GroupBox23 = New GroupBox()
        Me.Label108 = New Label()
        Me.Label109 = New Label()
        Me.Label110 = New Label()
        Me.Label111 = New Label()
        Me.Label112 = New Label()
        Me.Label113 = New Label()
        Me.Label114 = New Label()
        Me.Label115 = New Label()
        Me.Label116 = New Label()
        Me.TrackBar4 = New TrackBar()
        Me.GroupBox22 = New GroupBox()
        Me.Label99 = New Label()
        Me.Label100 = New Label()
        Me.Label101 = New Label()
        Me.Label102 = New Label()
        Me.Label103 = New Label()
        Me.Label104 = New Label()
        Me.Label105 = New Label()
        Me.Label106 = New Label()
        Me.Label107 = New Label()
        Me.TrackBar3 = New TrackBar()
        Me.GroupBox21 = New GroupBox()
        Me.Label90 = New Label()
        Me.Label91 = New Label()
        Me.Label92 = New Label()
        Me.Label93 = New Label()
        Me.Label94 = New Label()
        Me.Label95 = New Label()
        Me.Label96 = New Label()
        Me.Label97 = New Label()
        Me.Label98 = New Label()
        Me.TrackBar2 = New TrackBar()
        Me.GroupBox20 = New GroupBox()
        Me.Label53 = New Label()
        Me.Label75 = New Label()
        Me.Label79 = New Label()
        Me.Label80 = New Label()
        Me.Label81 = New Label()
        Me.Label82 = New Label()
        Me.Label83 = New Label()
        Me.Label84 = New Label()
        Me.Label85 = New Label()
        Me.TrackBar1 = New TrackBar()
        Me.Label47 = New Label()
        Me.Label46 = New Label()
        Me.Label48 = New Label()
        Me.NumericUpDown15 = New NumericUpDown()
        Me.NumericUpDown14 = New NumericUpDown()
        Me.Label49 = New Label()
        Me.ComboBox13 = New ComboBox()
        Me.ComboBox12 = New ComboBox()
        Me.Label50 = New Label()
        Me.Label52 = New Label()
        Me.Label51 = New Label()
        Me.Label17 = New Label()
        Me.Label5 = New Label()
        Me.Label3 = New Label()
        Me.Label2 = New Label()
        Me.Label66 = New Label()
        Me.Label73 = New Label()
        Me.Button7 = New Button()
        Me.Button6 = New Button()
        Me.CheckBox31 = New CheckBox()
        Me.Button11 = New Button()
        Me.Button12 = New Button()
        Me.SaveFileDialog1 = New SaveFileDialog()
        Me.Label68 = New Label()
        Me.ComboBox16 = New ComboBox()
        Me.Label61 = New Label()
        Me.CheckBox32 = New CheckBox()
        Me.SuspendLayout()
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.Button28)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New Point(12, 6)
        Me.GroupBox1.Size = New Size(480, 54)
        Me.GroupBox1.Text = "Serial port"
        Me.Label29.AutoSize = True
        Me.Label29.Location = New Point(10, 24)
        Me.Label29.Text = "Port"
        Me.ComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox3.Location = New Point(50, 20)
        Me.ComboBox3.Size = New Size(110, 21)
        Me.Button28.Location = New Point(170, 18)
        Me.Button28.Size = New Size(80, 26)
        Me.Button28.Text = "Open"
        Me.Button28.Enabled = False
        Me.Button1.Location = New Point(256, 18)
        Me.Button1.Size = New Size(80, 26)
        Me.Button1.Text = "Rescan"
        Me.Button2.Location = New Point(342, 18)
        Me.Button2.Size = New Size(128, 26)
        Me.Button2.Text = "Update firmware..."
        Me.Button2.Enabled = False
        Me.PictureBox1.Location = New Point(504, 10)
        Me.PictureBox1.Size = New Size(50, 50)
        Me.Label67.AutoSize = True
        Me.Label67.Location = New Point(564, 30)
        Me.Label67.Text = "Generator control unit service"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New Point(12, 66)
        Me.TabControl1.Size = New Size(776, 470)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Text = "Live values"
        Me.TabPage3.Controls.Add(Me.GroupBox19)
        Me.TabPage3.Controls.Add(Me.GroupBox18)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.PictureBox2)
        Me.TabPage3.Text = "Engine starter"
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Text = "Configuration"
        Me.TabPage5.Controls.Add(Me.Label68)
        Me.TabPage5.Controls.Add(Me.GroupBox17)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Controls.Add(Me.GroupBox29)
        Me.TabPage5.Controls.Add(Me.GroupBox26)
        Me.TabPage5.Controls.Add(Me.Button8)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Button10)
        Me.TabPage5.Text = "Starter settings"
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Text = "Temperatures"
        Me.Panel2.Controls.Add(Me.GroupBox13)
        Me.Panel2.Controls.Add(Me.GroupBox14)
        Me.Panel2.Controls.Add(Me.GroupBox15)
        Me.Panel2.Controls.Add(Me.GroupBox16)
        Me.Panel2.Controls.Add(Me.GroupBox12)
        Me.Panel2.Dock = DockStyle.Fill
        Me.Panel2.Enabled = False
        Me.GroupBox13.Controls.Add(Me.Label20)
        Me.GroupBox13.Controls.Add(Me.Label12)
        Me.GroupBox13.Controls.Add(Me.Label21)
        Me.GroupBox13.Controls.Add(Me.Label18)
        Me.GroupBox13.Controls.Add(Me.Label22)
        Me.GroupBox13.Controls.Add(Me.Label32)
        Me.GroupBox13.Controls.Add(Me.Label23)
        Me.GroupBox13.Controls.Add(Me.Label64)
        Me.GroupBox13.Location = New Point(8, 8)
        Me.GroupBox13.Size = New Size(180, 126)
        Me.GroupBox13.Text = "Battery A"
        Me.Label20.AutoSize = True
        Me.Label20.Location = New Point(10, 22)
        Me.Label20.Text = "Voltage"
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(120, 22)
        Me.Label12.Text = "--"
        Me.Label21.AutoSize = True
        Me.Label21.Location = New Point(10, 46)
        Me.Label21.Text = "Current"
        Me.Label18.AutoSize = True
        Me.Label18.Location = New Point(120, 46)
        Me.Label18.Text = "--"
        Me.Label22.AutoSize = True
        Me.Label22.Location = New Point(10, 70)
        Me.Label22.Text = "Power"
        Me.Label32.AutoSize = True
        Me.Label32.Location = New Point(120, 70)
        Me.Label32.Text = "--"
        Me.Label23.AutoSize = True
        Me.Label23.Location = New Point(10, 94)
        Me.Label23.Text = "Energy"
        Me.Label64.AutoSize = True
        Me.Label64.Location = New Point(120, 94)
        Me.Label64.Text = "--"
        Me.GroupBox14.Controls.Add(Me.Label24)
        Me.GroupBox14.Controls.Add(Me.Label16)
        Me.GroupBox14.Controls.Add(Me.Label25)
        Me.GroupBox14.Controls.Add(Me.Label36)
        Me.GroupBox14.Controls.Add(Me.Label26)
        Me.GroupBox14.Controls.Add(Me.Label42)
        Me.GroupBox14.Controls.Add(Me.Label27)
        Me.GroupBox14.Controls.Add(Me.Label65)
        Me.GroupBox14.Location = New Point(196, 8)
        Me.GroupBox14.Size = New Size(180, 126)
        Me.GroupBox14.Text = "Battery B"
        Me.Label24.AutoSize = True
        Me.Label24.Location = New Point(10, 22)
        Me.Label24.Text = "Voltage"
        Me.Label16.AutoSize = True
        Me.Label16.Location = New Point(120, 22)
        Me.Label16.Text = "--"
        Me.Label25.AutoSize = True
        Me.Label25.Location = New Point(10, 46)
        Me.Label25.Text = "Current"
        Me.Label36.AutoSize = True
        Me.Label36.Location = New Point(120, 46)
        Me.Label36.Text = "--"
        Me.Label26.AutoSize = True
        Me.Label26.Location = New Point(10, 70)
        Me.Label26.Text = "Power"
        Me.Label42.AutoSize = True
        Me.Label42.Location = New Point(120, 70)
        Me.Label42.Text = "--"
        Me.Label27.AutoSize = True
        Me.Label27.Location = New Point(10, 94)
        Me.Label27.Text = "Energy"
        Me.Label65.AutoSize = True
        Me.Label65.Location = New Point(120, 94)
        Me.Label65.Text = "--"
        Me.GroupBox15.Controls.Add(Me.Label28)
        Me.GroupBox15.Controls.Add(Me.Label13)
        Me.GroupBox15.Controls.Add(Me.Label30)
        Me.GroupBox15.Controls.Add(Me.Label7)
        Me.GroupBox15.Controls.Add(Me.Label31)
        Me.GroupBox15.Controls.Add(Me.Label76)
        Me.GroupBox15.Controls.Add(Me.Label33)
        Me.GroupBox15.Controls.Add(Me.Label8)
        Me.GroupBox15.Controls.Add(Me.Label34)
        Me.GroupBox15.Controls.Add(Me.Label77)
        Me.GroupBox15.Location = New Point(384, 8)
        Me.GroupBox15.Size = New Size(180, 150)
        Me.GroupBox15.Text = "Motor"
        Me.Label28.AutoSize = True
        Me.Label28.Location = New Point(10, 22)
        Me.Label28.Text = "Voltage"
        Me.Label13.AutoSize = True
        Me.Label13.Location = New Point(120, 22)
        Me.Label13.Text = "--"
        Me.Label30.AutoSize = True
        Me.Label30.Location = New Point(10, 46)
        Me.Label30.Text = "Current A"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(120, 46)
        Me.Label7.Text = "--"
        Me.Label31.AutoSize = True
        Me.Label31.Location = New Point(10, 70)
        Me.Label31.Text = "Power A"
        Me.Label76.AutoSize = True
        Me.Label76.Location = New Point(120, 70)
        Me.Label76.Text = "--"
        Me.Label33.AutoSize = True
        Me.Label33.Location = New Point(10, 94)
        Me.Label33.Text = "Current B"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(120, 94)
        Me.Label8.Text = "--"
        Me.Label34.AutoSize = True
        Me.Label34.Location = New Point(10, 118)
        Me.Label34.Text = "Power B"
        Me.Label77.AutoSize = True
        Me.Label77.Location = New Point(120, 118)
        Me.Label77.Text = "--"
        Me.GroupBox16.Controls.Add(Me.Label35)
        Me.GroupBox16.Controls.Add(Me.Label6)
        Me.GroupBox16.Controls.Add(Me.Label37)
        Me.GroupBox16.Controls.Add(Me.Label14)
        Me.GroupBox16.Controls.Add(Me.Label39)
        Me.GroupBox16.Controls.Add(Me.Label78)
        Me.GroupBox16.Controls.Add(Me.Label40)
        Me.GroupBox16.Controls.Add(Me.Label9)
        Me.GroupBox16.Controls.Add(Me.Label41)
        Me.GroupBox16.Controls.Add(Me.Label15)
        Me.GroupBox16.Location = New Point(572, 8)
        Me.GroupBox16.Size = New Size(186, 150)
        Me.GroupBox16.Text = "Generator"
        Me.Label35.AutoSize = True
        Me.Label35.Location = New Point(10, 22)
        Me.Label35.Text = "Voltage"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(120, 22)
        Me.Label6.Text = "--"
        Me.Label37.AutoSize = True
        Me.Label37.Location = New Point(10, 46)
        Me.Label37.Text = "Current"
        Me.Label14.AutoSize = True
        Me.Label14.Location = New Point(120, 46)
        Me.Label14.Text = "--"
        Me.Label39.AutoSize = True
        Me.Label39.Location = New Point(10, 70)
        Me.Label39.Text = "Power"
        Me.Label78.AutoSize = True
        Me.Label78.Location = New Point(120, 70)
        Me.Label78.Text = "--"
        Me.Label40.AutoSize = True
        Me.Label40.Location = New Point(10, 94)
        Me.Label40.Text = "Voltage Vu"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(120, 94)
        Me.Label9.Text = "--"
        Me.Label41.AutoSize = True
        Me.Label41.Location = New Point(10, 118)
        Me.Label41.Text = "Voltage Vhv"
        Me.Label15.AutoSize = True
        Me.Label15.Location = New Point(120, 118)
        Me.Label15.Text = "--"
        Me.GroupBox12.Controls.Add(Me.Label43)
        Me.GroupBox12.Controls.Add(Me.Label19)
        Me.GroupBox12.Location = New Point(8, 166)
        Me.GroupBox12.Size = New Size(180, 52)
        Me.GroupBox12.Text = "Batteries and motor"
        Me.Label43.AutoSize = True
        Me.Label43.Location = New Point(10, 22)
        Me.Label43.Text = "Total power"
        Me.Label19.AutoSize = True
        Me.Label19.Location = New Point(120, 22)
        Me.Label19.Text = "--"
        Me.GroupBox19.Controls.Add(Me.Label2)
        Me.GroupBox19.Controls.Add(Me.Label72)
        Me.GroupBox19.Controls.Add(Me.Label4)
        Me.GroupBox19.Controls.Add(Me.Label73)
        Me.GroupBox19.Controls.Add(Me.Label44)
        Me.GroupBox19.Controls.Add(Me.Label3)
        Me.GroupBox19.Controls.Add(Me.Label45)
        Me.GroupBox19.Controls.Add(Me.Label52)
        Me.GroupBox19.Controls.Add(Me.Label11)
        Me.GroupBox19.Controls.Add(Me.Label17)
        Me.GroupBox19.Controls.Add(Me.Label10)
        Me.GroupBox19.Controls.Add(Me.Label71)
        Me.GroupBox19.Controls.Add(Me.Label5)
        Me.GroupBox19.Controls.Add(Me.Label69)
        Me.GroupBox19.Controls.Add(Me.Label61)
        Me.GroupBox19.Controls.Add(Me.Label66)
        Me.GroupBox19.Location = New Point(8, 8)
        Me.GroupBox19.Size = New Size(300, 196)
        Me.GroupBox19.Text = "Engine starter"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(10, 22)
        Me.Label2.Text = "Speed"
        Me.Label72.AutoSize = True
        Me.Label72.Location = New Point(120, 22)
        Me.Label72.Text = "--"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(10, 46)
        Me.Label4.Text = "PWM duty cycle"
        Me.Label73.AutoSize = True
        Me.Label73.Location = New Point(120, 46)
        Me.Label73.Text = "--"
        Me.Label44.AutoSize = True
        Me.Label44.Location = New Point(10, 70)
        Me.Label44.Text = "Starter current"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(120, 70)
        Me.Label3.Text = "--"
        Me.Label45.AutoSize = True
        Me.Label45.Location = New Point(10, 94)
        Me.Label45.Text = "Torque"
        Me.Label52.AutoSize = True
        Me.Label52.Location = New Point(120, 94)
        Me.Label52.Text = "--"
        Me.Label11.AutoSize = True
        Me.Label11.Location = New Point(10, 118)
        Me.Label11.Text = "Speed range"
        Me.Label17.AutoSize = True
        Me.Label17.Location = New Point(120, 118)
        Me.Label17.Text = "--"
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(10, 142)
        Me.Label10.Text = "Engine status"
        Me.Label71.AutoSize = True
        Me.Label71.Location = New Point(120, 142)
        Me.Label71.Text = "--"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(10, 166)
        Me.Label5.Text = "Arming"
        Me.Label69.AutoSize = True
        Me.Label69.Location = New Point(120, 166)
        Me.Label69.Text = "--"
        Me.Label61.AutoSize = True
        Me.Label61.Location = New Point(190, 22)
        Me.Label61.Text = "RPM"
        Me.Label66.AutoSize = True
        Me.Label66.Location = New Point(190, 46)
        Me.Label66.Text = "%"
        Me.GroupBox18.Controls.Add(Me.Button6)
        Me.GroupBox18.Controls.Add(Me.Button7)
        Me.GroupBox18.Controls.Add(Me.Label63)
        Me.GroupBox18.Location = New Point(316, 8)
        Me.GroupBox18.Size = New Size(440, 60)
        Me.GroupBox18.Text = "Engine"
        Me.GroupBox18.Enabled = False
        Me.Button6.Location = New Point(10, 22)
        Me.Button6.Size = New Size(120, 26)
        Me.Button6.Text = "Start engine..."
        Me.Button6.Enabled = False
        Me.Button7.Location = New Point(140, 22)
        Me.Button7.Size = New Size(120, 26)
        Me.Button7.Text = "Stop starter"
        Me.Label63.AutoSize = True
        Me.Label63.Location = New Point(270, 28)
        Me.Label63.Text = "Start: armed and Ready"
        Me.GroupBox3.Controls.Add(Me.CheckBox21)
        Me.GroupBox3.Controls.Add(Me.CheckBox22)
        Me.GroupBox3.Controls.Add(Me.CheckBox23)
        Me.GroupBox3.Controls.Add(Me.Button36)
        Me.GroupBox3.Location = New Point(316, 76)
        Me.GroupBox3.Size = New Size(440, 60)
        Me.GroupBox3.Text = "GCU features"
        Me.GroupBox3.Enabled = False
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New Point(10, 26)
        Me.CheckBox21.Text = "MPO"
        Me.CheckBox21.Tag = "MPO"
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New Point(90, 26)
        Me.CheckBox22.Text = "BCA"
        Me.CheckBox22.Tag = "BCA"
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New Point(170, 26)
        Me.CheckBox23.Text = "BCB"
        Me.CheckBox23.Tag = "BCB"
        Me.Button36.Location = New Point(300, 22)
        Me.Button36.Size = New Size(120, 26)
        Me.Button36.Text = "Reset GCU"
        Me.GroupBox4.Controls.Add(Me.Button12)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Location = New Point(316, 144)
        Me.GroupBox4.Size = New Size(440, 60)
        Me.GroupBox4.Text = "Logging"
        Me.Button12.Location = New Point(10, 22)
        Me.Button12.Size = New Size(120, 26)
        Me.Button12.Text = "Start logging"
        Me.Button11.Location = New Point(140, 22)
        Me.Button11.Size = New Size(120, 26)
        Me.Button11.Text = "Chart..."
        Me.PictureBox2.Location = New Point(8, 212)
        Me.PictureBox2.Size = New Size(100, 60)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(8, 8)
        Me.Label1.Text = "Settings stored in the GCU: read them, change them, write them back and verify them."
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox8.Controls.Add(Me.Label47)
        Me.GroupBox8.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox8.Location = New Point(8, 30)
        Me.GroupBox8.Size = New Size(270, 80)
        Me.GroupBox8.Text = "Battery"
        Me.Label46.AutoSize = True
        Me.Label46.Location = New Point(10, 24)
        Me.Label46.Text = "Battery voltage [V]"
        Me.NumericUpDown1.Location = New Point(180, 22)
        Me.NumericUpDown1.Size = New Size(70, 20)
        Me.NumericUpDown1.Maximum = 99.9D
        Me.NumericUpDown1.DecimalPlaces = 1
        Me.NumericUpDown1.Increment = 0.1D
        Me.Label47.AutoSize = True
        Me.Label47.Location = New Point(10, 52)
        Me.Label47.Text = "High current limit [A]"
        Me.NumericUpDown2.Location = New Point(180, 50)
        Me.NumericUpDown2.Size = New Size(70, 20)
        Me.NumericUpDown2.Maximum = 9.9D
        Me.NumericUpDown2.DecimalPlaces = 1
        Me.NumericUpDown2.Increment = 0.1D
        Me.GroupBox11.Controls.Add(Me.Label48)
        Me.GroupBox11.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox11.Location = New Point(8, 116)
        Me.GroupBox11.Size = New Size(270, 54)
        Me.GroupBox11.Text = "Undervolt"
        Me.Label48.AutoSize = True
        Me.Label48.Location = New Point(10, 24)
        Me.Label48.Text = "Undervolt period"
        Me.NumericUpDown4.Location = New Point(180, 22)
        Me.NumericUpDown4.Size = New Size(70, 20)
        Me.NumericUpDown4.Maximum = 999
        Me.GroupBox10.Controls.Add(Me.Label49)
        Me.GroupBox10.Controls.Add(Me.NumericUpDown5)
        Me.GroupBox10.Controls.Add(Me.Label50)
        Me.GroupBox10.Controls.Add(Me.ComboBox2)
        Me.GroupBox10.Location = New Point(8, 176)
        Me.GroupBox10.Size = New Size(270, 80)
        Me.GroupBox10.Text = "Ripple"
        Me.Label49.AutoSize = True
        Me.Label49.Location = New Point(10, 24)
        Me.Label49.Text = "Ripple proportion [%]"
        Me.NumericUpDown5.Location = New Point(180, 22)
        Me.NumericUpDown5.Size = New Size(70, 20)
        Me.NumericUpDown5.Maximum = 99.9D
        Me.NumericUpDown5.DecimalPlaces = 1
        Me.NumericUpDown5.Increment = 0.1D
        Me.Label50.AutoSize = True
        Me.Label50.Location = New Point(10, 52)
        Me.Label50.Text = "Ripple period"
        Me.ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New Point(180, 50)
        Me.ComboBox2.Size = New Size(80, 21)
        Me.ComboBox2.Items.AddRange(New Object() {"1 cycle", "2 cycles", "4 cycles", "8 cycles"})
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.NumericUpDown6)
        Me.GroupBox6.Location = New Point(8, 262)
        Me.GroupBox6.Size = New Size(270, 54)
        Me.GroupBox6.Text = "Address"
        Me.Label51.AutoSize = True
        Me.Label51.Location = New Point(10, 24)
        Me.Label51.Text = "GCU address"
        Me.NumericUpDown6.Location = New Point(180, 22)
        Me.NumericUpDown6.Size = New Size(70, 20)
        Me.NumericUpDown6.Maximum = 99999
        Me.GroupBox7.Controls.Add(Me.CheckBox1)
        Me.GroupBox7.Controls.Add(Me.CheckBox2)
        Me.GroupBox7.Controls.Add(Me.CheckBox3)
        Me.GroupBox7.Controls.Add(Me.CheckBox5)
        Me.GroupBox7.Location = New Point(290, 30)
        Me.GroupBox7.Size = New Size(240, 124)
        Me.GroupBox7.Text = "Status word S0"
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New Point(10, 22)
        Me.CheckBox1.Text = "VbLow"
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New Point(10, 46)
        Me.CheckBox2.Text = "VbHigh"
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New Point(10, 70)
        Me.CheckBox3.Text = "Undervolt"
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New Point(10, 94)
        Me.CheckBox5.Text = "RunDown/Off"
        Me.GroupBox9.Controls.Add(Me.CheckBox10)
        Me.GroupBox9.Controls.Add(Me.CheckBox11)
        Me.GroupBox9.Controls.Add(Me.CheckBox12)
        Me.GroupBox9.Controls.Add(Me.CheckBox13)
        Me.GroupBox9.Controls.Add(Me.CheckBox14)
        Me.GroupBox9.Location = New Point(290, 162)
        Me.GroupBox9.Size = New Size(240, 148)
        Me.GroupBox9.Text = "Power status Ps"
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New Point(10, 22)
        Me.CheckBox10.Text = "GCU error"
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New Point(10, 46)
        Me.CheckBox11.Text = "Power supply error"
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New Point(10, 70)
        Me.CheckBox12.Text = "Power not on error"
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New Point(10, 94)
        Me.CheckBox13.Text = "Power controller error"
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New Point(10, 118)
        Me.CheckBox14.Text = "Battery controller error"
        Me.Button3.Location = New Point(8, 330)
        Me.Button3.Size = New Size(100, 26)
        Me.Button3.Text = "Read"
        Me.Button3.Enabled = False
        Me.Button4.Location = New Point(116, 330)
        Me.Button4.Size = New Size(100, 26)
        Me.Button4.Text = "Write"
        Me.Button4.Enabled = False
        Me.Button5.Location = New Point(224, 330)
        Me.Button5.Size = New Size(100, 26)
        Me.Button5.Text = "Verify"
        Me.Button5.Enabled = False
        Me.Label68.AutoSize = True
        Me.Label68.Location = New Point(8, 8)
        Me.Label68.Text = "Settings stored in the engine starter module."
        Me.GroupBox17.Controls.Add(Me.Label54)
        Me.GroupBox17.Controls.Add(Me.NumericUpDown10)
        Me.GroupBox17.Controls.Add(Me.Label55)
        Me.GroupBox17.Controls.Add(Me.NumericUpDown11)
        Me.GroupBox17.Controls.Add(Me.Label56)
        Me.GroupBox17.Controls.Add(Me.ComboBox12)
        Me.GroupBox17.Location = New Point(8, 30)
        Me.GroupBox17.Size = New Size(290, 106)
        Me.GroupBox17.Text = "Cranking"
        Me.Label54.AutoSize = True
        Me.Label54.Location = New Point(10, 24)
        Me.Label54.Text = "Cranking time [s]"
        Me.NumericUpDown10.Location = New Point(190, 22)
        Me.NumericUpDown10.Size = New Size(70, 20)
        Me.NumericUpDown10.Maximum = 99.9D
        Me.NumericUpDown10.DecimalPlaces = 1
        Me.NumericUpDown10.Increment = 0.1D
        Me.Label55.AutoSize = True
        Me.Label55.Location = New Point(10, 50)
        Me.Label55.Text = "Cranking speed [RPM]"
        Me.NumericUpDown11.Location = New Point(190, 48)
        Me.NumericUpDown11.Size = New Size(80, 20)
        Me.NumericUpDown11.Maximum = 99900
        Me.NumericUpDown11.Increment = 100
        Me.Label56.AutoSize = True
        Me.Label56.Location = New Point(10, 76)
        Me.Label56.Text = "Current limit"
        Me.ComboBox12.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox12.Location = New Point(190, 74)
        Me.ComboBox12.Size = New Size(80, 21)
        Me.ComboBox12.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.ComboBox13)
        Me.GroupBox2.Controls.Add(Me.Label60)
        Me.GroupBox2.Controls.Add(Me.ComboBox16)
        Me.GroupBox2.Location = New Point(8, 142)
        Me.GroupBox2.Size = New Size(290, 80)
        Me.GroupBox2.Text = "Motor"
        Me.Label57.AutoSize = True
        Me.Label57.Location = New Point(10, 24)
        Me.Label57.Text = "Motor poles"
        Me.ComboBox13.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox13.Location = New Point(190, 22)
        Me.ComboBox13.Size = New Size(80, 21)
        Me.ComboBox13.Items.AddRange(New Object() {"2", "4", "6", "8", "10", "12", "14", "16"})
        Me.Label60.AutoSize = True
        Me.Label60.Location = New Point(10, 52)
        Me.Label60.Text = "Hall position offset"
        Me.ComboBox16.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox16.Location = New Point(190, 50)
        Me.ComboBox16.Size = New Size(80, 21)
        Me.ComboBox16.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.GroupBox29.Controls.Add(Me.Label58)
        Me.GroupBox29.Controls.Add(Me.NumericUpDown14)
        Me.GroupBox29.Controls.Add(Me.Label59)
        Me.GroupBox29.Controls.Add(Me.NumericUpDown15)
        Me.GroupBox29.Location = New Point(8, 228)
        Me.GroupBox29.Size = New Size(290, 80)
        Me.GroupBox29.Text = "PWM"
        Me.Label58.AutoSize = True
        Me.Label58.Location = New Point(10, 24)
        Me.Label58.Text = "Initial PWM [%]"
        Me.NumericUpDown14.Location = New Point(190, 22)
        Me.NumericUpDown14.Size = New Size(70, 20)
        Me.NumericUpDown14.Maximum = 99
        Me.Label59.AutoSize = True
        Me.Label59.Location = New Point(10, 52)
        Me.Label59.Text = "PWM increase"
        Me.NumericUpDown15.Location = New Point(190, 50)
        Me.NumericUpDown15.Size = New Size(70, 20)
        Me.NumericUpDown15.Maximum = 999
        Me.GroupBox26.Controls.Add(Me.CheckBox30)
        Me.GroupBox26.Controls.Add(Me.CheckBox31)
        Me.GroupBox26.Controls.Add(Me.CheckBox32)
        Me.GroupBox26.Location = New Point(310, 30)
        Me.GroupBox26.Size = New Size(200, 106)
        Me.GroupBox26.Text = "Flags Cf"
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.Location = New Point(10, 22)
        Me.CheckBox30.Text = "Cf bit 7"
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Location = New Point(10, 46)
        Me.CheckBox31.Text = "Cf bit 6"
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.Location = New Point(10, 70)
        Me.CheckBox32.Text = "Cf bit 5"
        Me.Button8.Location = New Point(8, 330)
        Me.Button8.Size = New Size(100, 26)
        Me.Button8.Text = "Read"
        Me.Button8.Enabled = False
        Me.Button9.Location = New Point(116, 330)
        Me.Button9.Size = New Size(100, 26)
        Me.Button9.Text = "Write"
        Me.Button9.Enabled = False
        Me.Button10.Location = New Point(224, 330)
        Me.Button10.Size = New Size(100, 26)
        Me.Button10.Text = "Verify"
        Me.Button10.Enabled = False
        Me.Panel3.Controls.Add(Me.Label62)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.GroupBox20)
        Me.Panel3.Controls.Add(Me.Label86)
        Me.Panel3.Controls.Add(Me.GroupBox21)
        Me.Panel3.Controls.Add(Me.Label87)
        Me.Panel3.Controls.Add(Me.GroupBox22)
        Me.Panel3.Controls.Add(Me.Label88)
        Me.Panel3.Controls.Add(Me.GroupBox23)
        Me.Panel3.Controls.Add(Me.Label89)
        Me.Panel3.Controls.Add(Me.GroupBox24)
        Me.Panel3.Dock = DockStyle.Fill
        Me.Panel3.Enabled = False
        Me.Label62.AutoSize = True
        Me.Label62.Location = New Point(8, 8)
        Me.Label62.Text = "Red at or above 85 °C (batteries 50 °C)."
        Me.Label38.AutoSize = True
        Me.Label38.Location = New Point(8, 34)
        Me.Label38.Text = "GCU (T)"
        Me.GroupBox20.Controls.Add(Me.TrackBar1)
        Me.GroupBox20.Controls.Add(Me.Label53)
        Me.GroupBox20.Controls.Add(Me.Label75)
        Me.GroupBox20.Controls.Add(Me.Label79)
        Me.GroupBox20.Controls.Add(Me.Label80)
        Me.GroupBox20.Controls.Add(Me.Label81)
        Me.GroupBox20.Controls.Add(Me.Label82)
        Me.GroupBox20.Controls.Add(Me.Label83)
        Me.GroupBox20.Controls.Add(Me.Label84)
        Me.GroupBox20.Controls.Add(Me.Label85)
        Me.GroupBox20.Location = New Point(8, 52)
        Me.GroupBox20.Size = New Size(140, 320)
        Me.GroupBox20.Text = "T"
        Me.TrackBar1.Location = New Point(10, 20)
        Me.TrackBar1.Maximum = 120
        Me.TrackBar1.Minimum = -40
        Me.TrackBar1.Orientation = Orientation.Vertical
        Me.TrackBar1.Size = New Size(45, 290)
        Me.TrackBar1.TickFrequency = 20
        Me.TrackBar1.TickStyle = TickStyle.Both
        Me.Label53.AutoSize = True
        Me.Label53.Location = New Point(60, 26)
        Me.Label53.Text = "120"
        Me.Label75.AutoSize = True
        Me.Label75.Location = New Point(60, 60)
        Me.Label75.Text = "100"
        Me.Label79.AutoSize = True
        Me.Label79.Location = New Point(60, 94)
        Me.Label79.Text = "80"
        Me.Label80.AutoSize = True
        Me.Label80.Location = New Point(60, 128)
        Me.Label80.Text = "60"
        Me.Label81.AutoSize = True
        Me.Label81.Location = New Point(60, 162)
        Me.Label81.Text = "40"
        Me.Label82.AutoSize = True
        Me.Label82.Location = New Point(60, 196)
        Me.Label82.Text = "20"
        Me.Label83.AutoSize = True
        Me.Label83.Location = New Point(60, 230)
        Me.Label83.Text = "0"
        Me.Label84.AutoSize = True
        Me.Label84.Location = New Point(60, 264)
        Me.Label84.Text = "-20"
        Me.Label85.AutoSize = True
        Me.Label85.Location = New Point(60, 298)
        Me.Label85.Text = "-40"
        Me.Label86.AutoSize = True
        Me.Label86.Location = New Point(158, 34)
        Me.Label86.Text = "Battery A (Tba)"
        Me.GroupBox21.Controls.Add(Me.TrackBar2)
        Me.GroupBox21.Controls.Add(Me.Label90)
        Me.GroupBox21.Controls.Add(Me.Label91)
        Me.GroupBox21.Controls.Add(Me.Label92)
        Me.GroupBox21.Controls.Add(Me.Label93)
        Me.GroupBox21.Controls.Add(Me.Label94)
        Me.GroupBox21.Controls.Add(Me.Label95)
        Me.GroupBox21.Controls.Add(Me.Label96)
        Me.GroupBox21.Controls.Add(Me.Label97)
        Me.GroupBox21.Controls.Add(Me.Label98)
        Me.GroupBox21.Location = New Point(158, 52)
        Me.GroupBox21.Size = New Size(140, 320)
        Me.GroupBox21.Text = "Tba"
        Me.TrackBar2.Location = New Point(10, 20)
        Me.TrackBar2.Maximum = 120
        Me.TrackBar2.Minimum = -40
        Me.TrackBar2.Orientation = Orientation.Vertical
        Me.TrackBar2.Size = New Size(45, 290)
        Me.TrackBar2.TickFrequency = 20
        Me.TrackBar2.TickStyle = TickStyle.Both
        Me.Label90.AutoSize = True
        Me.Label90.Location = New Point(60, 26)
        Me.Label90.Text = "120"
        Me.Label91.AutoSize = True
        Me.Label91.Location = New Point(60, 60)
        Me.Label91.Text = "100"
        Me.Label92.AutoSize = True
        Me.Label92.Location = New Point(60, 94)
        Me.Label92.Text = "80"
        Me.Label93.AutoSize = True
        Me.Label93.Location = New Point(60, 128)
        Me.Label93.Text = "60"
        Me.Label94.AutoSize = True
        Me.Label94.Location = New Point(60, 162)
        Me.Label94.Text = "40"
        Me.Label95.AutoSize = True
        Me.Label95.Location = New Point(60, 196)
        Me.Label95.Text = "20"
        Me.Label96.AutoSize = True
        Me.Label96.Location = New Point(60, 230)
        Me.Label96.Text = "0"
        Me.Label97.AutoSize = True
        Me.Label97.Location = New Point(60, 264)
        Me.Label97.Text = "-20"
        Me.Label98.AutoSize = True
        Me.Label98.Location = New Point(60, 298)
        Me.Label98.Text = "-40"
        Me.Label87.AutoSize = True
        Me.Label87.Location = New Point(308, 34)
        Me.Label87.Text = "Battery B (Tbb)"
        Me.GroupBox22.Controls.Add(Me.TrackBar3)
        Me.GroupBox22.Controls.Add(Me.Label99)
        Me.GroupBox22.Controls.Add(Me.Label100)
        Me.GroupBox22.Controls.Add(Me.Label101)
        Me.GroupBox22.Controls.Add(Me.Label102)
        Me.GroupBox22.Controls.Add(Me.Label103)
        Me.GroupBox22.Controls.Add(Me.Label104)
        Me.GroupBox22.Controls.Add(Me.Label105)
        Me.GroupBox22.Controls.Add(Me.Label106)
        Me.GroupBox22.Controls.Add(Me.Label107)
        Me.GroupBox22.Location = New Point(308, 52)
        Me.GroupBox22.Size = New Size(140, 320)
        Me.GroupBox22.Text = "Tbb"
        Me.TrackBar3.Location = New Point(10, 20)
        Me.TrackBar3.Maximum = 120
        Me.TrackBar3.Minimum = -40
        Me.TrackBar3.Orientation = Orientation.Vertical
        Me.TrackBar3.Size = New Size(45, 290)
        Me.TrackBar3.TickFrequency = 20
        Me.TrackBar3.TickStyle = TickStyle.Both
        Me.Label99.AutoSize = True
        Me.Label99.Location = New Point(60, 26)
        Me.Label99.Text = "120"
        Me.Label100.AutoSize = True
        Me.Label100.Location = New Point(60, 60)
        Me.Label100.Text = "100"
        Me.Label101.AutoSize = True
        Me.Label101.Location = New Point(60, 94)
        Me.Label101.Text = "80"
        Me.Label102.AutoSize = True
        Me.Label102.Location = New Point(60, 128)
        Me.Label102.Text = "60"
        Me.Label103.AutoSize = True
        Me.Label103.Location = New Point(60, 162)
        Me.Label103.Text = "40"
        Me.Label104.AutoSize = True
        Me.Label104.Location = New Point(60, 196)
        Me.Label104.Text = "20"
        Me.Label105.AutoSize = True
        Me.Label105.Location = New Point(60, 230)
        Me.Label105.Text = "0"
        Me.Label106.AutoSize = True
        Me.Label106.Location = New Point(60, 264)
        Me.Label106.Text = "-20"
        Me.Label107.AutoSize = True
        Me.Label107.Location = New Point(60, 298)
        Me.Label107.Text = "-40"
        Me.Label88.AutoSize = True
        Me.Label88.Location = New Point(458, 34)
        Me.Label88.Text = "Generator (Tg)"
        Me.GroupBox23.Controls.Add(Me.TrackBar4)
        Me.GroupBox23.Controls.Add(Me.Label108)
        Me.GroupBox23.Controls.Add(Me.Label109)
        Me.GroupBox23.Controls.Add(Me.Label110)
        Me.GroupBox23.Controls.Add(Me.Label111)
        Me.GroupBox23.Controls.Add(Me.Label112)
        Me.GroupBox23.Controls.Add(Me.Label113)
        Me.GroupBox23.Controls.Add(Me.Label114)
        Me.GroupBox23.Controls.Add(Me.Label115)
        Me.GroupBox23.Controls.Add(Me.Label116)
        Me.GroupBox23.Location = New Point(458, 52)
        Me.GroupBox23.Size = New Size(140, 320)
        Me.GroupBox23.Text = "Tg"
        Me.TrackBar4.Location = New Point(10, 20)
        Me.TrackBar4.Maximum = 120
        Me.TrackBar4.Minimum = -40
        Me.TrackBar4.Orientation = Orientation.Vertical
        Me.TrackBar4.Size = New Size(45, 290)
        Me.TrackBar4.TickFrequency = 20
        Me.TrackBar4.TickStyle = TickStyle.Both
        Me.Label108.AutoSize = True
        Me.Label108.Location = New Point(60, 26)
        Me.Label108.Text = "120"
        Me.Label109.AutoSize = True
        Me.Label109.Location = New Point(60, 60)
        Me.Label109.Text = "100"
        Me.Label110.AutoSize = True
        Me.Label110.Location = New Point(60, 94)
        Me.Label110.Text = "80"
        Me.Label111.AutoSize = True
        Me.Label111.Location = New Point(60, 128)
        Me.Label111.Text = "60"
        Me.Label112.AutoSize = True
        Me.Label112.Location = New Point(60, 162)
        Me.Label112.Text = "40"
        Me.Label113.AutoSize = True
        Me.Label113.Location = New Point(60, 196)
        Me.Label113.Text = "20"
        Me.Label114.AutoSize = True
        Me.Label114.Location = New Point(60, 230)
        Me.Label114.Text = "0"
        Me.Label115.AutoSize = True
        Me.Label115.Location = New Point(60, 264)
        Me.Label115.Text = "-20"
        Me.Label116.AutoSize = True
        Me.Label116.Location = New Point(60, 298)
        Me.Label116.Text = "-40"
        Me.Label89.AutoSize = True
        Me.Label89.Location = New Point(608, 34)
        Me.Label89.Text = "Starter (Te)"
        Me.GroupBox24.Controls.Add(Me.TrackBar5)
        Me.GroupBox24.Controls.Add(Me.Label117)
        Me.GroupBox24.Controls.Add(Me.Label118)
        Me.GroupBox24.Controls.Add(Me.Label119)
        Me.GroupBox24.Controls.Add(Me.Label120)
        Me.GroupBox24.Controls.Add(Me.Label121)
        Me.GroupBox24.Controls.Add(Me.Label122)
        Me.GroupBox24.Controls.Add(Me.Label123)
        Me.GroupBox24.Controls.Add(Me.Label124)
        Me.GroupBox24.Controls.Add(Me.Label125)
        Me.GroupBox24.Location = New Point(608, 52)
        Me.GroupBox24.Size = New Size(140, 320)
        Me.GroupBox24.Text = "Te"
        Me.TrackBar5.Location = New Point(10, 20)
        Me.TrackBar5.Maximum = 120
        Me.TrackBar5.Minimum = -40
        Me.TrackBar5.Orientation = Orientation.Vertical
        Me.TrackBar5.Size = New Size(45, 290)
        Me.TrackBar5.TickFrequency = 20
        Me.TrackBar5.TickStyle = TickStyle.Both
        Me.Label117.AutoSize = True
        Me.Label117.Location = New Point(60, 26)
        Me.Label117.Text = "120"
        Me.Label118.AutoSize = True
        Me.Label118.Location = New Point(60, 60)
        Me.Label118.Text = "100"
        Me.Label119.AutoSize = True
        Me.Label119.Location = New Point(60, 94)
        Me.Label119.Text = "80"
        Me.Label120.AutoSize = True
        Me.Label120.Location = New Point(60, 128)
        Me.Label120.Text = "60"
        Me.Label121.AutoSize = True
        Me.Label121.Location = New Point(60, 162)
        Me.Label121.Text = "40"
        Me.Label122.AutoSize = True
        Me.Label122.Location = New Point(60, 196)
        Me.Label122.Text = "20"
        Me.Label123.AutoSize = True
        Me.Label123.Location = New Point(60, 230)
        Me.Label123.Text = "0"
        Me.Label124.AutoSize = True
        Me.Label124.Location = New Point(60, 264)
        Me.Label124.Text = "-20"
        Me.Label125.AutoSize = True
        Me.Label125.Location = New Point(60, 298)
        Me.Label125.Text = "-40"
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.ToolStripProgressBar1.Size = New Size(200, 16)
        Me.ToolStripProgressBar1.Visible = False
        Me.Timer1.Interval = 100
        Me.OpenFileDialog1.Filter = "Intel HEX files (*.hex)|*.hex|All files (*.*)|*.*"
        Me.SaveFileDialog1.Filter = "CSV files (*.csv)|*.csv"
        Me.SaveFileDialog1.DefaultExt = "csv"
        Me.ClientSize = New Size(800, 562)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Text = "GCU service"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' With WithEvents, a method carrying a Handles clause for one of these fields is attached when
    ''' the field is assigned and detached when it is reassigned or set to Nothing. Renaming a field
    ''' breaks those Handles clauses at compile time.
    ''' </summary>
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label29 As Label
    ''' <summary>
    ''' The Open button is created with Enabled set to False, so it cannot be clicked until code
    ''' sets Enabled to True. It sits in the serial port group beside the port list.
    ''' </summary>
    Friend WithEvents Button28 As Button
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen, so code reading
    ''' the selection must allow for that state.
    ''' </summary>
    Friend WithEvents ComboBox3 As ComboBox
    ''' <summary>
    ''' SerialPort raises DataReceived, ErrorReceived and PinChanged on a secondary thread, so any
    ''' handler wired through WithEvents must marshal to the UI thread with Invoke or BeginInvoke
    ''' before it touches the controls declared here.
    ''' </summary>
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    ''' <summary>
    ''' The strip holds ToolStripStatusLabel1 first and then ToolStripProgressBar1, in the order
    ''' given to AddRange. That order decides their left-to-right placement.
    ''' </summary>
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    ''' <summary>
    ''' This is the Windows Forms timer, since its constructor takes the components container, so
    ''' Tick runs on the UI thread. Interval is 100 ms, and InitializeComponent never enables it, so
    ''' Tick does not fire until Start is called or Enabled is set.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    ''' <summary>
    ''' Rescan is the only button in the serial port group that starts enabled.
    ''' </summary>
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' FileName is meaningful only when ShowDialog returns DialogResult.OK. After a cancel it must
    ''' not be used as a fresh choice.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    ''' <summary>
    ''' Update firmware is created disabled, like Open.
    ''' </summary>
    Friend WithEvents Button2 As Button
    ''' <summary>
    ''' The bar starts hidden at 200 by 16 pixels and keeps the default range of 0 to 100. Any Value
    ''' outside that range throws.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents TabPage3 As TabPage
    ''' <summary>
    ''' Panel2 fills the Live values tab and starts disabled. A disabled container disables all of
    ''' its child controls, so every readout group on that tab stays greyed until the panel itself
    ''' is enabled.
    ''' </summary>
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TabPage2 As TabPage
    ''' <summary>
    ''' Read, Write and Verify share y 330 and step 108 pixels apart, from x 8 to 116 to 224. The
    ''' starter settings tab uses the same layout for Button8 to Button10, and all six buttons start
    ''' disabled.
    ''' </summary>
    Friend WithEvents Button5 As Button
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    ''' <summary>
    ''' Value is a Decimal kept within Minimum to Maximum. Assigning a value outside that range, for
    ''' example when loading settings from a file, throws ArgumentOutOfRangeException instead of
    ''' clamping.
    ''' </summary>
    Friend WithEvents NumericUpDown5 As NumericUpDown
    Friend WithEvents Label35 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents GroupBox8 As GroupBox
    ''' <summary>
    ''' Minimum keeps its default of 0, so with one decimal place the range is 0.0 to 9.9 in steps
    ''' of 0.1.
    ''' </summary>
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Label67 As Label
    Friend WithEvents PictureBox1 As PictureBox
    ''' <summary>
    ''' Tabs are added in the order TabPage1, TabPage3, TabPage2, TabPage5, TabPage4, so a tab's
    ''' number is not its index. TabPage2, Configuration, is index 2, while TabPage3, Engine
    ''' starter, is index 1.
    ''' </summary>
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents Label44 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents GroupBox26 As GroupBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox29 As GroupBox
    Friend WithEvents Label76 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents GroupBox12 As GroupBox
    ''' <summary>
    ''' DecimalPlaces stays at 0 and Minimum at 0, so the address accepts whole numbers from 0 to
    ''' 99999.
    ''' </summary>
    Friend WithEvents NumericUpDown6 As NumericUpDown
    Friend WithEvents Label43 As Label
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents Label32 As Label
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents Label18 As Label
    Friend WithEvents GroupBox13 As GroupBox
    ''' <summary>
    ''' Live value labels pair with the caption in the same row at x 120. This one is Battery A
    ''' voltage, which shows "--" until it is set.
    ''' </summary>
    Friend WithEvents Label12 As Label
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents GroupBox17 As GroupBox
    Friend WithEvents Label37 As Label
    Friend WithEvents CheckBox30 As CheckBox
    Friend WithEvents Label54 As Label
    Friend WithEvents Label55 As Label
    ''' <summary>
    ''' The arrows step by 100, up to 99900, but a typed value does not have to be a multiple of
    ''' 100.
    ''' </summary>
    Friend WithEvents NumericUpDown11 As NumericUpDown
    Friend WithEvents NumericUpDown10 As NumericUpDown
    Friend WithEvents Label57 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label26 As Label
    ''' <summary>
    ''' The list is DropDownList, so only the four listed periods can be chosen. Index 0 to 3 maps
    ''' to 1, 2, 4 and 8 cycles.
    ''' </summary>
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    ''' <summary>
    ''' Both the Engine group and Button6 are created disabled. Enabling only the group lets Stop
    ''' starter work but leaves Start engine disabled until its own Enabled is also set.
    ''' </summary>
    Friend WithEvents GroupBox18 As GroupBox
    ''' <summary>
    ''' Reset GCU sits in the GCU features group, which starts disabled, so it cannot be clicked
    ''' until that group is enabled.
    ''' </summary>
    Friend WithEvents Button36 As Button
    Friend WithEvents CheckBox22 As CheckBox
    ''' <summary>
    ''' Tag holds the same string as Text ("MPO"), and CheckBox22 and CheckBox23 follow the same
    ''' pattern. Code can read the feature name from Tag even if the caption changes.
    ''' </summary>
    Friend WithEvents CheckBox21 As CheckBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label41 As Label
    ''' <summary>
    ''' This caption is fixed text set once in InitializeComponent.
    ''' </summary>
    Friend WithEvents Label63 As Label
    ''' <summary>
    ''' This note is static text. Nothing in InitializeComponent colours any control.
    ''' </summary>
    Friend WithEvents Label62 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label72 As Label
    Friend WithEvents Label71 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents GroupBox19 As GroupBox
    Friend WithEvents Label78 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents CheckBox23 As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents TabPage4 As TabPage
    ''' <summary>
    ''' Panel3 fills the Temperatures tab and starts disabled, which greys all five scales.
    ''' </summary>
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label89 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents GroupBox24 As GroupBox
    Friend WithEvents Label117 As Label
    Friend WithEvents Label118 As Label
    Friend WithEvents Label119 As Label
    Friend WithEvents Label120 As Label
    Friend WithEvents Label121 As Label
    Friend WithEvents Label122 As Label
    Friend WithEvents Label123 As Label
    Friend WithEvents Label124 As Label
    Friend WithEvents Label125 As Label
    ''' <summary>
    ''' Value is an Integer that must lie within Minimum to Maximum. Setting it outside that range
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents TrackBar5 As TrackBar
    Friend WithEvents GroupBox23 As GroupBox
    Friend WithEvents Label108 As Label
    Friend WithEvents Label109 As Label
    Friend WithEvents Label110 As Label
    Friend WithEvents Label111 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents Label113 As Label
    Friend WithEvents Label114 As Label
    Friend WithEvents Label115 As Label
    Friend WithEvents Label116 As Label
    ''' <summary>
    ''' All five scales share one setup: a vertical range of -40 to 120 with TickFrequency 20. That
    ''' gives (120 - (-40)) / 20 = 8 intervals and 9 ticks, one for each scale label.
    ''' </summary>
    Friend WithEvents TrackBar4 As TrackBar
    Friend WithEvents GroupBox22 As GroupBox
    Friend WithEvents Label99 As Label
    Friend WithEvents Label100 As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents Label102 As Label
    Friend WithEvents Label103 As Label
    Friend WithEvents Label104 As Label
    Friend WithEvents Label105 As Label
    Friend WithEvents Label106 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents TrackBar3 As TrackBar
    Friend WithEvents GroupBox21 As GroupBox
    Friend WithEvents Label90 As Label
    Friend WithEvents Label91 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label96 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents Label98 As Label
    Friend WithEvents TrackBar2 As TrackBar
    Friend WithEvents GroupBox20 As GroupBox
    ''' <summary>
    ''' On a vertical TrackBar, Maximum sits at the top, so "120" is placed first at y 26. Each
    ''' lower label steps down 34 pixels, ending with "-40" at y 298.
    ''' </summary>
    Friend WithEvents Label53 As Label
    Friend WithEvents Label75 As Label
    Friend WithEvents Label79 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents Label81 As Label
    Friend WithEvents Label82 As Label
    Friend WithEvents Label83 As Label
    Friend WithEvents Label84 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents Label47 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label48 As Label
    ''' <summary>
    ''' The range is 0 to 999 in whole steps.
    ''' </summary>
    Friend WithEvents NumericUpDown15 As NumericUpDown
    ''' <summary>
    ''' The range is 0 to 99 in whole steps.
    ''' </summary>
    Friend WithEvents NumericUpDown14 As NumericUpDown
    Friend WithEvents Label49 As Label
    ''' <summary>
    ''' The eight items are the even numbers 2 to 16, so index i holds 2 × (i + 1). For example,
    ''' index 3 shows "8".
    ''' </summary>
    Friend WithEvents ComboBox13 As ComboBox
    ''' <summary>
    ''' The items are the digits "0" to "9", so the selected index equals the digit shown.
    ''' </summary>
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents Label50 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' This unit label sits at x 190, beside the duty cycle value in Label73.
    ''' </summary>
    Friend WithEvents Label66 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    ''' <summary>
    ''' The Cf flag boxes run from top to bottom as bit 7 (CheckBox30), bit 6 (this one) and bit 5
    ''' (CheckBox32).
    ''' </summary>
    Friend WithEvents CheckBox31 As CheckBox
    Friend WithEvents Button11 As Button
    ''' <summary>
    ''' Start logging and Chart sit in the Logging group. Unlike the Engine and GCU features groups
    ''' next to it, that group is not created disabled.
    ''' </summary>
    Friend WithEvents Button12 As Button
    ''' <summary>
    ''' The same rule applies here: act on FileName only after ShowDialog returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Label68 As Label
    ''' <summary>
    ''' The items are "0" to "5", so the selected index equals the offset shown.
    ''' </summary>
    Friend WithEvents ComboBox16 As ComboBox
    ''' <summary>
    ''' This unit label sits at x 190, beside the speed value in Label72.
    ''' </summary>
    Friend WithEvents Label61 As Label
    Friend WithEvents CheckBox32 As CheckBox
End Class
