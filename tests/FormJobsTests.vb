'============================
' Each job of Form1, worked through its own controls as a user would.
'============================
Public Class FormJobsTests
    Implements IDisposable
    Const pi As Double = Math.PI
    ' Test signal: C1 = 2*cos(2*pi*t/T + Phi) + 5, sampled every StepT, rounded to 4 decimals.
    Const T As Double = 0.00073
    ''' <summary>
    ''' Phi is in radians, and the phase tests accept a found phase within 0.02 of it.
    ''' </summary>
    Const Phi As Double = 1.0
    ''' <summary>
    ''' With StepT the samples span 299 * 0.000025 = 0.007475 s, about 10.24 periods of T.
    ''' </summary>
    Const Rows As Integer = 300
    Const StepT As Double = 0.000025
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder, named by a
    ''' fresh GUID, which Dispose removes.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "mf" & Guid.NewGuid().ToString("N"))).FullName
    ''' <summary>
    ''' Row 0 is 2*cos(1) + 5, about 6.0806, and every value lies between 3 and 7. Rounding to 4
    ''' decimals keeps these values equal to the ones written to the file, so min, max and sort
    ''' comparisons can be exact.
    ''' </summary>
    Private ReadOnly C1 As Double() = Enumerable.Range(0, Rows).Select(Function(i) Math.Round(2 * Math.Cos(2 * pi * i * StepT / T + Phi) + 5, 4)).ToArray()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the data, scan and PNG files the test wrote.
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Every call writes to the same data.txt, so a second call in one test replaces the first
    ''' file.
    ''' </summary>
    Private Function DataFile(ParamArray lines As String()) As String
        Dim file = Path.Combine(Folder, "data.txt")
        ' The header comes first, and each given line is followed by CRLF, so the file ends with a
        ' line break.
        IO.File.WriteAllText(file, "t,C1,C2" & vbCrLf & String.Concat(lines.Select(Function(l) l & vbCrLf)))
        Return file
    End Function

    Private Function SignalFile() As String
        ' Each row is time, C1 and a zero C2 column.
        Return DataFile(Enumerable.Range(0, Rows).Select(Function(i) $"{i * StepT},{C1(i)},0").ToArray())
    End Function

    ' Creates and shows the main form as OnCreateMainForm does, then loads the file through "* Data".
    Private Function Loaded(file As String) As Form1
        Dim form As New Form1()
        form.Show()
        ' The load starts from a mouse-down on Button1 at x 5, not a click, and Through types the
        ' path into the open dialog it raises.
        Through(file, Sub() Mouse(form, "Button1", MouseButtons.Left, 5))
        Return form
    End Function

    ' Runs the action while a timer answers its open or save dialog with the path, or cancels it for Nothing.
    Private Shared Sub Through(file As String, action As Action)
        ' A WinForms timer ticks on the UI thread, and the modal dialog's own message loop keeps
        ' it ticking while the action waits on the dialog.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                ' The dialog is recognised only by its type name among the open forms, and the
                ' tick returns at once until one appears.
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                If dialog Is Nothing Then Return
                ' Stopping first keeps a later tick from answering the same dialog again.
                timer.Stop()
                ' The editable (DropDown) combo box is the one that takes the file name.
                If file IsNot Nothing Then Inside(Of ComboBox)(dialog).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                ' Ampersands are stripped so mnemonic captions such as "&Open" still match.
                Inside(Of Button)(dialog).First(Function(b) If(file Is Nothing, {"Cancel"}, {"Open", "Save"}).Contains(b.Text.Replace("&", ""))).PerformClick()
            End Sub
        timer.Start()
        Try
            action()
        Finally
            ' The timer is disposed even when the action throws, so no tick outlives the call.
            timer.Dispose()
        End Try
    End Sub

    Private Shared Function Inside(Of C As Control)(parent As Control) As IEnumerable(Of C)
        ' Direct children of type C come first, then each child's descendants, searched depth
        ' first.
        Return parent.Controls.OfType(Of C)().Concat(parent.Controls.Cast(Of Control)().SelectMany(Function(child) Inside(Of C)(child)))
    End Function

    Private Shared Sub Mouse(form As Form, name As String, button As MouseButtons, x As Integer)
        ' OnMouseDown is protected, so it is invoked through reflection; this raises MouseDown
        ' with one click at (x, 100), and the tests read x as the plot position.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form.Controls(name), {New MouseEventArgs(button, 1, x, 100, 0)})
    End Sub

    Private Shared Sub Click(form As Form, name As String)
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    Private Shared Sub Enter(form As Form, t0 As String, fi0 As String)
        ' TextBox4 holds T0 and TextBox5 holds fi0.
        form.Controls("TextBox4").Text = t0
        form.Controls("TextBox5").Text = fi0
    End Sub

    ' Saves a scan through the button; the line of the best value shown holds the error shown.
    Private Function SavedScan(form As Form, button As String, best As String, err As String) As String()
        ' The file is named after the button, for example Button8.txt.
        Dim file = Path.Combine(Folder, button & ".txt")
        Through(file, Sub() Click(form, button))
        Dim lines = IO.File.ReadAllLines(file)
        ' The best value's line is found by formatting its first field as the form shows numbers;
        ' First throws, failing the test, if no line matches.
        Dim bestLine = lines.First(Function(l) Format(CDbl(l.Split(","c)(0)), "0.000000E+00") = Box(form, best)).Split(","c)
        Assert.Equal(Box(form, err), Format(CDbl(bestLine(1)), "0.000000E+00"))
        Return lines
    End Function

    Private Shared Function Box(form As Form, name As String) As String
        Return form.Controls(name).Text
    End Function

    Private Shared Function Image(form As Form, name As String) As Bitmap
        ' The plots are read from the background image, not from Image.
        Return CType(CType(form.Controls(name), PictureBox).BackgroundImage, Bitmap)
    End Function

    ' True where a point was drawn within a pixel of (x, y).
    Private Shared Function Drawn(img As Bitmap, x As Integer, y As Integer) As Boolean
        ' The window runs from x-1 to x+2 on each axis, clipped to the bitmap, and any pixel with
        ' non-zero alpha counts as drawn.
        For i = Math.Max(x - 1, 0) To Math.Min(x + 2, img.Width - 1)
            For j = Math.Max(y - 1, 0) To Math.Min(y + 2, img.Height - 1)
                If img.GetPixel(i, j).A > 0 Then Return True
            Next
        Next
        Return False
    End Function

    ' The colour on screen at (x, y) of the named control.
    Private Shared Function OnScreen(form As Form, name As String, x As Integer, y As Integer) As Integer
        ' DoEvents lets pending paints reach the screen before the pixel is copied.
        Application.DoEvents()
        Dim at = form.Controls(name).PointToScreen(New Point(x, y))
        Using shot As New Bitmap(1, 1), g = Graphics.FromImage(shot)
            g.CopyFromScreen(at, Point.Empty, New Size(1, 1))
            ' The mask drops alpha so only RGB is compared, the same way the tests mask Color.Red.
            Return shot.GetPixel(0, 0).ToArgb() And &HFFFFFF
        End Using
    End Function

    <Fact>
    Sub Start_KeepsTheMainWindowOpen()
        ' The built program runs under mono in its own process, and its path is quoted in case it
        ' holds spaces.
        Using program = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MasterForm.exe") & """")
            ' The test passes when the process is still alive after five seconds; it is then
            ' killed.
            Assert.False(program.WaitForExit(5000))
            program.Kill()
        End Using
    End Sub

    <Fact>
    Sub Data_ShowsRowsPathAndC1Range()
        Dim cancelled As New Form1()
        cancelled.Show()
        Through(Nothing, Sub() Mouse(cancelled, "Button1", MouseButtons.Left, 5))
        ' Cancelling the open dialog must leave the cursor at its default.
        Assert.Equal(Cursors.Default, cancelled.Cursor)
        Dim file = SignalFile()
        ' A last line with no line break is still a row.
        IO.File.WriteAllText(file, IO.File.ReadAllText(file).TrimEnd())
        Dim form = Loaded(file)
        ' The header is not counted, so 300 data rows give 300.
        Assert.Equal("File ROWs = 300", Box(form, "Label4"))
        Assert.Equal("File path: " & file, Box(form, "Label11"))
        ' TextBox12 and TextBox13 show C1's min and max in the "0.000000E+00" format.
        Assert.Equal(Format(C1.Min(), "0.000000E+00"), Box(form, "TextBox12"))
        Assert.Equal(Format(C1.Max(), "0.000000E+00"), Box(form, "TextBox13"))
    End Sub

    <Fact>
    Sub PlotC1t_DrawsLowestAtBottomAndHighestAtTop()
        Dim form = Loaded(SignalFile())
        Click(form, "Button2")
        Assert.Equal("C1_t", Box(form, "Label1"))
        ' A row index maps to x = index * 500 / 300, so index 150 lands at x 250; the lowest value
        ' sits on row 248 and the highest on row 2.
        Assert.True(Drawn(Image(form, "PictureBox1"), CInt(Array.IndexOf(C1, C1.Min()) * 500 / Rows), 248))
        Assert.True(Drawn(Image(form, "PictureBox1"), CInt(Array.IndexOf(C1, C1.Max()) * 500 / Rows), 2))
    End Sub

    <Fact>
    Sub T0ByPlot_TakesTheClickedTimesAndRefreshClearsTheMarks()
        Dim form = Loaded(SignalFile())
        Click(form, "Button2")
        Mouse(form, "PictureBox1", MouseButtons.Left, 100)
        Mouse(form, "PictureBox1", MouseButtons.Right, 300)
        ' The span is 299 * 0.000025 = 0.007475 s.
        Dim span = (Rows - 1) * StepT
        ' The left click at 100 gives 100/500 * 0.007475 = 0.001495 s, and the right click at 300
        ' gives 0.004485 s.
        Assert.Equal(Format(100 / 500 * span, "0.000000E+00"), Box(form, "TextBox14"))
        Assert.Equal(Format(300 / 500 * span, "0.000000E+00"), Box(form, "TextBox15"))
        Click(form, "Button14")
        ' Button14 puts the difference, 0.00299 s, into TextBox4 as T0.
        Assert.Equal(Format(300 / 500 * span - 100 / 500 * span, "0.000000E+00"), Box(form, "TextBox4"))
        ' The mark at the right-clicked x is red on screen at height 50, and Button5 must clear
        ' it.
        Assert.Equal(Color.Red.ToArgb() And &HFFFFFF, OnScreen(form, "PictureBox1", 300, 50))
        Click(form, "Button5")
        Assert.NotEqual(Color.Red.ToArgb() And &HFFFFFF, OnScreen(form, "PictureBox1", 300, 50))
    End Sub

    <Fact>
    Sub ScanFi0_FindsTheDataPhase()
        Dim form = Loaded(SignalFile())
        Enter(form, CStr(T), "0")
        Click(form, "Button3")
        ' The scan's best phase is shown in TextBox6.
        Assert.InRange(CDbl(Box(form, "TextBox6")), Phi - 0.02, Phi + 0.02)
        ' The best phase is also copied into the fi0 box.
        Assert.Equal(Box(form, "TextBox6"), Box(form, "TextBox5"))
        Click(form, "Button6")
        ' Replotting at that phase reproduces the scan's best error shown in TextBox7.
        Assert.Equal(Box(form, "TextBox2"), Box(form, "TextBox7"))
    End Sub

    <Fact>
    Sub PlotC1x_ScoresAndDrawsTheFold()
        Dim form = Loaded(SignalFile())
        Enter(form, CStr(T), CStr(Phi))
        Click(form, "Button6")
        ' At the data's own T0 and fi0, C1 rises with x, so the fold's order is C1's own.
        Dim sorted = C1.OrderBy(Function(v) v).ToArray()
        ' The error sums the squared steps between neighbours in fold order and divides by 300,
        ' not 299.
        Dim err = Enumerable.Range(1, Rows - 1).Sum(Function(i) (sorted(i) - sorted(i - 1)) ^ 2) / Rows
        Assert.Equal(Format(err, "0.000000E+00"), Box(form, "TextBox2"))
        Dim lowest = Array.IndexOf(C1, sorted(0))
        ' A fold x of cos(2*pi*t/T0 + fi0) in [-1, 1] maps to 250 + 250*x pixels, so the lowest C1
        ' is drawn on row 248 at that column.
        Assert.True(Drawn(Image(form, "PictureBox2"), CInt(250 + Math.Cos(2 * pi * lowest * StepT / T + Phi) * 250), 248))
    End Sub

    <Fact>
    Sub PlotAndSaveFiErr_ShowTheScan()
        Dim form = Loaded(SignalFile())
        ' Only T0 is set here, and fi0 keeps whatever the box already held.
        form.Controls("TextBox4").Text = CStr(T)
        Click(form, "Button3")
        ' The first save is cancelled, which must end without writing or failing.
        Through(Nothing, Sub() Click(form, "Button8"))
        Click(form, "Button9")
        Assert.Equal("Err_fi", Box(form, "Label1"))
        Dim best = CDbl(Box(form, "TextBox6"))
        ' The phase axis runs from pi/1000 at x 0 to pi at x 500.
        Assert.True(Drawn(Image(form, "PictureBox1"), CInt(500 * (best - pi / 1000) / (pi - pi / 1000)), 248))
        Dim lines = SavedScan(form, "Button8", "TextBox6", "TextBox7")
        Assert.Equal(1000, lines.Length)
        ' The eighth line begins with CStr(pi*7/1000), so the saved phases step by pi/1000.
        Assert.Equal(CStr(pi * 7 / 1000), lines(7).Split(","c)(0))
    End Sub

    <Fact>
    Sub RecursFi0_HalvesTowardTheDataPhase()
        Dim form = Loaded(SignalFile())
        ' The recursion starts 0.05 above the data phase.
        Enter(form, CStr(T), "1.05")
        Click(form, "Button7")
        ' The refined phase appears in TextBox3.
        Assert.InRange(CDbl(Box(form, "TextBox3")), Phi - 0.02, Phi + 0.02)
        Assert.Equal(Box(form, "TextBox3"), Box(form, "TextBox5"))
        Click(form, "Button6")
        Assert.Equal(Box(form, "TextBox2"), Box(form, "TextBox1"))
    End Sub

    <Fact>
    Sub ScanT0_FindsTheDataPeriod()
        Dim form = Loaded(SignalFile())
        ' The T0 scan starts 5% above the true period and must land within 0.2% of it.
        Enter(form, CStr(1.05 * T), CStr(Phi))
        Click(form, "Button11")
        Assert.InRange(CDbl(Box(form, "TextBox11")), 0.998 * T, 1.002 * T)
        Assert.Equal(Box(form, "TextBox11"), Box(form, "TextBox4"))
        Click(form, "Button6")
        Assert.Equal(Box(form, "TextBox2"), Box(form, "TextBox10"))
    End Sub

    <Fact>
    Sub PlotAndSaveTErr_ShowTheScan()
        Dim form = Loaded(SignalFile())
        Enter(form, CStr(T), CStr(Phi))
        Click(form, "Button11")
        Through(Nothing, Sub() Click(form, "Button13"))
        Click(form, "Button12")
        Assert.Equal("Err_T0", Box(form, "Label1"))
        Dim best = CDbl(Box(form, "TextBox11"))
        ' The plotted T0 axis starts at 0.9*T plus one step of 0.2*T/1000 and ends at 1.1*T.
        Dim first = 0.9 * T + 0.2 * T / 1000
        Assert.True(Drawn(Image(form, "PictureBox1"), CInt(500 * (best - first) / (1.1 * T - first)), 248))
        Dim lines = SavedScan(form, "Button13", "TextBox11", "TextBox10")
        Assert.Equal(1000, lines.Length)
        ' The saved scan starts at exactly 0.9*T, compared to 12 decimal places, and its 1000
        ' lines step by 0.2*T/1000.
        Assert.Equal(0.9 * T, CDbl(lines(0).Split(","c)(0)), 12)
    End Sub

    <Fact>
    Sub RecursT0_HalvesTowardTheDataPeriod()
        Dim form = Loaded(SignalFile())
        ' The recursion starts 1% above the true period.
        Enter(form, CStr(1.01 * T), CStr(Phi))
        Click(form, "Button10")
        Assert.InRange(CDbl(Box(form, "TextBox8")), 0.998 * T, 1.002 * T)
        Assert.Equal(Box(form, "TextBox8"), Box(form, "TextBox4"))
        Click(form, "Button6")
        Assert.Equal(Box(form, "TextBox2"), Box(form, "TextBox9"))
    End Sub

    <Fact>
    Sub RecursCycle_RefinesBothAndPlotsTheFold()
        Dim form = Loaded(SignalFile())
        Enter(form, CStr(1.002 * T), "1.05")
        Click(form, "Button6")
        ' This is the error at the deliberately offset start, used as the bar to beat.
        Dim before = CDbl(Box(form, "TextBox2"))
        Click(form, "Button17")
        ' The second cycle's T0 step gains nothing, which ends the loop.
        Assert.Equal("2", Box(form, "TextBox19"))
        Assert.Equal(Box(form, "TextBox8"), Box(form, "TextBox4"))
        Assert.Equal(Box(form, "TextBox3"), Box(form, "TextBox5"))
        ' The fold is replotted at the refined pair, so its error equals the one in TextBox9.
        Assert.Equal(Box(form, "TextBox9"), Box(form, "TextBox2"))
        ' Refining both values must at least halve the starting error.
        Assert.True(CDbl(Box(form, "TextBox2")) < before / 2)
    End Sub

    <Fact>
    Sub SaveC1x_WritesTheFoldSortedByX()
        Dim form = Loaded(SignalFile())
        Click(form, "Button6")
        ' A cancelled save comes first, and a second click then saves to a real path.
        Through(Nothing, Sub() Click(form, "Button4"))
        Dim file = Path.Combine(Folder, "c1_x.txt")
        Through(file, Sub() Click(form, "Button4"))
        Dim pairs = IO.File.ReadAllLines(file).Select(Function(l) l.Split(","c).Select(Function(v) CDbl(v)).ToArray()).ToArray()
        Assert.Equal(Rows, pairs.Length)
        ' The saved x column must already be ascending.
        Assert.Equal(pairs.Select(Function(p) p(0)).OrderBy(Function(x) x), pairs.Select(Function(p) p(0)))
        ' The C1 column must hold exactly the data's values, in any order.
        Assert.Equal(C1.OrderBy(Function(v) v), pairs.Select(Function(p) p(1)).OrderBy(Function(v) v))
    End Sub

    <Fact>
    Sub PrintC1x_SavesAPngOfThePlot()
        Dim form = Loaded(SignalFile())
        Click(form, "Button6")
        Through(Nothing, Sub() Click(form, "Button18"))
        Dim file = Path.Combine(Folder, "c1_x.png")
        Through(file, Sub() Click(form, "Button18"))
        Using png = Drawing.Image.FromFile(file)
            ' The file's raw format must be PNG, judged by the format GUID.
            Assert.Equal(Imaging.ImageFormat.Png.Guid, png.RawFormat.Guid)
            ' The image has the same size as PictureBox2.
            Assert.Equal(form.Controls("PictureBox2").Size, png.Size)
        End Using
    End Sub

    <Fact>
    Sub DistByPlot_TakesTheClickedXAndRefreshClearsTheMarks()
        Dim form = Loaded(SignalFile())
        Click(form, "Button6")
        Mouse(form, "PictureBox2", MouseButtons.Left, 100)
        Mouse(form, "PictureBox2", MouseButtons.Right, 400)
        ' A pixel maps to x = px/250 - 1, so 100 gives -0.6 and 400 gives 0.6.
        Assert.Equal("-6.000000E-01", Box(form, "TextBox17"))
        Assert.Equal("6.000000E-01", Box(form, "TextBox16"))
        Click(form, "Button16")
        ' Button16 shows the distance between the two marks, 0.6 - (-0.6) = 1.2.
        Assert.Equal("1.200000E+00", Box(form, "TextBox18"))
        Assert.Equal(Color.Red.ToArgb() And &HFFFFFF, OnScreen(form, "PictureBox2", 400, 50))
        Click(form, "Button15")
        Assert.NotEqual(Color.Red.ToArgb() And &HFFFFFF, OnScreen(form, "PictureBox2", 400, 50))
    End Sub

    <Fact>
    Sub Error_OfAFoldSmallEnoughToWorkByHand()
        ' x falls as t rises here, so C1 sorted by x is 1, 2, 4: (1 + 4) / 3.
        Dim form = Loaded(DataFile("0,4,0", "1,2,0", "2,1,0"))
        ' With T0 100 and fi0 0.4, x is about 0.921, 0.895 and 0.865 for t = 0, 1 and 2.
        Enter(form, "100", "0.4")
        Click(form, "Button6")
        Assert.Equal("1.666667E+00", Box(form, "TextBox2"))
    End Sub

    <Fact>
    Sub HarmlessMistakes_EndWithoutAnError()
        ' C1 is constant at 5, so its min and max are equal.
        Dim form = Loaded(DataFile("0,5,0", "1,5,0", "2,5,0"))
        ' Plotting a flat signal must still finish and set the label.
        Click(form, "Button2")
        Assert.Equal("C1_t", Box(form, "Label1"))
        form.Controls("TextBox5").Text = "0"
        Click(form, "Button7")
        ' On flat data every phase gives an error of zero.
        Assert.Equal("0.000000E+00", Box(form, "TextBox3"))
    End Sub
End Class
