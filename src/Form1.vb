' Loads time, C1 and C2 samples from a comma-separated text file and searches for the period T0
' and phase fi0 that make C1 smooth when plotted against x = cos(2πt/T0 + fi0). _Err_ is the core:
' it builds x for every sample, sorts x with C1 in lockstep and scores the mean squared jump
' between neighbouring C1 values, leaving the sorted arrays behind for plotting and saving. Grid
' searches and a recursive quarter-interval search call it with trial values, and an alternating
' cycle refines fi0 and then T0. Parameters pass between steps through TextBox4 (T0) and TextBox5
' (fi0), so each button reads what the previous one wrote. Two picture boxes show C1 against
' sample index or against x, and mouse clicks on them mark positions used to estimate a period.
Imports System.Math
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Drawing.Imaging

'============================
Public Class Form1
'============================
    Const pi As Double = Math.PI

    ''' <summary>
    ''' Number of data rows from the last loaded file; every loop over the sample arrays runs 0 to
    ''' _Rows_ - 1, so it must match their size.
    ''' </summary>
    Private _Rows_ As Integer = 0
    Private nStart_End(1) As Integer
    Private clickGraph As Boolean = False
    ''' <summary>
    ''' These are untyped arrays. After loading, t_Array, C1_Array and C2_Array hold the raw text
    ''' pieces from the file. Arithmetic and comparisons on them rely on late-bound conversion to
    ''' Double, so a non-numeric field throws only when it is first used.
    ''' </summary>
    Public t_Array() 'time ms
    Public C1_Array() 'mm/s
    Public C2_Array() 'g^-1/2
    Public x_Array()
    ''' <summary>
    ''' Filled by _Err_ on every call with the x values sorted ascending and the C1 values reordered
    ''' alongside, so entry i of both belongs to the same sample. Plot_C1_x and Button4 read
    ''' whatever the most recent _Err_ call left.
    ''' </summary>
    Public x_ArraySorted()
    Public C1_ArraySorted()
    ''' <summary>
    ''' Grid-search results. fi0_Array and fi0_Err_Array come from Button3, and T0_Array and
    ''' T0_Err_array come from Button11. Each holds fi_N+1 or T_N+1 entries, with index i pairing a
    ''' trial value with its error.
    ''' </summary>
    Public fi0_Err_Array() 'Array_fi0_Err
    Public T0_Err_array() 'Array_T0_Err
    Public fi0_Array()
    Public T0_Array()
    ''' <summary>
    ''' Number of grid steps; each grid has one more point than steps because both ends are
    ''' included.
    ''' </summary>
    Private fi_N As Integer = 1000  'N points for search
    Private T_N As Integer = 1000  'N points for search
    ''' <summary>
    ''' The searches share T0 and fi0. QuadSearch_fi0 reads T0 from this field and QuadSearch_T0
    ''' reads fi0, so the caller must set the other field first.
    ''' </summary>
    Private T0 As Double
    Private fi0 As Double
    ''' <summary>
    ''' _Err holds the latest grid-search score. Error_fi0 and Error_T0 hold the scores after the
    ''' last recurs_fi0 and recurs_T0, which Button17 compares.
    ''' </summary>
    Private _Err As Double = 0
    Private Error_fi0 As Double
    Private Error_T0 As Double
    Public FunctionArray(20000, 5) As Double ' rez not sorted
    Public MultArray(20000, 5) ' rez sorted as x_Array 
    Private sFileName, s, ws As String    'file, strings, words
    ''' <summary>
    ''' Records which graph PictureBox1 shows. Only t_plot is read, by PictureBox1_MouseDown, so
    ''' that time markers work on the C1_t plot alone.
    ''' </summary>
    Private t_plot As Boolean = False       ' t plot select
    Private fi_plot As Boolean = False      ' fi0_Err plot select
    Private T0_plot As Boolean = False  ' T0_Err plot select

    ''' <summary>
    ''' Positions picked with the mouse. t_left and t_right are times taken from PictureBox1, and
    ''' x_left and x_right are x values taken from PictureBox2; Button14 and Button16 subtract them.
    ''' </summary>
    Private t_left As Double
    Private t_right As Double
    Private x_left As Double
    Private x_right As Double


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Expects one header line, then lines of the form "t,C1,C2". The text before the first comma
    ''' is t, the text before the second is C1, and everything after the second comma is C2. A data
    ''' line with fewer than two commas makes Substring receive -1 and throw, leaving the arrays
    ''' partly filled.
    ''' </summary>
    Private Sub Button1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown
        Me.Cursor = Cursors.AppStarting

        OpenFileDialog1.InitialDirectory = Application.StartupPath + "\Data"
        OpenFileDialog1.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 2
        ' Cancel restores the cursor and leaves all loaded data unchanged.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Me.Cursor = Cursors.Default : Exit Sub
        sFileName = OpenFileDialog1.FileName

        s = ReadAllText(sFileName)
        ' Guarantees that the last data line has a terminator. The parsing loop finds each line
        ' end with IndexOf(vbCrLf); without this, the last line would make Substring get -1 and
        ' throw.
        If Not s.EndsWith(vbCrLf) Then s = s + vbCrLf

        ' The file needs a header line, and every line ends with CrLf, the last one added above if
        ' missing. Example: a header plus 3 data lines gives 5 pieces, so 3 rows.
        _Rows_ = s.Split(vbCrLf).Length - 2

        ' ReDim discards any previous data. With a header-only file _Rows_ is 0, the arrays become
        ' empty and the loop below does nothing.
        ReDim t_Array(_Rows_ - 1)
        ReDim C1_Array(_Rows_ - 1)
        ReDim C2_Array(_Rows_ - 1)

        ws = s.Substring(0, s.IndexOf(vbCrLf))
        ' Drops the header; the +2 skips both the CR and the LF.
        s = s.Substring(s.IndexOf(vbCrLf) + 2)  'skip first line

        Dim i As Integer = 0
        ' Consumes s one line at a time and ends when the tail is empty, which happens right after
        ' the last CrLf.
        While Len(s) > 0
            ws = s.Substring(0, s.IndexOf(vbCrLf)) ' 1st ws with "," on edges
            s = s.Substring(s.IndexOf(vbCrLf) + 2) 'take string tail
            t_Array(i) = ws.Substring(0, ws.IndexOf(","))
            ws = ws.Substring(ws.IndexOf(",") + 1)
            C1_Array(i) = ws.Substring(0, ws.IndexOf(","))
            ws = ws.Substring(ws.IndexOf(",") + 1)
            C2_Array(i) = ws
            i = i + 1
        End While

        Label4.Text = "File ROWs = " + CStr(_Rows_)
        Label11.Text = "File path: " + sFileName

        ' The ±1e6 seeds hold only for C1 values within that range. The minimum and maximum are
        ' shown for reference and are not stored.
        Dim min_C1 As Double = 1000000
        Dim max_C1 As Double = -1000000
        For i = 0 To _Rows_ - 1
            If C1_Array(i) < min_C1 Then min_C1 = C1_Array(i)
            If C1_Array(i) > max_C1 Then max_C1 = C1_Array(i)
        Next i
        TextBox12.Text = Format(min_C1, "0.000000E+00")
        TextBox13.Text = Format(max_C1, "0.000000E+00")

        Me.Cursor = Cursors.Default
    End Sub

    'Button2_t- plot t_Array
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Marks PictureBox1 as showing the time plot, so that clicks on it set t_left and t_right.
        t_plot = True
        fi_plot = False
        T0_plot = False
        Label1.Text = "C1_t"
        ' The 500×250 size matches the fixed scale constants below and the 0–500 pixel assumption
        ' in PictureBox1_MouseDown.
        Dim BackgroundImg = New Bitmap(500, 250)
        Dim Printer As Graphics = Graphics.FromImage(BackgroundImg)
        Dim y_scale As Double
        Dim y, X_p As Integer

        Dim min_C1 As Double = 1000000
        Dim max_C1 As Double = -1000000
        For i = 0 To _Rows_ - 1
            If C1_Array(i) < min_C1 Then min_C1 = C1_Array(i)
            If C1_Array(i) > max_C1 Then max_C1 = C1_Array(i)
        Next i
        Try
            For i As Integer = 0 To _Rows_ - 1
                ' The x position is the sample index, not the time. Index i maps to i*500/_Rows_;
                ' for example, with 1000 rows, i = 250 lands at pixel 125.
                X_p = CInt(i * 500 / _Rows_)
                y_scale = C1_Array(i)
                ' Linear y scale with the minimum at pixel 248 and the maximum at pixel 2, leaving
                ' room for the 2-pixel dot. For example, min 0, max 10 and value 5 give 248 - 123
                ' = 125. If all values are equal, the division yields NaN, CInt throws, and the
                ' empty Catch ends drawing with no points shown.
                y = CInt(248 - 246 * (y_scale - min_C1) / (max_C1 - min_C1))
                Printer.FillEllipse(Brushes.Blue, X_p, y, 2, 2)
            Next
        Catch ex As Exception
        End Try
        Printer.Dispose()
        ' Disposes the previous bitmap before replacing it, so repeated plotting does not hold on
        ' to earlier images.
        If PictureBox1.BackgroundImage IsNot Nothing Then PictureBox1.BackgroundImage.Dispose()
        PictureBox1.BackgroundImage = BackgroundImg
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Recomputes the error for the T0 and fi0 currently typed in TextBox4 and TextBox5. The text
    ''' is converted implicitly, so non-numeric input throws.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs)
        T0 = TextBox4.Text : fi0 = TextBox5.Text
        TextBox2.Text = Format(_Err_(T0, fi0), "0.000000E+00")
    End Sub

    'Button6_x- plot x_ArraySorted, C1_ArraySorted
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Plot_C1_x()
    End Sub

    ''' <summary>
    ''' Draws C1 against x for the current T0 and fi0. It calls _Err_ first because that call
    ''' rebuilds x_ArraySorted and C1_ArraySorted; otherwise the plot would show the arrays from
    ''' whichever call ran last.
    ''' </summary>
    Private Sub Plot_C1_x()
        T0 = TextBox4.Text
        fi0 = TextBox5.Text
        TextBox2.Text = Format(_Err_(T0, fi0), "0.000000E+00")
        Dim blackPen As New Pen(Color.Black, 1)
        Dim BackgroundImg_1 = New Bitmap(500, 250)
        Dim Printer_1 As Graphics = Graphics.FromImage(BackgroundImg_1)
        Printer_1.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim y_1_scale As Double
        Dim y_1 As Integer
        Dim x_1 As Integer

        ' Tick marks along the top: long ticks every 50 pixels and short ones halfway between.
        ' Since x spans -1 to 1 over 500 pixels, 50 pixels equals 0.2 in x.
        For k As Integer = 0 To 10
            Printer_1.DrawLine(blackPen, k * 50, 0, k * 50, 8)
        Next
        For k As Integer = 0 To 9
            Printer_1.DrawLine(blackPen, 25 + k * 50, 0, 25 + k * 50, 4)
        Next

        Dim min_C1 As Double = 1000000
        Dim max_C1 As Double = -1000000
        For i = 0 To _Rows_ - 1
            If C1_ArraySorted(i) < min_C1 Then min_C1 = C1_ArraySorted(i)
            If C1_ArraySorted(i) > max_C1 Then max_C1 = C1_ArraySorted(i)
        Next i

        Try
            For i As Integer = 0 To _Rows_ - 1
                ' Maps x from [-1, 1] onto pixels 0 to 500, so x = -1 gives 0 and x = 0.5 gives
                ' 375. PictureBox2_MouseDown uses the inverse mapping.
                x_1 = CInt(250 + x_ArraySorted(i) * 250)
                y_1_scale = C1_ArraySorted(i)
                y_1 = CInt(248 - 246 * (y_1_scale - min_C1) / (max_C1 - min_C1))
                Printer_1.FillEllipse(Brushes.Blue, x_1, y_1, 2, 2)
            Next
        Catch ex As Exception
        End Try
        Printer_1.Dispose()
        If PictureBox2.BackgroundImage IsNot Nothing Then PictureBox2.BackgroundImage.Dispose()
        PictureBox2.BackgroundImage = BackgroundImg_1
        PictureBox2.Refresh()
    End Sub

    'Button4_Save C1_x
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        SaveFileDialog1.InitialDirectory = Application.StartupPath + "\Data"
        SaveFileDialog1.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        sFileName = SaveFileDialog1.FileName

        Dim s_save As String = ""
        ' Writes one "x,C1" line per sample from the sorted arrays, so the file reflects the last
        ' _Err_ call.
        For i = 0 To _Rows_ - 1
            s_save = s_save + CStr(x_ArraySorted(i)) + "," + CStr(C1_ArraySorted(i)) + vbCrLf
        Next i

        ' WriteAllText with append set to False replaces any existing file.
        WriteAllText(sFileName, s_save, False)
    End Sub

    'Error function in dependence on T0 and fi0 Err_(T0, fi0)
    Public Function _Err_(ByVal T0, ByVal fi0) 'receive array of t_Array() and function of C1_Array()
        ' Computes the phase x = cos(2πt/T0 + fi0) of every sample; for example, t = 250, T0 =
        ' 1000 and fi0 = 0 give cos(π/2) ≈ 0. The parameters are untyped and converted late, and
        ' they shadow the T0 and fi0 fields, so a call never changes those fields.
        ReDim x_Array(_Rows_ - 1)
        For i As Integer = 0 To _Rows_ - 1
            x_Array(i) = System.Math.Cos((2 * pi * t_Array(i) / T0) + fi0)
        Next i

        'sort x_Array
        ReDim x_ArraySorted(_Rows_ - 1)
        ReDim C1_ArraySorted(_Rows_ - 1)
        ' Copies the data rather than sorting in place, so x_Array and C1_Array keep file order
        ' for the next call.
        For j As Integer = 0 To _Rows_ - 1
            x_ArraySorted(j) = x_Array(j)
            C1_ArraySorted(j) = C1_Array(j)
        Next j
        ' Sorts the x keys and moves each C1 value with its key, which puts C1 in order along x.
        Array.Sort(x_ArraySorted, C1_ArraySorted)

        'calc error function
        _Err_ = 0
        ' Sums the squared jumps between neighbours along x. If the trial T0 and fi0 fold the data
        ' onto a smooth curve, the jumps are small. For example, sorted C1 values of 1, 2 and 4
        ' give 1 + 4 = 5, and dividing by 3 rows gives 1.667. With 0 rows, 0/0 gives NaN; with 1
        ' row the result is 0.
        For i As Integer = 1 To _Rows_ - 1
            _Err_ = _Err_ + (C1_ArraySorted(i) - C1_ArraySorted(i - 1)) ^ 2
        Next i

        ' Dividing by the row count rather than by the number of jumps (_Rows_ - 1) scales every
        ' score equally, so the position of the minimum does not change.
        _Err_ = _Err_ / _Rows_
    End Function

    'Button3_fi0 -search fi0 from err(fi0) deep search
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' Grid search over fi0 from 0 to π in fi_N steps, which by default is 1001 trials with a
        ' step of π/1000, using T0 from TextBox4. The strict < keeps the first of several equal
        ' minima. The local fi0 hides the field, so the field fi0 is not changed here.
        Dim Err_MIN As Double = 1000000
        T0 = TextBox4.Text
        Dim fi0_min As Double = 0
        Dim fi0 As Double
        ReDim fi0_Array(fi_N)
        ReDim fi0_Err_Array(fi_N)
        For i As Integer = 0 To fi_N
            fi0 = pi * i / fi_N
            _Err = _Err_(T0, fi0)
            fi0_Err_Array(i) = _Err
            fi0_Array(i) = fi0
            If _Err < Err_MIN Then
                Err_MIN = _Err : fi0_min = fi0
            End If
        Next i : TextBox6.Text = Format(fi0_min, "0.000000E+00") : TextBox5.Text = Format(fi0_min, "0.000000E+00")
        ' The final call at fi0_min also leaves x_ArraySorted and C1_ArraySorted at the best
        ' phase. The winner is written to TextBox5, so recurs_fi0, Plot_C1_x and Button11 start
        ' from it.
        TextBox7.Text = Format(_Err_(T0, fi0_min), "0.000000E+00")
    End Sub

    'Button8_Save fi_Err
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        SaveFileDialog1.InitialDirectory = Application.StartupPath + "\Data"
        SaveFileDialog1.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        sFileName = SaveFileDialog1.FileName

        Dim s_save As String = ""
        ' Writes pairs 0 to fi_N - 1 of the grid produced by Button3, so Button3 must have run
        ' first, or fi0_Array is Nothing.
        For i = 0 To fi_N - 1
            s_save = s_save + CStr(fi0_Array(i)) + "," + CStr(fi0_Err_Array(i)) + vbCrLf
        Next i

        WriteAllText(sFileName, s_save, False)
    End Sub

    'Button9_Plot fi_Err 
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        ' Marks the error plot in PictureBox1, which turns off time markers on click.
        t_plot = False
        fi_plot = True
        T0_plot = False
        Label1.Text = "Err_fi"

        Dim BackgroundImg_2 = New Bitmap(500, 250)
        Dim Printer_2 As Graphics = Graphics.FromImage(BackgroundImg_2)
        Printer_2.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim y_2_scale As Double
        Dim y_2 As Integer
        Dim x_2 As Integer
        Dim min_x As Double = 1000000
        Dim max_x As Double = -1000000
        Dim min_y As Double = 1000000
        Dim max_y As Double = -1000000

        ' Scales x and y to the actual minimum and maximum of the grid, so the curve fills the box
        ' whatever its range. These loops start at index 1.
        For i As Integer = 1 To fi_N
            If fi0_Array(i) < min_x Then min_x = fi0_Array(i) 'calc min value of fi0
            If fi0_Array(i) > max_x Then max_x = fi0_Array(i) 'calc max value of fi0

            If fi0_Err_Array(i) < min_y Then min_y = fi0_Err_Array(i) 'calc min value of err
            If fi0_Err_Array(i) > max_y Then max_y = fi0_Err_Array(i) 'calc max value of err
        Next i
        Try
            For i As Integer = 1 To fi_N
                ' A value halfway between min_x and max_x lands at pixel 250.
                x_2 = CInt((500 * (fi0_Array(i) - min_x)) / (max_x - min_x)) 'settings for the x-axis
                y_2_scale = fi0_Err_Array(i)
                y_2 = CInt(248 - 246 * (y_2_scale - min_y) / (max_y - min_y))
                Printer_2.FillEllipse(Brushes.Red, x_2, y_2, 2, 2)
            Next
        Catch ex As Exception
        End Try
        Printer_2.Dispose()
        If PictureBox1.BackgroundImage IsNot Nothing Then PictureBox1.BackgroundImage.Dispose()
        PictureBox1.BackgroundImage = BackgroundImg_2
        PictureBox1.Refresh()
    End Sub

    'Button7_recurs fi0 by recursion
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        recurs_fi0()
    End Sub

    ''' <summary>
    ''' Refines fi0 within ±10% of the value in TextBox5, seeding the search with the error at the
    ''' bracket's midpoint. For example, fi0 = 1 gives the bracket 0.9 to 1.1 with midpoint 1.0. If
    ''' fi0 is 0, the bracket has zero width and the search returns 0 at once; a negative fi0 makes
    ''' R smaller than L, which also stops the search at once.
    ''' </summary>
    Private Sub recurs_fi0()
        ' T0 must be in the field before QuadSearch_fi0 runs, because the search reads it from
        ' there.
        T0 = TextBox4.Text : fi0 = TextBox5.Text
        Dim fi0_1, Err_fi0_0, fi0_2 As Double
        fi0_1 = 0.9 * fi0 : fi0_2 = 1.1 * fi0
        Err_fi0_0 = _Err_(T0, (fi0_1 + fi0_2) / 2)
        fi0 = QuadSearch_fi0(fi0_1, fi0_2, Err_fi0_0)
        ' Error_fi0 feeds the convergence test in Button17.
        Error_fi0 = _Err_(T0, fi0)
        TextBox1.Text = Format(_Err_(T0, fi0), "0.000000E+00") : TextBox3.Text = Format(fi0, "0.000000E+00") : TextBox5.Text = Format(fi0, "0.000000E+00")
    End Sub

    ''' <summary>
    ''' Recursively searches [L, R] for the fi0 with the least error, where midVal is the error at
    ''' the midpoint. It tries the left quarter point, then the right one. A point that beats midVal
    ''' becomes the midpoint of the left or right half; otherwise the middle half is kept around the
    ''' same midpoint. Every call halves the width, so a bracket of 0.2 drops below 0.0001 after 11
    ''' levels. It assumes a single minimum inside the bracket; otherwise it can settle in a local
    ''' dip.
    ''' </summary>
    Public Function QuadSearch_fi0(L, R, midVal)
        Dim newL, newR As Double
        If (R - L) < 0.0001 Then
            QuadSearch_fi0 = (R + L) / 2
        Else
            newL = _Err_(T0, (3 * L + R) / 4)
            If newL < midVal Then
                ' (3L + R)/4 is exactly the midpoint of [L, (L+R)/2], so newL is the correct
                ' midVal for the left half.
                QuadSearch_fi0 = QuadSearch_fi0(L, (L + R) / 2, newL)
            Else
                newR = _Err_(T0, (L + 3 * R) / 4)
                If newR < midVal Then
                    QuadSearch_fi0 = QuadSearch_fi0((L + R) / 2, R, newR)
                Else
                    ' Neither quarter point beats the midpoint. The middle half has the same
                    ' midpoint, so midVal is passed on unchanged.
                    QuadSearch_fi0 = QuadSearch_fi0((3 * L + R) / 4, (L + 3 * R) / 4, midVal)
                End If
            End If
        End If
    End Function

    'Button13_Save T_Err
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        SaveFileDialog1.InitialDirectory = Application.StartupPath + "\Data"
        SaveFileDialog1.Filter = "Text (*.txt)|*.txt|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        sFileName = SaveFileDialog1.FileName

        Dim s_save As String = ""
        ' Writes pairs 0 to T_N - 1 from the grid produced by Button11.
        For i = 0 To T_N - 1
            s_save = s_save + CStr(T0_Array(i)) + "," + CStr(T0_Err_array(i)) + vbCrLf
        Next i

        WriteAllText(sFileName, s_save, False)
    End Sub

   
    'Button10_recurs T0 by recursion
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        recurs_T0()
    End Sub

    ''' <summary>
    ''' Works like recurs_fi0 but for the period: the bracket is ±5% around the value in TextBox4,
    ''' and fi0 is held at the value in TextBox5.
    ''' </summary>
    Private Sub recurs_T0()
        T0 = TextBox4.Text : fi0 = TextBox5.Text
        Dim T0_1, Err_T0_0, T0_2 As Double
        T0_1 = 0.95 * T0 : T0_2 = 1.05 * T0
        Err_T0_0 = _Err_((T0_1 + T0_2) / 2, fi0)
        T0 = QuadSearch_T0(T0_1, T0_2, Err_T0_0)
        Error_T0 = _Err_(T0, fi0)
        TextBox9.Text = Format(_Err_(T0, fi0), "0.000000E+00") : TextBox8.Text = Format(T0, "0.000000E+00") : TextBox4.Text = Format(T0, "0.000000E+00")
    End Sub

    ''' <summary>
    ''' Mirrors QuadSearch_fi0 with fi0 held fixed from the field. The stop width of 1e-8 is
    ''' absolute, so the depth grows with T0. For example, T0 = 1000 gives a bracket of 100 and
    ''' about 34 levels, each costing one or two _Err_ calls, and each call sorts all rows.
    ''' </summary>
    Public Function QuadSearch_T0(L, R, midVal)
        Dim newL, newR As Double
        If (R - L) < 0.00000001 Then
            QuadSearch_T0 = (R + L) / 2
        Else
            newL = _Err_((3 * L + R) / 4, fi0)
            If newL < midVal Then
                QuadSearch_T0 = QuadSearch_T0(L, (L + R) / 2, newL)
            Else
                newR = _Err_((L + 3 * R) / 4, fi0)
                If newR < midVal Then
                    QuadSearch_T0 = QuadSearch_T0((L + R) / 2, R, newR)
                Else
                    QuadSearch_T0 = QuadSearch_T0((3 * L + R) / 4, (L + 3 * R) / 4, midVal)
                End If
            End If
        End If
    End Function

    'Button11_T0 search T0 from err(T0) by deep search
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        ' Grid search over T0 from 0.9 to 1.1 times the value in TextBox4 in T_N steps, with fi0
        ' held fixed. For example, T0 = 1000 gives 900 to 1100 in steps of 0.2. The winner is
        ' written back into TextBox4.
        Dim Err_MIN As Double = 1000000
        T0 = TextBox4.Text : fi0 = TextBox5.Text
        Dim T0_i As Double = 0
        Dim T0_1, T0_2, T0_min As Double
        T0_1 = 0.9 * T0 : T0_2 = 1.1 * T0
        ReDim T0_Array(T_N)
        ReDim T0_Err_array(T_N)
        T0_min = T0_1
        For i As Integer = 0 To T_N
            T0_i = T0_1 + i * (T0_2 - T0_1) / T_N
            _Err = _Err_(T0_i, fi0)
            T0_Err_array(i) = _Err
            T0_Array(i) = T0_i
            If _Err < Err_MIN Then
                Err_MIN = _Err
                T0_min = T0_i
            End If
        Next i : TextBox11.Text = Format(T0_min, "0.000000E+00") : TextBox4.Text = Format(T0_min, "0.000000E+00")
        ' Recomputing at T0_min leaves the sorted arrays at the best period.
        TextBox10.Text = Format(_Err_(T0_min, fi0), "0.000000E+00")
    End Sub

    'Button12_Plot T_Err 
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        ' Marks the T0 error plot in PictureBox1, which disables time markers.
        t_plot = False
        fi_plot = False
        T0_plot = True
        Label1.Text = "Err_T0"

        Dim BackgroundImg_3 = New Bitmap(500, 250)
        Dim Printer_3 As Graphics = Graphics.FromImage(BackgroundImg_3)
        Printer_3.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim y_3_scale As Double
        Dim y_3 As Integer
        Dim x_3 As Integer
        Dim min_x As Double = 1000000
        Dim max_x As Double = -1000000
        Dim min_y As Double = 1000000
        Dim max_y As Double = -1000000
        ' Uses the same scaling as the fi0 error plot, again starting from index 1.
        For i As Integer = 1 To T_N
            If T0_Array(i) < min_x Then min_x = T0_Array(i) 'calc min value of T0
            If T0_Array(i) > max_x Then max_x = T0_Array(i) 'calc max value of T0

            If T0_Err_array(i) < min_y Then min_y = T0_Err_array(i) 'calc min value of err
            If T0_Err_array(i) > max_y Then max_y = T0_Err_array(i) 'calc max value of err
        Next i
        Try
            For i As Integer = 1 To T_N
                x_3 = CInt((500 * (T0_Array(i) - min_x)) / (max_x - min_x)) 'settings for the x-axis
                y_3_scale = T0_Err_array(i)
                y_3 = CInt(248 - 246 * (y_3_scale - min_y) / (max_y - min_y))
                Printer_3.FillEllipse(Brushes.Red, x_3, y_3, 2, 2)
            Next
        Catch ex As Exception
        End Try
        Printer_3.Dispose()
        If PictureBox1.BackgroundImage IsNot Nothing Then PictureBox1.BackgroundImage.Dispose()
        PictureBox1.BackgroundImage = BackgroundImg_3
        PictureBox1.Refresh()
    End Sub


    'Button17_recurs cycle
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        ' Alternates fi0 and T0 refinement for at most five rounds (the loop stops once N_cycl
        ' passes 4), or until the two errors differ by less than 1e-12. Each step reads its start
        ' values from TextBox4 and TextBox5, which the other step has just written. Format keeps 7
        ' significant digits, so the values passed between rounds are rounded to that precision.
        Dim N_cycl As Integer = 0
        Dim del_Err As Double = 1000000
        While Not (N_cycl > 4 Or del_Err < 0.000000000001)
            Call recurs_fi0()
            Call recurs_T0()
            del_Err = Error_fi0 - Error_T0
            N_cycl = N_cycl + 1
            TextBox19.Text = N_cycl
        End While
        ' The final plot uses the refined values now in the text boxes.
        Call Plot_C1_x()
    End Sub

    'Button18_Print C1_x
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        SaveFileDialog1.InitialDirectory = Application.StartupPath + "\Data"
        SaveFileDialog1.Filter = "Image (*.png)|*.png|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        sFileName = SaveFileDialog1.FileName
        ' Saves an image of PictureBox2 as the control renders itself.
        TakeScreenShot(PictureBox2).Save(SaveFileDialog1.FileName, ImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Renders the control into a new bitmap of the control's own size; the caller owns the
    ''' returned bitmap.
    ''' </summary>
    Private Function TakeScreenShot(ByVal Control As Control) As Bitmap
        Dim bmp As New Bitmap(Control.Width, Control.Height)
        Control.DrawToBitmap(bmp, New Rectangle(0, 0, Control.Width, Control.Height))
        Return bmp
    End Function

    'Button14_T0 by Plot
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        ' Takes one period as the span between the left-click and right-click markers on the time
        ' plot. The result goes into TextBox4 as the starting T0 for the searches.
        Dim t_period As Double = t_right - t_left
        TextBox4.Text = Format(t_period, "0.000000E+00")
    End Sub

    'Button5_Refresh Pic
    Private Sub Button5_Click_1(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' Repainting redraws the background image and so removes markers drawn with
        ' CreateGraphics, which are not part of the control's painting.
        PictureBox1.Refresh()
    End Sub

    'PictureBox1_MouseDown
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim NewPen_1 As New Pen(Color.Black, 1)
        Dim NewPen_2 As New Pen(Color.Red, 1)

        ' Finds the time range of the data, used to turn a pixel position back into a time.
        Dim t_min As Double = 1000000
        Dim t_max As Double = -1000000
        For i = 0 To _Rows_ - 1
            If t_Array(i) < t_min Then t_min = t_Array(i)
            If t_Array(i) > t_max Then t_max = t_Array(i)
        Next i

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            nStart_End(0) = e.X
            If t_plot = True Then
                ' Assumes samples are evenly spaced in time, because the C1_t plot places them by
                ' index. For example, t from 0 to 2000 ms and a click at X = 125 gives 500 ms.
                ' This only happens while the time plot is shown.
                t_left = t_min + e.X / 500 * (t_max - t_min) '  in ms 
                TextBox14.Text = Format(t_left, "0.000000E+00")
                ' The line is drawn straight onto the screen, so it vanishes at the next repaint.
                Dim Marker_1 As Graphics = PictureBox1.CreateGraphics
                Marker_1.DrawLine(NewPen_1, e.X, 0, e.X, 250)
                Marker_1.Dispose()
            End If
        End If
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            nStart_End(1) = e.X
            If t_plot = True Then
                t_right = t_min + e.X / 500 * (t_max - t_min) '  in ms 
                TextBox15.Text = Format((t_right), "0.000000E+00")
                Dim Marker_2 As Graphics = PictureBox1.CreateGraphics
                Marker_2.DrawLine(NewPen_2, e.X, 0, e.X, 250)
                Marker_2.Dispose()
            End If
        End If
        NewPen_1.Dispose() : NewPen_2.Dispose()
    End Sub

    'PictureBox2_MouseDown
    Private Sub PictureBox2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        Dim NewPen_1 As New Pen(Color.Black, 1)
        Dim NewPen_2 As New Pen(Color.Red, 1)

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            nStart_End(0) = e.X
            ' Inverse of the x mapping in Plot_C1_x; for example, X = 375 gives 0.5.
            x_left = -1 + e.X / 500 * 2
            TextBox17.Text = Format(x_left, "0.000000E+00")
            Dim Marker_1 As Graphics = PictureBox2.CreateGraphics
            Marker_1.DrawLine(NewPen_1, e.X, 0, e.X, 250)
            Marker_1.Dispose()
        End If
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            nStart_End(1) = e.X
            x_right = -1 + e.X / 500 * 2
            TextBox16.Text = Format((x_right), "0.000000E+00")
            Dim Marker_2 As Graphics = PictureBox2.CreateGraphics
            Marker_2.DrawLine(NewPen_2, e.X, 0, e.X, 250)
            Marker_2.Dispose()
        End If
        NewPen_1.Dispose() : NewPen_2.Dispose()
    End Sub

    'Dist by Plot (period)
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        ' Distance in x between the two markers on the plot of C1 against x.
        Dim x_dist As Double = x_right - x_left
        TextBox18.Text = Format(x_dist, "0.000000E+00")
    End Sub

    'Button15_Refresh Pic2
    Private Sub Button15_Click_1(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        ' Clears the markers on PictureBox2.
        PictureBox2.Refresh()
    End Sub

End Class
