''' <summary>
''' Jobs 1 to 6 and 12 to 15 of shared/jobs.md: the window, the recorder through the HID stand-in,
''' the downloads, the screenshot, reset, close and hover help.
''' </summary>
Public Class RecorderTests

    ''' <summary>The data page of the C-coefficient revisions, worked by hand in the tests below.</summary>
    Private Shared ReadOnly Page As String = "PAGE " & Bytes(100S, -60S, 80000, -40000, 100S, 200S, 400S, 0S, 0S, "TST1", CUShort(7), CByte(5))

    Private Shared Function Device(revision As String, page As String, ParamArray memory() As String) As String()
        Return {"INFO 01.02;01.00;" & revision, "SETTINGS 005;TST1;00007",
                "CALIBRATION -200;-200;-200;0020;0020;0020;0300;0300;0300;0010;0010;0010", page,
                "SIGNATURE " & Bytes(1000, -2000), "SIGNATURE " & Bytes(3000)}.Concat(memory.Select(Function(m) "MEMORY " & m)).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheMainWindowAndTheStartUpDialog()
        Run(Sub(form)
                Assert.Equal("MAV User v1.02", form.Text)
                Assert.True(form.Visible)
                ' Showing the form opens just one modal dialog, the start-up one.
                Assert.Equal({"StartupDialog"}, Answered)
                Dim charts = {form.Chart_ALT, form.Chart_PRE, form.Chart_TMP, form.Chart_VEL, form.Chart_ACC, form.Chart_BAT, form.Chart_SIG}
                ' Each chart holds one series named after it, except the signature chart, which
                ' holds two.
                Assert.Equal({"ALT", "PRE", "TMP", "VEL", "ACC", "BAT", "SIG1 SIG2"}, charts.Select(Function(c) String.Join(" ", c.Series.Select(Function(s) s.Name))))
            End Sub)
    End Sub

    <Fact>
    Public Sub PluggingReadsInfoAndSettings()
        Run(Sub(form)
                ' Page fills bytes 0 to 21 with its numbers, so "TST1", 7 and 5 sit at bytes 22 to
                ' 28, the same ID, file number and set-up time as the SETTINGS line.
                Plug(form, Device("1.50", Page))
                ' Plug has already waited for READ DONE, so the INFO and SETTINGS replies are in
                ' place.
                Assert.Equal("USB CONNECTED", form.Button_USB.Text)
                Assert.Equal(Color.Green, form.Button_USB.BackColor)
                Assert.Equal({"01.02", "01.00", "1.50"}, {form.Label_Fw.Text, form.Label_boot.Text, form.Label_rev.Text})
                Assert.True(form.Button_Download.Enabled AndAlso form.Button_signature.Enabled AndAlso form.Button_SETTINGS.Enabled)
                Assert.Equal({"005", "TST1", "00007"}, {form.TextBox_SetUp.Text, form.TextBox_ID.Text, form.TextBox_fn.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub UnpluggingResetsTheLabelsAndButtons()
        Run(Sub(form)
                Plug(form, Device("1.50", Page))
                File.Delete(Environment.GetEnvironmentVariable("MAV_DEVICE"))
                WaitFor(Function() form.Button_USB.Text = "USB NOT CONNECTED")
                Assert.Equal({"00.00", "00.00", "00.00"}, {form.Label_Fw.Text, form.Label_boot.Text, form.Label_rev.Text})
                Assert.False(form.Button_Download.Enabled OrElse form.Button_signature.Enabled OrElse form.Button_SETTINGS.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadSettingsFillsTheBoxes()
        Run(Sub(form)
                Plug(form, Device("1.50", Page))
                Dim image = Environment.GetEnvironmentVariable("MAV_DEVICE")
                File.WriteAllText(image, File.ReadAllText(image).Replace("SETTINGS 005;TST1;00007", "SETTINGS 042;AB12;00031"))
                form.Button_SETTINGS.PerformClick()
                Assert.Equal({"042", "AB12", "00031"}, {form.TextBox_SetUp.Text, form.TextBox_ID.Text, form.TextBox_fn.Text})
                Assert.Equal("READ DONE", form.Label_Status1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadSignatureWritesAndOpensItsFile()
        Run(Sub(form)
                Plug(form, Device("1.50", Page))
                form.Button_signature.PerformClick()
                Assert.Equal("DL SIGN DONE", form.Label_Status1.Text)
                ' Downloads go under DOWNLOAD, the ID and SIGNATURE in the working folder Run set;
                ' Single also proves that only one file was written.
                Dim saved = Directory.GetFiles(Path.Combine("DOWNLOAD", "TST1", "SIGNATURE")).Single()
                Assert.Matches("TST1_SI_00007___\d+-\d+-\d+___\d+-\d+-\d+\.txt$", saved)
                Dim lines = File.ReadAllLines(saved)
                ' Index 31 is the revision line and index 32 the set-up time, 005.
                Assert.StartsWith("'** MAV REVISION: 1.50 ", lines(31))
                Assert.StartsWith("'** SET-UP TIME: 005 ", lines(32))
                ' Each signature line begins with % and a signed eight-digit value, which is what
                ' the first 10 characters cover.
                Dim signature = lines.Where(Function(l) l.StartsWith("%")).Select(Function(l) l.Substring(0, 10)).ToArray()
                Assert.Equal(32, signature.Length)
                ' Bytes pads the first page with zeros after 1000 and -2000, so the third line
                ' reads zero.
                Assert.Equal({"%+00001000", "%-00002000", "%+00000000"}, signature.Take(3))
                Assert.Equal("%+00003000", signature(16))
                AssertOpened(saved)
            End Sub)
    End Sub

    ''' <summary>
    ''' Downloads the memory of a recorder of the revision, whose first record holds the raw bytes
    ''' given, and returns the saved file's first row.
    ''' </summary>
    Private Shared Function DownloadedRow(form As GARVEVEL_APP, revision As String, page As String, record As String, erased As String) As String()
        ' The record is the first MEMORY page and erased the second.
        Plug(form, Device(revision, page, record, erased))
        form.Button_Download.PerformClick()
        Assert.Equal("DL MEM DONE", form.Label_Status1.Text)
        Dim saved = Directory.GetFiles(Path.Combine("DOWNLOAD", "TST1", "FLIGHT")).Single()
        Assert.Matches("TST1_FL_00007___\d+-\d+-\d+___\d+-\d+-\d+\.txt$", saved)
        AssertOpened(saved)
        ' Rows drops the header and % lines, so row 0 is the first record.
        Return Rows(saved)(0)
    End Function

    ' Hand-worked for the page above: TemperatureRaw kT / 2 gives T = 100 x 0.5 - 60 x 0.5 = 20 C;
    ' PressureRaw -kP / 2 gives P = 80000 + 20100 + 50 - 50 = 100100 Pa, 104.25 m at 20 C.
    <Fact>
    Public Sub DownloadMemoryRevision150()
        Run(Sub(form)
                ' Pressure 00 00 C4 (FF above: -3932160), temperature 262144, battery 512, axes 265, 15, 15.
                Dim row = DownloadedRow(form, "1.50", Page, Bytes(CByte(0), CByte(0), CByte(&HC4), 262144, 512S, 265S, 15S, 15S), Bytes())
                ' Row 0 holds record 00000 at 0000.00 s, the raw temperature then raw pressure,
                ' and the worked 20 C, 100100 Pa and 104.25 m.
                Assert.Equal({"00000", "0000.00", "+00262144", "-03932160", "+020.00", "100100.0000", "+00104.25", "+4.41",
                              "+0265", "+0015", "+0015", "-1.00", "+0.00", "+0.00", "+1.00"}, row.Take(15))
            End Sub)
    End Sub

    ' 1.00: kT 1572864 and kP 253952; PressureRaw kP / 2 gives P = 80000 - 19900 + 50 + 50 = 60200 Pa.
    <Fact>
    Public Sub DownloadMemoryRevision100()
        Run(Sub(form)
                ' The raw fields are half the comment's coefficients: 786432 = 1572864 / 2 and
                ' 126976 = 253952 / 2.
                Dim row = DownloadedRow(form, "1.00", Page, Bytes(CByte(0), CByte(0), CByte(&HC), CByte(128), 126976), Bytes())
                Assert.Equal({"00000", "0000.00", "+00786432", "+00126976", "+020.00", "060200.0000", "+04253.56", "+4.40"}, row.Take(8))
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadMemoryRevision200()
        Run(Sub(form)
                Dim erased = String.Concat(Enumerable.Repeat("FF", 64))
                ' These are the same raw 262144 and -3932160 as revision 1.50, so they give the
                ' same 20 C, 100100 Pa and 104.25 m. Here the temperature bytes 00 00 04 lead, the
                ' pressure bytes 00 00 C4 follow one byte later, and an all-FF page comes second.
                Dim row = DownloadedRow(form, "2.00", Page, Bytes(CByte(0), CByte(0), CByte(4), CByte(160), CByte(0), CByte(0), CByte(&HC4)), erased)
                Assert.Equal({"00000", "0000.00", "+00262144", "-03932160", "+020.00", "100100.0000", "+00104.25", "+4.07", "+0000"}, row.Take(9))
            End Sub)
    End Sub

    ' The BMP280 example of its maker's data sheet: 519888 and 415148 give 25.08 C and 100653.26 Pa.
    <Fact>
    Public Sub DownloadMemoryRevision500()
        Run(Sub(form)
                ' Eleven 16-bit coefficients fill bytes 0 to 21, so the ID, file number and set-up
                ' time keep bytes 22 to 28 as in Page, and the twelfth, 6000, follows at byte 29.
                Dim page = "PAGE " & Bytes(27504US, 26435S, -1000S, 36477US, -10685S, 3024S, 2855S, 140S, -7S, 15500S, -14600S, "TST1", CUShort(7), CByte(5), 6000S)
                ' On a little-endian machine Take(3) keeps each value's low three bytes; both
                ' values are under 16777216, so nothing is lost. Pressure comes before temperature
                ' in the record.
                Dim record = Bytes(BitConverter.GetBytes(415148).Take(3).ToArray(), BitConverter.GetBytes(519888).Take(3).ToArray(), CByte(200))
                Dim row = DownloadedRow(form, "5.00", page, record, Bytes())
                ' The row shows temperature 519888 before pressure 415148, the reverse of the
                ' record's order.
                Assert.Equal({"00000", "0000.00", "+00519888", "+00415148", "+025.08", "100653.2581", "+00058.03", "+2.93"}, row.Take(8))
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadMemoryOfAnErasedRecorderWritesAnEmptyFile()
        Run(Sub(form)
                Plug(form, Device("1.50", "PAGE " & String.Concat(Enumerable.Repeat("FF", 64))))
                form.Button_Download.PerformClick()
                Assert.Equal("NO RECORD DETECTED. EMPTY DATA FILE WILL BE CREATED.", Answered.Last())
                Assert.Equal("DL MEM DONE", form.Label_Status1.Text)
                ' The all-FF page gives file number 65535 (FFFF), and the name carries EMPTY where
                ' the ID would be.
                Assert.Matches("EMPTY_FL_65535___", Directory.GetFiles(Path.Combine("DOWNLOAD", "TST1", "FLIGHT")).Single())
            End Sub)
    End Sub

    <Fact>
    Public Sub DownloadMemoryOfAnUnknownRevisionStops()
        Run(Sub(form)
                Plug(form, Device("9.99", Page))
                form.Button_Download.PerformClick()
                Assert.Equal("DEVICE REVISION NOT RECOGNIZED", Answered.Last())
                Assert.Equal("DL MEM ERROR", form.Label_Status1.Text)
                ' The revision check comes before any folder is made: not even DOWNLOAD exists.
                Assert.False(Directory.Exists("DOWNLOAD"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ScreenshotSavesThePictureOfTheWindow()
        Run(Sub(form)
                ' The window is where its user sees it: each new window here opens 22 pixels lower.
                form.Location = Point.Empty
                form.Button_screenshot.PerformClick()
                Assert.Equal("SCREENSHOT DONE", form.Label_Status1.Text)
                ' Single also proves there is only one picture; its size matching the form's means
                ' the whole window, border included, was captured.
                Using picture = Image.FromFile(Directory.GetFiles("SCREENSHOT", "MAV-*.png").Single())
                    Assert.Equal(form.Size, picture.Size)
                End Using
                AssertOpened("SCREENSHOT")
            End Sub)
    End Sub

    ''' <summary>
    ''' Hover help: ToolTip1 is owner-drawn once the form is shown, so a tip holds only what the form
    ''' draws. The tip is shown over the empty white chart, where only its text is dark.
    ''' </summary>
    <Fact>
    Public Sub HoverHelpDrawsTheTipText()
        Run(Sub(form)
                form.Location = Point.Empty
                ' Shows PLOT's hover text 100 pixels into the empty ALT chart.
                form.ToolTip1.Show(form.ToolTip1.GetToolTip(form.Button_PLOT), form.Chart_ALT, New Point(100, 100))
                Dim inside = form.Chart_ALT.PointToScreen(New Point(104, 104))
                Using picture As New Bitmap(200, 40), screen = Graphics.FromImage(picture)
                    WaitFor(Function()
                                screen.CopyFromScreen(inside, Point.Empty, picture.Size)
                                ' More than 30 of the 8000 pixels darker than brightness 0.3 count
                                ' as drawn text; the screen is sampled again until then, for up to
                                ' 5 s.
                                Return Enumerable.Range(0, 200 * 40).Count(Function(n) picture.GetPixel(n Mod 200, n \ 200).GetBrightness() < 0.3) > 30
                            End Function, 5)
                End Using
            End Sub)
    End Sub

    ''' <summary>
    ''' Reset restarts the program, so it runs in a process of its own, driven with xdotool: the window
    ''' opens at 22, 22 and the start-up dialog 22 pixels lower, its OK button at its corner.
    ''' </summary>
    <Fact>
    Public Sub ResetRestartsTheProgram()
        Dim folder = NewFolder()
        ' The new folder is both the working folder and the program's argument, which is how the
        ' restarted copy is found afterwards.
        Dim start As New System.Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GARVEVEL.exe") & """ " & folder) With {.WorkingDirectory = folder, .UseShellExecute = False}
        ' The child starts with no recorder image.
        start.EnvironmentVariables.Remove("MAV_DEVICE")
        Using program = System.Diagnostics.Process.Start(start)
            Try
                ' Waits until a window titled MAV User v1.02 exists; the dots in the pattern stand
                ' for the spaces.
                Xdotool("search --sync --name ^MAV.User.v1.02$")
                Threading.Thread.Sleep(2000)
                Xdotool("mousemove 60 55 click 1 sleep 1 mousemove 60 185 click 1")
                Xdotool("search --sync --name ^RESET$ mousemove --window %1 20 20 sleep 0.5 key Return")
                ' The first process has 20 s to exit after the reset is confirmed; the Finally
                ' kills it if it has not.
                Assert.True(program.WaitForExit(20000))
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
        ' The restarted program has the same command line, which names the folder.
        Dim restarted = System.Diagnostics.Process.GetProcesses().Where(
            Function(p) File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(folder)).ToList()
        ' Exactly one process may have the folder on its command line, and it is killed so none
        ' outlives the test.
        Assert.Single(restarted).Kill()
    End Sub

    Private Shared Sub Xdotool(arguments As String)
        Using tool = System.Diagnostics.Process.Start("xdotool", arguments)
            ' A run over 30 s is killed, and the step passes only with exit code 0.
            If Not tool.WaitForExit(30000) Then tool.Kill()
            Assert.True(tool.ExitCode = 0, "xdotool " & arguments)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingReleasesTheRecorderAndStopsTheThreads()
        Dim closed As GARVEVEL_APP = Nothing
        Run(Sub(form)
                Plug(form, Device("1.50", Page))
                closed = form
            End Sub)
        ' Run's Finally closed the form, so it is disposed by now.
        Assert.True(closed.IsDisposed)
        Assert.Equal(0, HIDDLLInterface.hidGetHandle(6017, 2032))
        ' None of the form's worker threads may still be running after it closed.
        Assert.DoesNotContain({closed.thread_wait_for_data, closed.thread_sleep, closed.thread_PtoA, closed.thread_RawPtoP, closed.thread_RawTtoT,
                               closed.thread_Chart_ALT, closed.thread_Chart_PRE, closed.thread_Chart_TMP, closed.thread_Chart_VEL,
                               closed.thread_Chart_BAT, closed.thread_Chart_ACC}, Function(t) t.IsAlive)
    End Sub
End Class
