' Turns a loaded flight record into six charts and five summary labels (peak height, ascent and
' descent time and speed), and holds small helpers for the buttons, line parsing and USB output.
' PlotGraph reads the filter factor and index range from text boxes. It then copies rows from
' DataBuffer into TempDataBuffer until the first row whose column 2 is zero, and runs a chain of
' passes that each fill a TempDataBuffer column from earlier ones. Those passes produce smoothed
' readings, relative altitude, speed, acceleration and the BAT series. Charts and labels are
' filled last, and one-shot timers then call the ER chart routines, one per tab. The passes share
' the fields i, window and counter and read revision, so they must run in the order shown.
Imports System.Globalization
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Vendor and product IDs that SendUSB passes to hidWriteEx to address the device.
    ''' </summary>
    Private Const VendorID1 As Integer = 6017
    Private Const ProductID1 As Integer = 2032

    ''' <summary>
    ''' Validates the filter factor as it is typed: text that won't parse, or a value outside 1 to
    ''' 20, shows a balloon tip and clears the box. Clearing raises this event again with empty
    ''' text, which is ignored. It writes the shared field i, and FilterFactor is stored here while
    ''' PlotGraph parses the box text again itself.
    ''' </summary>
    Private Sub TextBox_FilterFactor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_FilterFactor.TextChanged
        If TextBox_FilterFactor.Text <> "" Then
            Try
                i = Int32.Parse(TextBox_FilterFactor.Text, NumberStyles.Any)
            Catch ex As Exception
                Dim tooltip1 As New ToolTip()          'WRONG VALUE ENTRY
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "ONLY USE INTEGERS FROM 0 TO 20"
                ' The balloon is anchored 80 pixels above the box's top-left corner and fades
                ' after 2500 ms.
                tooltip1.Show("NOT AN INTEGER VALUE", TextBox_FilterFactor, New Point(0, -80), 2500)
                TextBox_FilterFactor.Text = ""
                Exit Sub
            End Try
            ' A value that parses but falls outside the range, e.g. 0 or 25, is rejected here
            ' rather than in Catch.
            If i >= 1 AndAlso i <= 20 Then
                FilterFactor = i
            Else
                Dim tooltip1 As New ToolTip()          'WRONG VALUE ENTRY
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "ONLY USE INTEGERS FROM 1 TO 20"
                tooltip1.Show("VALUE OUT OF RANGE", TextBox_FilterFactor, New Point(0, -80), 2500)
                TextBox_FilterFactor.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Plots only once a file has been loaded; otherwise it warns, and the handler ends whichever
    ''' way the message box is closed.
    ''' </summary>
    Private Sub Button_PLOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PLOT.Click
        If fileopened = True Then
            PlotGraph()
        Else
            If MsgBox("NO DATA", MsgBoxStyle.Exclamation, "ATTENTION") = MsgBoxResult.Ok Then Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds all six charts and the summary labels from DataBuffer. Column use in
    ''' TempDataBuffer: 1 time, 0–4 raw copies, 5–7 smoothed copies of 2–4, 8 relative altitude, 9
    ''' raw vertical velocity, 10 smoothed speed, 11 raw acceleration, 12 smoothed acceleration in
    ''' g, 13 and 15 copies of DataBuffer columns 5 and 7, 14 smoothed column 13. A range error
    ''' returns after the series have been cleared, so a failed attempt leaves the charts empty.
    ''' </summary>
    Public Sub PlotGraph()
        Dim x, y, z As Double
        ' An empty or unparsable box is set to 1, which also raises the TextChanged handler and
        ' overwrites i; Abs turns an entry such as -3 into a width of 3.
        If TextBox_FilterFactor.Text <> "" Then
            Try
                window = Math.Abs(Integer.Parse(TextBox_FilterFactor.Text))
            Catch ex As Exception
                window = 1
                TextBox_FilterFactor.Text = 1
            End Try
        Else
            TextBox_FilterFactor.Text = 1
            Try
                window = Math.Abs(Integer.Parse(TextBox_FilterFactor.Text))
            Catch ex As Exception
                window = 1
                TextBox_FilterFactor.Text = 1
            End Try
        End If
        ' maincounter is zeroed here and set to the number of copied rows once the copy loop ends.
        maincounter = 0
        Chart_ALT.Series("ALT").Points.Clear()
        Chart_TMP.Series("TMP").Points.Clear()
        Chart_PRE.Series("PRE").Points.Clear()
        Chart_VEL.Series("VEL").Points.Clear()
        Chart_ACC.Series("ACC").Points.Clear()
        Chart_BAT.Series("BAT").Points.Clear()
        ' These are the default upper indexes per revision and must match the limits checked
        ' below. An unknown revision keeps Xmax from the previous plot.
        If revision = 100 Then
            Xmax = 14251
        ElseIf revision = 200 Then
            Xmax = 64957
        ElseIf revision = 300 Then
            Xmax = 32477
        End If
        ' Xmin defaults to 0; a non-negative integer in either box overrides its default, and
        ' anything else aborts the plot.
        Xmin = 0
        If TextBox_Xmin.Text <> "" Then
            Try
                i = Int32.Parse(TextBox_Xmin.Text, NumberStyles.Any)
                If i >= 0 Then
                    Xmin = i
                Else
                    Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                    tooltip1.IsBalloon = True
                    tooltip1.UseFading = True
                    tooltip1.ToolTipIcon = ToolTipIcon.Error
                    tooltip1.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                    tooltip1.Show("NOT AN INTEGER VALUE", TextBox_Xmin, New Point(0, -80), 2500)
                    TextBox_Xmin.Text = ""
                    Xmin = 0
                    Exit Sub
                End If
            Catch ex As Exception
                Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                tooltip1.Show("NOT AN INTEGER VALUE", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
                Xmin = 0
                Exit Sub
            End Try
        End If
        If TextBox_Xmax.Text <> "" Then
            Try
                i = Int32.Parse(TextBox_Xmax.Text, NumberStyles.Any)
                If i >= 0 Then
                    Xmax = i
                Else
                    Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                    tooltip1.IsBalloon = True
                    tooltip1.UseFading = True
                    tooltip1.ToolTipIcon = ToolTipIcon.Error
                    tooltip1.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                    tooltip1.Show("NOT AN INTEGER VALUE", TextBox_Xmax, New Point(0, -80), 2500)
                    TextBox_Xmax.Text = ""
                    Xmax = 0
                    Exit Sub
                End If
            Catch ex As Exception
                Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                tooltip1.Show("NOT AN INTEGER VALUE", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                Exit Sub
            End Try
        End If
        ' The ordering check is skipped only when both bounds are 0; otherwise Xmax must exceed
        ' Xmin, so 500 and 500 is rejected and both boxes are cleared.
        If Xmin <> 0 Or Xmax <> 0 Then
            If Xmax <= Xmin Then
                Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "WRONG VALUE"
                tooltip1.Show("Xmin >= Xmax", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
                Dim tooltip2 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip2.IsBalloon = True
                tooltip2.UseFading = True
                tooltip2.ToolTipIcon = ToolTipIcon.Error
                tooltip2.ToolTipTitle = "WRONG VALUE"
                tooltip2.Show("Xmax >= Xmin", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                Xmin = 0
                Exit Sub
            End If
        End If
        ' Each bound is capped at the same per-revision index used as the default Xmax above.
        If revision = 300 Then
            If Xmin > 32477 Or Xmax > 32477 Then
                Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "WRONG VALUE"
                tooltip1.Show("Xmin > 32477", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
                Dim tooltip2 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip2.IsBalloon = True
                tooltip2.UseFading = True
                tooltip2.ToolTipIcon = ToolTipIcon.Error
                tooltip2.ToolTipTitle = "WRONG VALUE"
                tooltip2.Show("Xmax > 32477", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                Xmin = 0
                Exit Sub
            End If
        ElseIf revision = 200 Then
            If Xmin > 64957 Or Xmax > 64957 Then
                Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "WRONG VALUE"
                tooltip1.Show("Xmin > 64957", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
                Dim tooltip2 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip2.IsBalloon = True
                tooltip2.UseFading = True
                tooltip2.ToolTipIcon = ToolTipIcon.Error
                tooltip2.ToolTipTitle = "WRONG VALUE"
                tooltip2.Show("Xmax > 64957", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                Xmin = 0
                Exit Sub
            End If
        ElseIf revision = 100 Then
            If Xmin > 14251 Or Xmax > 14251 Then
                Dim tooltip1 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip1.IsBalloon = True
                tooltip1.UseFading = True
                tooltip1.ToolTipIcon = ToolTipIcon.Error
                tooltip1.ToolTipTitle = "WRONG VALUE"
                tooltip1.Show("Xmin > 14251", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
                Dim tooltip2 As New ToolTip()          'ERROR INDEX OUT OF RANGE
                tooltip2.IsBalloon = True
                tooltip2.UseFading = True
                tooltip2.ToolTipIcon = ToolTipIcon.Error
                tooltip2.ToolTipTitle = "WRONG VALUE"
                tooltip2.Show("Xmax > 14251", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Xmax = 0
                Xmin = 0
                Exit Sub
            End If
        End If
        ' Empty boxes are filled with the effective range, so the next plot reuses it unchanged.
        If TextBox_Xmax.Text = "" Then TextBox_Xmax.Text = Xmax.ToString
        If TextBox_Xmin.Text = "" Then TextBox_Xmin.Text = Xmin.ToString
        ' Rows are compacted into TempDataBuffer from index 0, and the first row whose column 2 is
        ' zero ends the copy even if Xmax lies further on. E.g. Xmin 100 with rows 100–149
        ' non-zero and row 150 zero gives 50 rows at indexes 0–49.
        Dim nonzerodatapoints As Integer = 0
        For i = Xmin To Xmax
            If DataBuffer(i, 2) <> 0 Then
                For j = 0 To 4
                    TempDataBuffer(nonzerodatapoints, j) = DataBuffer(i, j)
                Next
                ' DataBuffer columns 5 and 7 land in columns 13 and 15, clear of the derived
                ' columns 5–12.
                TempDataBuffer(nonzerodatapoints, 13) = DataBuffer(i, 5)
                TempDataBuffer(nonzerodatapoints, 15) = DataBuffer(i, 7)
                nonzerodatapoints += 1
            Else
                Exit For
            End If
        Next
        maincounter = nonzerodatapoints
        ProgressBar_Main.Value = 0
        ProgressBar_Main.Maximum = 100
        ' Nine passes below each add about one count per row, so stepping every 9·n/100 counts
        ' gives about 100 steps, matching the Maximum of 100. E.g. n = 1000 gives percent 90 and
        ' about 8998 counts, so 99 steps. The floor of 1 keeps Mod from dividing by zero on short
        ' records.
        Dim percent As Integer = CInt(9 * nonzerodatapoints / 100)
        If percent < 1 Then percent = 1
        Dim counter As Integer = 0
        ' Forward moving average of width window: row i averages rows i to i+window−1, and near
        ' the end, or when the record is no longer than the window, it averages whatever rows
        ' remain. E.g. window 3 and 10 rows: row 6 uses rows 6–8, row 8 uses 8–9 and row 9 only
        ' itself. The later passes repeat this pattern.
        For i = 0 To nonzerodatapoints - 1
            If nonzerodatapoints <= window Then             'CONTROLE FILTER FACTOR AFTER DATA IMPORTED
                x = 0
                y = 0
                z = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 4)
                    y += TempDataBuffer(k, 2)
                    z += TempDataBuffer(k, 3)
                Next
                x = x / (nonzerodatapoints - i)
                y = y / (nonzerodatapoints - i)
                z = z / (nonzerodatapoints - i)
            End If
            If nonzerodatapoints > window And i + window <= nonzerodatapoints - 1 Then
                x = 0
                y = 0
                z = 0
                For k = i To i + (window - 1)
                    x += TempDataBuffer(k, 4)
                    y += TempDataBuffer(k, 2)
                    z += TempDataBuffer(k, 3)
                Next
                x = x / window
                y = y / window
                z = z / window
            End If
            If nonzerodatapoints > window And i + window > nonzerodatapoints - 1 Then
                x = 0
                y = 0
                z = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 4)
                    y += TempDataBuffer(k, 2)
                    z += TempDataBuffer(k, 3)
                Next
                x = x / (nonzerodatapoints - i)
                y = y / (nonzerodatapoints - i)
                z = z / (nonzerodatapoints - i)
            End If
            ' Column 4 smooths into 7, column 2 into 5 and column 3 into 6; 5 and 6 are charted as
            ' TMP and PRE, while 7 feeds the altitude passes.
            TempDataBuffer(i, 7) = x
            TempDataBuffer(i, 5) = y
            TempDataBuffer(i, 6) = z
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Altitude is made relative to the first smoothed row, so the ALT chart starts at 0 and
        ' the peak search below measures height gained.
        basicaltitude = TempDataBuffer(0, 7)
        For i = 0 To nonzerodatapoints - 1
            TempDataBuffer(i, 8) = TempDataBuffer(i, 7) - basicaltitude
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Row 0 has no predecessor and gets velocity 0.
        TempDataBuffer(0, 9) = 0
        For i = 1 To nonzerodatapoints - 1
            If revision = 300 Then
                ' Differences are divided by a fixed sample step per revision, not by the time
                ' column. A 0.5 m rise between two rows at 0.02 gives 25 m/s. A different sample
                ' rate needs this divisor and the two in the acceleration pass changed together.
                TempDataBuffer(i, 9) = ((TempDataBuffer(i, 8) - TempDataBuffer(i - 1, 8)) / 0.02)
            ElseIf revision = 200 Then
                TempDataBuffer(i, 9) = ((TempDataBuffer(i, 8) - TempDataBuffer(i - 1, 8)) / 0.02)
            ElseIf revision = 100 Then
                ' With the 0.04 step of revision 100 the same 0.5 m rise gives 12.5 m/s.
                TempDataBuffer(i, 9) = ((TempDataBuffer(i, 8) - TempDataBuffer(i - 1, 8)) / 0.04)
            End If
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' From here the window is fixed by revision, so the user's filter factor affects only the
        ' first smoothing pass.
        If revision = 300 Then
            window = 12
        ElseIf revision = 200 Then
            window = 14
        ElseIf revision = 100 Then
            window = 14
        End If
        ' Speed is smoothed with the same forward average, over column 9.
        For i = 0 To nonzerodatapoints - 1
            If nonzerodatapoints <= window Then                                      ' ΟΤΑΝ Η ΑΙΣΘΗΤΗΡΙΟΤΗΤΑ ΥΠΕΡΒΕΙ ΤΑ ΔΕΔΟΜΕΝΑ
                x = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 9)
                Next
                x = x / (nonzerodatapoints - i)
            End If
            If nonzerodatapoints > window And i + window <= nonzerodatapoints - 1 Then
                x = 0
                For k = i To i + (window - 1)
                    x += TempDataBuffer(k, 9)
                Next
                x = x / window
            End If
            If nonzerodatapoints > window And i + window > nonzerodatapoints - 1 Then
                x = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 9)
                Next
                x = x / (nonzerodatapoints - i)
            End If
            ' Abs makes descent plot as a positive speed. The acceleration derived from column 10
            ' below therefore follows speed, not signed velocity.
            TempDataBuffer(i, 10) = Math.Abs(x)
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Row 0 of speed is forced to 0 after smoothing, so the VEL chart starts at rest and the
        ' first acceleration difference is taken from 0.
        TempDataBuffer(0, 10) = 0
        TempDataBuffer(0, 11) = 0
        ' Revision 300 takes acceleration straight from DataBuffer column 7 via column 15; the
        ' other revisions differentiate the smoothed speed with the same step as the velocity
        ' pass.
        For i = 1 To nonzerodatapoints - 1
            If revision = 300 Then
                TempDataBuffer(i, 11) = TempDataBuffer(i, 15)
            ElseIf revision = 200 Then
                TempDataBuffer(i, 11) = ((TempDataBuffer(i, 10) - TempDataBuffer(i - 1, 10)) / 0.02)
            ElseIf revision = 100 Then
                TempDataBuffer(i, 11) = ((TempDataBuffer(i, 10) - TempDataBuffer(i - 1, 10)) / 0.04)
            End If
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        If revision = 300 Then
            window = 4
        ElseIf revision = 200 Then
            window = 14
        ElseIf revision = 100 Then
            window = 14
        End If
        For i = 0 To nonzerodatapoints - 1
            If nonzerodatapoints <= window Then                                      ' ΟΤΑΝ Η ΑΙΣΘΗΤΗΡΙΟΤΗΤΑ ΥΠΕΡΒΕΙ ΤΑ ΔΕΔΟΜΕΝΑ
                x = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 11)
                Next
                x = x / (nonzerodatapoints - i)
            End If
            If nonzerodatapoints > window And i + window <= nonzerodatapoints - 1 Then
                x = 0
                For k = i To i + (window - 1)
                    x += TempDataBuffer(k, 11)
                Next
                x = x / window
            End If
            If nonzerodatapoints > window And i + window > nonzerodatapoints - 1 Then
                x = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 11)
                Next
                x = x / (nonzerodatapoints - i)
            End If
            ' Dividing by standard gravity converts to g, e.g. 19.6133 m/s² becomes 2 g.
            TempDataBuffer(i, 12) = x / 9.80665
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Row 0 is zeroed after smoothing, like speed, so the ACC chart starts at 0.
        TempDataBuffer(0, 12) = 0
        ' Column 13 is smoothed over 6 rows for every revision into column 14, which is charted as
        ' BAT.
        window = 6
        For i = 0 To nonzerodatapoints - 1
            If nonzerodatapoints <= window Then                                      ' ΟΤΑΝ Η ΑΙΣΘΗΤΗΡΙΟΤΗΤΑ ΥΠΕΡΒΕΙ ΤΑ ΔΕΔΟΜΕΝΑ
                x = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 13)
                Next
                x = x / (nonzerodatapoints - i)
            End If
            If nonzerodatapoints > window And i + window <= nonzerodatapoints - 1 Then
                x = 0
                For k = i To i + (window - 1)
                    x += TempDataBuffer(k, 13)
                Next
                x = x / window
            End If
            If nonzerodatapoints > window And i + window > nonzerodatapoints - 1 Then
                x = 0
                For k = i To nonzerodatapoints - 1
                    x += TempDataBuffer(k, 13)
                Next
                x = x / (nonzerodatapoints - i)
            End If
            TempDataBuffer(i, 14) = x
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Only heights above 0 count as a peak, and the strict comparison keeps the first row of a
        ' tied maximum; if no row rises above the start, all five values stay 0.
        altmax(0) = 0
        tasc(0) = 0
        vasc(0) = 0
        tdesc(0) = 0
        vdesc(0) = 0
        For i = 0 To nonzerodatapoints - 1
            If TempDataBuffer(i, 8) > altmax(0) Then
                altmax(0) = TempDataBuffer(i, 8)
                ' The peak index counts rows within TempDataBuffer, i.e. it is an offset from
                ' Xmin.
                altmax(1) = i
                ' Ascent time runs from the first row to the peak and descent from the peak to the
                ' last row. Each average speed is peak / time, e.g. 300 m in 6.000 s gives 50 m/s. A
                ' peak on the last row has no descent time and leaves the descent speed at 0.
                tasc(0) = Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 3)
                vasc(0) = altmax(0) / tasc(0)
                tdesc(0) = Math.Abs(Math.Round(TempDataBuffer(nonzerodatapoints - 1, 1) - TempDataBuffer(i, 1), 3))
                If tdesc(0) > 0 Then vdesc(0) = altmax(0) / tdesc(0) Else vdesc(0) = 0
            End If
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Every chart uses time since the first row, rounded to 0.01, as X; pressure is divided by
        ' 1000 and rounded to 4 places.
        For i = 0 To nonzerodatapoints - 1
            Chart_ALT.Series("ALT").Points.AddXY(Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 2), TempDataBuffer(i, 8))
            Chart_TMP.Series("TMP").Points.AddXY(Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 2), TempDataBuffer(i, 5))
            Chart_PRE.Series("PRE").Points.AddXY(Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 2), Math.Round(TempDataBuffer(i, 6) / 1000, 4))
            Chart_VEL.Series("VEL").Points.AddXY(Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 2), TempDataBuffer(i, 10))
            Chart_ACC.Series("ACC").Points.AddXY(Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 2), TempDataBuffer(i, 12))
            Chart_BAT.Series("BAT").Points.AddXY(Math.Round(TempDataBuffer(i, 1) - TempDataBuffer(0, 1), 2), Math.Round(TempDataBuffer(i, 14), 2))
            counter += 1
            If counter Mod percent = 0 Then IncrementPB()
        Next
        ' Timer1 is one-shot: its tick stops it and calls ER.Chart_ALT, which runs only after this
        ' method has returned and the series are filled.
        Timer1.Start()
        ProgressBar_Main.Value = 0
        ' The fixed-width formats pad with zeros, e.g. 305.27 m shows as 0305.3 m and 6.5 s as
        ' 006.50 s.
        Label_1.Text = altmax(0).ToString("0000.0") & " m"
        Label_2.Text = tasc(0).ToString("000.00") & " s"
        Label_3.Text = vasc(0).ToString("000.0") & " m/s"
        Label_4.Text = tdesc(0).ToString("000.00") & " s"
        Label_5.Text = vdesc(0).ToString("000.0") & " m/s"
    End Sub
    ''' <summary>
    ''' Each tick handler stops its own timer first, so its ER call runs once per Start.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        ER.Chart_ALT()
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        ER.Chart_PRE()
    End Sub
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Timer3.Stop()
        ER.Chart_TMP()
    End Sub
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Timer4.Stop()
        ER.Chart_VEL()
    End Sub
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        Timer5.Stop()
        ER.Chart_ACC()
    End Sub
    Private Sub Timer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer6.Tick
        Timer6.Stop()
        ER.Chart_BAT()
    End Sub
    ''' <summary>
    ''' Tabs 0–4 start Timers 1–5 and tab 6 starts Timer6; tab 5 starts none.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            Timer1.Start()
        End If
        If TabControl1.SelectedIndex = 1 Then
            Timer2.Start()
        End If
        If TabControl1.SelectedIndex = 2 Then
            Timer3.Start()
        End If
        If TabControl1.SelectedIndex = 3 Then
            Timer4.Start()
        End If
        If TabControl1.SelectedIndex = 4 Then
            Timer5.Start()
        End If
        If TabControl1.SelectedIndex = 6 Then
            Timer6.Start()
        End If
    End Sub
    ''' <summary>
    ''' Disables the six action buttons; EnableAll re-enables exactly the same set, so the two lists
    ''' must change together.
    ''' </summary>
    Public Sub DisableAll()
        Button_PLOT.Enabled = False
        Button_Download.Enabled = False
        Button_open.Enabled = False
        Button_ResetAll.Enabled = False
        Button_SETTINGS.Enabled = False
        Button_signature.Enabled = False
    End Sub
    Public Sub EnableAll()
        Button_PLOT.Enabled = True
        Button_Download.Enabled = True
        Button_open.Enabled = True
        Button_ResetAll.Enabled = True
        Button_SETTINGS.Enabled = True
        Button_signature.Enabled = True
    End Sub
    ''' <summary>
    ''' Splits the shared line field into CH on StringSeparators; StringSplitOptions.None keeps
    ''' empty fields, so each value stays at a fixed position.
    ''' </summary>
    Public Sub SplitLine()
        TrimLine()
        CH = line.Split(StringSeparators, StringSplitOptions.None)
    End Sub
    Public Sub TrimLine()               'ΔΙΑΓΡΑΦΗ ΞΕΝΩΝ ΧΑΡΑΚΤΗΡΩΝ
        ' Decodes TempBuffer as ASCII, where bytes above 127 become '?', trims surrounding
        ' whitespace, then removes every NUL character left in the text.
        line = System.Text.Encoding.ASCII.GetString(TempBuffer).Trim().Replace(Chr(0), "")
    End Sub
    ''' <summary>
    ''' Sends one byte to the device: byte 0 of BufferOut is zero and the value goes in byte 1.
    ''' CByte throws OverflowException for values outside 0 to 255, and then no write is made.
    ''' </summary>
    Public Sub SendUSB(ByVal ByteOut)
        BufferOut(0) = 0
        BufferOut(1) = CByte(ByteOut)
        ' The buffer is handed over from its first element, so the zero byte precedes the value.
        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))
    End Sub
End Class
