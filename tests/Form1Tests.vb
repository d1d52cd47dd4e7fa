''' <summary>
''' Tests Form1 end to end. The first test runs the built program under mono, and the others drive a
''' live form in the test process. ClickSource shows the form and clicks its source box. A WinForms
''' timer hands each dialog that opens to Answer, which fills in file dialogs from a queue of paths
''' and closes message boxes. Every dialog's button text or message strings go into the shared seen
''' list, in order.
''' </summary>
Public Class Form1Tests

    ' The Open and Save dialogs answered so far, by their button, and the strings of each message box.
    Private seen As New List(Of String)

    <Fact>
    Public Sub StartsAndKeepsItsWindowOpen()
        ' The executable is looked up beside the test assembly, and stderr is redirected so it can
        ' be read after the kill.
        Dim info As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe"))
        info.UseShellExecute = False
        info.RedirectStandardError = True
        Dim program = Process.Start(info)
        Threading.Thread.Sleep(5000)
        Assert.False(program.HasExited)
        program.Kill()
        ' The process has been killed, so ReadToEnd returns whatever it wrote to stderr during the
        ' five seconds.
        Assert.DoesNotContain("Exception", program.StandardError.ReadToEnd())
    End Sub

    <Fact>
    Public Sub ConvertsNibFileIntoReport()
        Dim nib = Path.GetTempFileName(), report = nib & ".txt"
        ' For example, "R   40.5  20    D12X" should become position 12, width 40.5, height 20,
        ' RECT, while one-size shapes report a height of 0.
        File.WriteAllLines(nib, {"D   12  D10X", "C     25     D11X", "S     30    D102X", "R   40.5  20    D12X", ""})
        ClickSource(nib, report)
        ' The open dialog takes nib and the save dialog takes report, in that order.
        Assert.Equal({"Open", "Save"}, seen)
        Assert.Equal({"Photo-Plotter Apertures Report", "==============================",
                      "Position  Width  Hgt/ID  Shape", "==============================",
                      " 10        12       0     LINE",
                      " 11        25       0     RND",
                      " 102       30       0     SQR",
                      " 12        40.5      20   RECT"}, File.ReadAllLines(report))
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("C     25     D11X")>
    <InlineData("C     25     D11X" & vbLf & "X     30    D102X")>
    Public Sub RejectsFileWithoutTwoShapes(lines As String)
        Dim nib = Path.GetTempFileName(), report = nib & ".txt"
        File.WriteAllText(nib, lines)
        ClickSource(nib, report)
        Assert.Equal("Open", seen(0))
        Assert.Contains("Invalid file type", seen)
        ' Rejection must happen before a save dialog is offered, so no report file appears.
        Assert.DoesNotContain("Save", seen)
        Assert.False(File.Exists(report))
    End Sub

    ' Shows a Form1 and clicks its Source box; each file dialog that opens is given the next path, and a
    ' message box is closed with OK.
    Private Sub ClickSource(ParamArray paths() As String)
        Dim form As New Form1
        form.Show()
        Dim answers As New Queue(Of String)(paths)
        ' This timer ticks on the UI thread, even inside a dialog's modal loop, so dialogs get
        ' answered while the click below is still running.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In Application.OpenForms.Cast(Of Form).ToArray()
                                       If dialog IsNot form AndAlso dialog.Visible Then Answer(dialog, answers)
                                   Next
                               End Sub
        timer.Start()
        Dim box = form.Controls("txtSourceFile")
        ' OnMouseClick is protected, so it is reached by reflection, and the call returns only
        ' after every dialog it opened has closed.
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        timer.Stop()
        form.Close()
    End Sub

    Private Sub Answer(dialog As Form, answers As Queue(Of String))
        Dim controls = AllControls(dialog)
        ' Only file dialogs have an editable combo box, which is how they are told apart from
        ' message boxes.
        Dim fileName = controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        Dim button = controls.OfType(Of Button).First(Function(b) {"Open", "Save", "OK"}.Contains(b.Text))
        If fileName IsNot Nothing Then
            ' Dequeue throws if more file dialogs open than paths were given.
            fileName.Text = answers.Dequeue()
            seen.Add(button.Text)
        Else
            seen.AddRange(From field In dialog.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                          Where field.FieldType Is GetType(String) Select CStr(field.GetValue(dialog)))
        End If
        button.PerformClick()
    End Sub

    Private Function AllControls(parent As Control) As IEnumerable(Of Control)
        ' Children are listed before their parent, and the parent itself is left out.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) AllControls(c).Concat({c}))
    End Function
End Class
