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

    ''' <summary>
    ''' With WithEvents, a method carrying a Handles clause for one of these fields is attached when
    ''' the field is assigned and detached when it is reassigned or set to Nothing. Renaming a field
    ''' breaks those Handles clauses at compile time.
    ''' </summary>
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label29 As Label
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
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' FileName is meaningful only when ShowDialog returns DialogResult.OK. After a cancel it must
    ''' not be used as a fresh choice.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Button2 As Button
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TabPage2 As TabPage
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
    Friend WithEvents NumericUpDown6 As NumericUpDown
    Friend WithEvents Label43 As Label
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents Label32 As Label
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents Label18 As Label
    Friend WithEvents GroupBox13 As GroupBox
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
    Friend WithEvents NumericUpDown11 As NumericUpDown
    Friend WithEvents NumericUpDown10 As NumericUpDown
    Friend WithEvents Label57 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents GroupBox18 As GroupBox
    Friend WithEvents Button36 As Button
    Friend WithEvents CheckBox22 As CheckBox
    Friend WithEvents CheckBox21 As CheckBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label63 As Label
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
    Friend WithEvents NumericUpDown15 As NumericUpDown
    Friend WithEvents NumericUpDown14 As NumericUpDown
    Friend WithEvents Label49 As Label
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents Label50 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents CheckBox31 As CheckBox
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    ''' <summary>
    ''' The same rule applies here: act on FileName only after ShowDialog returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Label68 As Label
    Friend WithEvents ComboBox16 As ComboBox
    Friend WithEvents Label61 As Label
    Friend WithEvents CheckBox32 As CheckBox
End Class
