''' <summary>
''' Jobs 7 to 11 of shared/jobs.md: opening saved files, plotting them and the boxes and charts
''' around the plot. The files are written in the format the downloads write.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' A revision 1.50 flight: 101 rows 0.02 s apart, rising 2 m a row to 100 m at row 50, then
    ''' falling back to 0 m.
    ''' </summary>
    Private Shared Function Flight(Optional revision As String = "1.50", Optional badRow As String = Nothing) As String
        ' Row i is sample i at i x 0.02 s, and only its altitude field varies. It is 2 x i up to
        ' row 50, so 100 m at 1.00 s, then 200 - 2 x i, so row 75 reads 50 m and row 100 reads 0
        ' m. The fixed pressure 100100.0000 is the 100.1 the PRE chart is checked for.
        Dim rows = Enumerable.Range(0, 101).Select(
            Function(i) String.Format("{0:00000};{1:0000.00};+00262144;-03932160;+020.00;100100.0000;{2:+00000.00};+4.41;+0265;+0015;+0015;-1.00;+0.00;+0.00;+1.00; **",
                                      i, i * 0.02, If(i <= 50, 2 * i, 200 - 2 * i)))
        ' A given badRow goes after row 100; Nothing is filtered out, so the default file holds
        ' only the 101 good rows.
        Return Saved("flight.txt", rows.Concat({badRow}).Where(Function(r) r IsNot Nothing), revision)
    End Function

    ''' <summary>Writes a file with the header of a download, its 32 signature lines and the rows.</summary>
    Private Shared Function Saved(name As String, rows As IEnumerable(Of String), Optional revision As String = "1.50") As String
        ' Thirty-one filler lines put the revision line at index 31, just before the marker that
        ' opens the signature.
        Dim header = Enumerable.Repeat("'**", 31).Concat({"'** MAV REVISION: " & revision & "      **", "'** DIGITAL SIGNATURE START **"})
        ' Signature line i holds (i - 16) x 1000: %-00016000 for i = 0, %+00000000 for i = 16
        ' (zero takes the format's positive section) and %+00015000 for i = 31.
        Dim signature = Enumerable.Range(0, 32).Select(Function(i) String.Format("%{0:+00000000;-00000000}       **", (i - 16) * 1000))
        ' The file lands in the working folder Run gives each test; the full path is returned
        ' because the file dialog is answered with it.
        File.WriteAllLines(name, header.Concat(signature).Concat({"'** DIGITAL SIGNATURE STOP **"}).Concat(rows))
        Return Path.GetFullPath(name)
    End Function

    Private Shared Function Charts(form As GARVEVEL_APP) As DataVisualization.Charting.Series()
        Return {form.Chart_ALT.Series("ALT"), form.Chart_PRE.Series("PRE"), form.Chart_TMP.Series("TMP"),
                form.Chart_VEL.Series("VEL"), form.Chart_ACC.Series("ACC"), form.Chart_BAT.Series("BAT")}
    End Function

    Private Shared Function Results(form As GARVEVEL_APP) As String()
        Return {form.Label_1.Text, form.Label_2.Text, form.Label_3.Text, form.Label_4.Text, form.Label_5.Text}
    End Function

    <Fact>
    Public Sub OpenFlightPlotsItsChartsAndResults()
        Run(Sub(form)
                form.TextBox_FilterFactor.Text = "1"
                FileToOpen = Flight()
                form.Button_open.PerformClick()
                ' Skip(1) drops the start-up dialog, so the open button raised only its file
                ' dialog and no message box.
                Assert.Equal({"Please Select a File"}, Answered.Skip(1))
                Assert.All(Charts(form), Sub(series) Assert.Equal(101, series.Points.Count))
                Assert.Equal(100, form.Chart_ALT.Series("ALT").Points(50).YValues(0))
                Assert.Equal(100.1, form.Chart_PRE.Series("PRE").Points(0).YValues(0))
                ' Opening a flight also plots its 32 signature lines as SIG1.
                Assert.Equal(32, form.Chart_SIG.Series("SIG1").Points.Count)
                ' The 100 m peak is at row 50, 50 x 0.02 = 1.00 s, and 2 m per 0.02 s row is the
                ' 100 m/s shown.
                Assert.Equal({"0100.0 m", "001.00 s", "100.0 m/s", "001.00 s", "100.0 m/s"}, Results(form))
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenFlightReportsFilesItCannotRead()
        Run(Sub(form)
                FileToOpen = Flight("9.99")
                form.Button_open.PerformClick()
                FileToOpen = Path.GetFullPath("empty.txt")
                File.WriteAllText(FileToOpen, "")
                form.Button_open.PerformClick()
                FileToOpen = Flight(badRow:="00101;x;")
                form.Button_open.PerformClick()
                ' The answers run start-up dialog, then per open a file dialog title and a
                ' message; dropping the titles and the first entry leaves the three messages in
                ' order.
                Dim messages = Answered.Where(Function(a) a <> "Please Select a File").Skip(1).ToArray()
                Assert.Equal("DEVICE REVISION NOT RECOGNIZED", messages(0))
                Assert.StartsWith("FILE ERROR", messages(1))
                Assert.StartsWith("FILE ERROR", messages(2))
                ' None of the three files left points in any series, and both buttons are usable
                ' again after the errors.
                Assert.All(Charts(form), Sub(series) Assert.Empty(series.Points))
                Assert.True(form.Button_open.Enabled AndAlso form.Button_PLOT.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenSignaturePlotsItsLines()
        Run(Sub(form)
                FileToOpen = Flight()
                form.Button_open_sig.PerformClick()
                Dim points = form.Chart_SIG.Series("SIG2").Points
                Assert.Equal(32, points.Count)
                ' The file's first two signature lines are -16000 and -15000, so SIG2 plots them
                ' with the sign flipped.
                Assert.Equal({16000.0, 15000.0}, points.Take(2).Select(Function(p) p.YValues(0)))
                Assert.Equal(6, form.TabControl1.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub PlotRedrawsTheChosenRangeAndRefusesBadOnes()
        Run(Sub(form)
                form.Button_PLOT.PerformClick()
                Assert.Equal("NO DATA", Answered.Last())
                form.TextBox_FilterFactor.Text = "1"
                FileToOpen = Flight()
                form.Button_open.PerformClick()
                form.TextBox_Xmin.Text = "10"
                form.TextBox_Xmax.Text = "60"
                form.Button_PLOT.PerformClick()
                Assert.Equal(51, form.Chart_ALT.Series("ALT").Points.Count)
                ' The expected 80 m and 0.80 s equal the 100 m peak at 1.00 s less row 10's 20 m
                ' at 0.20 s; rows 10 to 60 inclusive give the 51 points.
                Assert.Equal({"0080.0 m", "000.80 s", "100.0 m/s", "000.20 s", "400.0 m/s"}, Results(form))
                ' A reversed range and one past the 101 rows are both refused: the boxes are
                ' cleared and the chart is left empty.
                For Each range In {({"60", "10"}), ({"0", "40000"})}
                    form.TextBox_Xmin.Text = range(0)
                    form.TextBox_Xmax.Text = range(1)
                    form.Button_PLOT.PerformClick()
                    Assert.Equal({"", ""}, {form.TextBox_Xmin.Text, form.TextBox_Xmax.Text})
                    Assert.Empty(form.Chart_ALT.Series("ALT").Points)
                Next
                form.TabControl1.SelectedIndex = 1
                form.CheckBoxAlt.Checked = True
                ' Passes only if both timers stop on their own within WaitFor's default 30 s after
                ' tab 1 is shown with CheckBoxAlt on an empty chart.
                WaitFor(Function() Not form.Timer1.Enabled AndAlso Not form.Timer2.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub InputBoxesRefuseWhatIsNotAnIntegerInRange()
        Run(Sub(form)
                ' Not a number, above the filter factor's limit, a decimal, a negative and a
                ' letter; each is wiped from its box as soon as it is set.
                For Each entry In {({form.TextBox_FilterFactor, "abc"}), ({form.TextBox_FilterFactor, "25"}),
                                   ({form.TextBox_Xmin, "1.5"}), ({form.TextBox_Xmin, "-3"}), ({form.TextBox_Xmax, "x"})}
                    Dim box = DirectCast(entry(0), TextBox)
                    box.Text = CStr(entry(1))
                    Assert.Equal("", box.Text)
                Next
                ' So 20 is accepted where 25 is not, and 0 is a valid Xmax.
                form.TextBox_FilterFactor.Text = "20"
                form.TextBox_Xmax.Text = "0"
                Assert.Equal({"20", "0"}, {form.TextBox_FilterFactor.Text, form.TextBox_Xmax.Text})
            End Sub)
    End Sub

    <Fact>
    Public Sub ExtendedChartSwitchesTheSeriesAndSetsPointTooltips()
        Run(Sub(form)
                FileToOpen = Flight()
                form.Button_open.PerformClick()
                Dim pressure = form.Chart_PRE.Series("PRE")
                form.CheckBoxPRE.Checked = True
                Assert.Equal(DataVisualization.Charting.SeriesChartType.Line, pressure.ChartType)
                ' #VALX and #VALY{N2} are the chart library's keywords for the point's X and its Y
                ' to two decimals; here they are compared as stored, unexpanded.
                Assert.Equal("#00000\nPressure\n#VALX s\n#VALY{N2} kPa", pressure.Points(0).ToolTip)
                form.CheckBoxPRE.Checked = False
                Assert.Equal(DataVisualization.Charting.SeriesChartType.FastLine, pressure.ChartType)
                form.TabControl1.SelectedIndex = 4
                ' Polls for up to 30 s until the last row's ACC tooltip, row 100, carries its row
                ' number and the g unit.
                WaitFor(Function() form.Chart_ACC.Series("ACC").Points(100).ToolTip = "#00100\nAcceleration\n#VALX s\n#VALY{N2} g")
            End Sub)
    End Sub

    ''' <summary>Math1 at standard pressure: 0 m at any temperature.</summary>
    <Fact>
    Public Sub StandardPressureIsSeaLevelAtAnyTemperature()
        ' Math1.PtoA takes no arguments: it reads the form's Pressure, in Pa, and Temperature, and
        ' leaves its result in form.Altitude; the 9 compares to nine decimal places.
        Run(Sub(form)
                form.Pressure = 101325
                For Each temperature In {-40.0, 15.0, 35.0}
                    form.Temperature = temperature
                    Math1.PtoA()
                    Assert.Equal(0, form.Altitude, 9)
                Next
            End Sub)
    End Sub
End Class
