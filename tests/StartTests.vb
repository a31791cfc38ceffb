''' <summary>
''' Checks that the main form starts with /dev/ttyUSB9 listed, the port controls disabled and the
''' default selections set, then clicks Button11 and checks the chart window.
''' </summary>
Public Class StartTests
    Inherits Bench

    <Fact>
    Public Sub ShowsThePortsInTheClosedStateAndOpensTheChartWindow()
        Assert.Contains("/dev/ttyUSB9", Form.ComboBox3.Items.Cast(Of String))
        Assert.Equal("Open", Form.Button28.Text)
        ' Button28 belongs here, so it should read "Open" yet stay disabled.
        Dim Closed As Control() = {Form.Button28, Form.Panel2, Form.Panel3, Form.GroupBox3, Form.GroupBox18, Form.Button2,
            Form.Button3, Form.Button4, Form.Button5, Form.Button6, Form.Button8, Form.Button9, Form.Button10}
        Assert.All(Closed, Sub(c) Assert.False(c.Enabled))
        Assert.False(Form.ToolStripProgressBar1.Visible)
        Assert.Equal({0, 5, 6, 3}, {Form.ComboBox2.SelectedIndex, Form.ComboBox12.SelectedIndex, Form.ComboBox13.SelectedIndex, Form.ComboBox16.SelectedIndex})

        Click(Form.Button11)
        ' Form2's default instance is read through My.Forms, so Button11 must show that instance.
        Dim Chart As Form2 = WindowsApplication1.My.MyProject.Forms.Form2
        Assert.True(Chart.Visible)
        Assert.Equal(7, Chart.Chart1.Series.Count)
        Assert.True(Chart.RadioButton4.Checked)
    End Sub

End Class
