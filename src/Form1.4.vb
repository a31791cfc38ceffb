' Sends one-line text commands over SerialPort1 to an engine starter and manages a CSV log file of
' starter data. Each command handler writes a single line, reports the result in
' ToolStripStatusLabel1, and on any exception shows a serial error and calls CloseSerialPort.
' Logging is a two-click toggle driven by Button12's caption: the first click opens the form-level
' csvfile writer and writes the header, and the next click closes it. Button11 opens a second form
' without waiting for it to close.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox_Click(sender As Object, e As EventArgs) Handles CheckBox21.Click, CheckBox22.Click, CheckBox23.Click
        ' The cast holds for the three boxes this handler serves; a box whose Tag is Nothing
        ' throws in the Try, which is reported as a serial error.
        Dim CB As CheckBox = sender ' get the calling object
        Try
            ' Click runs after the box has toggled, so a cleared box sends Disable and a checked
            ' one sends Enable; Tag holds the feature name sent after the command word.
            If Not CB.Checked Then
                SerialPort1.WriteLine("Disable " & CB.Tag.ToString)
                ToolStripStatusLabel1.Text = "Disable " & CB.Tag.ToString & " command sent."
            Else
                SerialPort1.WriteLine("Enable " & CB.Tag.ToString)
                ToolStripStatusLabel1.Text = "Enable " & CB.Tag.ToString & " command sent."
            End If
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error - command not sent."
            ' Any exception, not just a port failure, ends here and closes the port.
            CloseSerialPort()
        End Try
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' start the engine
        If MessageBox.Show("The engine is about to be started.  Make sure that the propellor and any other moving parts are clear." & vbCrLf & vbCrLf & "Do you wish to proceed?", "Confirm engine starting",
               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' Nothing in this handler turns Button6 back on, whether or not the write succeeds.
            Button6.Enabled = False
            Try
                SerialPort1.WriteLine("Start")
                ToolStripStatusLabel1.Text = "Starting the engine."
            Catch ex As Exception
                ToolStripStatusLabel1.Text = "Serial communications error - engine not started."
                CloseSerialPort()
            End Try
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' stop the engine
        Try
            ' Unlike Start, Stop is sent at once without a confirmation.
            SerialPort1.WriteLine("Stop")
            ToolStripStatusLabel1.Text = "Engine starter de-activated."
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error - engine starter not de-activated."
            CloseSerialPort()
        End Try
    End Sub

    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        ' sends a RESET command
        Try
            SerialPort1.WriteLine("Reset")
            ToolStripStatusLabel1.Text = "Reset command sent."
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Serial communications error - command not sent."
            CloseSerialPort()
        End Try
    End Sub

#Region "Logging"

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Show is modeless and uses the default instance, so repeated clicks reuse one Form2.
        My.Forms.Form2.Show()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' start/stop logging
        If Button12.Text.StartsWith("Start") Then ' start logging
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' create the file and write out the header line
                Try
                    ' Passing False overwrites any existing file rather than appending to it.
                    csvfile = My.Computer.FileSystem.OpenTextFileWriter(SaveFileDialog1.FileName, False)
                    csvfile.WriteLine("Time,Speed [RPM],Power [W],PWM duty cycle [%],Current [A],Torque [Nm],Battery Voltage [V],Starter temperature [C]")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    ' The caption is left unchanged, so the next click tries to open a file again.
                    Exit Sub
                End Try

                ' the file was opened ok - start logging data
                Button12.Text = "Stop logging"
                ToolStripStatusLabel1.Text = "Logging engine starter data to " & SaveFileDialog1.FileName

            End If
        Else ' stop logging
            ' close the file
            csvfile.Close()
            ' The caption is reset only after the writer is closed, so it returns to "Start" only
            ' once the file is released.
            Button12.Text = "Start logging"
            ToolStripStatusLabel1.Text = "Logging stopped"
        End If
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and the base form is disposed
            ' even if this throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
