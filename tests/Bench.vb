Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 shown as the program shows it, with the test playing the GCU at the other end of the
''' serial line that stubs/line.sh lays (/dev/ttyUSB9 for the program, /dev/ttyGCU for the GCU).
''' </summary>
Public MustInherit Class Bench
    Implements IDisposable

    Protected Const Banner As String = "Telvedor GCU"
    Protected ReadOnly Gcu As New SerialPort("/dev/ttyGCU")
    Protected ReadOnly Form As New Form1()
    ''' <summary>The texts of the message boxes answered, in order.</summary>
    Protected ReadOnly Shown As New List(Of String)

    Public Sub New()
        Gcu.Open()
        Gcu.DiscardInBuffer()
        Form.Show()
        Pump(200)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Open In Application.OpenForms.Cast(Of Form).ToList()
            Open.Close()
        Next
        Gcu.Close()
    End Sub

    ''' <summary>Lets the form's timer and events run for a while.</summary>
    Protected Shared Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As DateTime = DateTime.Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While DateTime.Now < Until
    End Sub

    ''' <summary>Clicks a control as a user does: a check box toggles, then Click is raised.</summary>
    Protected Shared Sub Click(ByVal Target As Control)
        Target.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
        Pump(300)
    End Sub

    ''' <summary>Sends lines from the GCU, each ending in CR LF.</summary>
    Protected Sub Send(ByVal ParamArray Lines As String())
        Gcu.Write(String.Concat(Lines.Select(Function(l) l & vbCrLf)))
        Thread.Sleep(20)
    End Sub

    ''' <summary>The lines that the program has written to the GCU since the last call.</summary>
    Protected Function Heard() As String()
        Pump(100)
        Dim Text As String = If(Gcu.BytesToRead > 0, Gcu.ReadExisting(), "")
        Return Text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Protected Sub OpenPort()
        Form.ComboBox3.SelectedItem = "/dev/ttyUSB9"
        Click(Form.Button28)
        Assert.Equal({"Show"}, Heard())
    End Sub

    ''' <summary>
    ''' Answers the next dialogs in order: a path goes into a file dialog, which is then confirmed;
    ''' any other reply names the message box button to press.
    ''' </summary>
    Protected Sub Answer(ByVal ParamArray Replies As String())
        Dim Pending As New Queue(Of String)(Replies)
        Dim Answerer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Answerer.Tick,
            Sub()
                Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is Form1 AndAlso Not TypeOf f Is Form2)
                If Dialog Is Nothing Then Return
                Dim Reply As String = Pending.Dequeue()
                If Pending.Count = 0 Then Answerer.Dispose()
                Dim Controls As List(Of Control) = AllControls(Dialog)
                Dim Text As FieldInfo = Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If Text IsNot Nothing Then Shown.Add(CStr(Text.GetValue(Dialog)))
                If Reply.StartsWith("/") Then
                    Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Reply
                    Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                Else
                    Controls.OfType(Of Button).First(Function(b) b.Text = Reply).PerformClick()
                End If
            End Sub
        Answerer.Start()
    End Sub

    Private Shared Function AllControls(ByVal Parent As Control) As List(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c))).ToList()
    End Function

End Class
