Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tests look series up by these exact names, as in Series("Speed [RPM]"), so renaming one here
    ''' breaks them.
    ''' </summary>
    Friend WithEvents Chart1 As Chart
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents CheckBox1 As CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Chart1 = New Chart()
        Me.RadioButton4 = New RadioButton()
        Me.RadioButton5 = New RadioButton()
        Me.CheckBox1 = New CheckBox()
        Me.SuspendLayout()
        Me.Chart1.ChartAreas.Add(New ChartArea())
        Me.Chart1.Legends.Add(New Legend())
        Me.Chart1.Series.Add(New Series("Speed [RPM]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Series.Add(New Series("Power [W]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Series.Add(New Series("PWM duty cycle [%]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Series.Add(New Series("Current [A]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Series.Add(New Series("Torque [Nm]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Series.Add(New Series("Battery voltage [V]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Series.Add(New Series("Starter temperature [°C]") With {.ChartType = SeriesChartType.Line})
        Me.Chart1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.Chart1.Location = New Point(0, 0)
        Me.Chart1.Size = New Size(784, 420)
        Me.RadioButton4.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New Point(12, 430)
        Me.RadioButton4.Text = "One run at a time"
        Me.RadioButton5.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New Point(160, 430)
        Me.RadioButton5.Text = "Continuous (last 250 samples)"
        Me.CheckBox1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New Point(380, 430)
        Me.CheckBox1.Text = "Keep earlier runs under a new one"
        Me.ClientSize = New Size(784, 461)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.CheckBox1)
        Me.Text = "Engine starter chart"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
