Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    '*******************************************************************************************

    Public Sub InitializeChart()

        'Chart_ALT - ALTITUDE
        Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_ALT.ChartAreas("ALT").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_ALT.ChartAreas("ALT").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_ALT.ChartAreas("ALT").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_ALT.ChartAreas("ALT").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_ALT.ChartAreas("ALT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART ALTITUDE ZOOM
        Chart_ALT.ChartAreas("ALT").CursorX.IsUserEnabled = True
        ' Dragging across the chart selects an X range, and because AxisX is zoomable the
        ' selection becomes the new view. Only the X axis is made zoomable here.
        Chart_ALT.ChartAreas("ALT").CursorX.IsUserSelectionEnabled = True
        Chart_ALT.ChartAreas("ALT").AxisX.ScaleView.Zoomable = True
        Chart_ALT.ChartAreas("ALT").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        ' The scrollbar is drawn only while the axis view is zoomed, and lets the user pan and
        ' reset the zoom.
        Chart_ALT.ChartAreas("ALT").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        ' With this off, the Y range fits the data instead of always including zero. Values
        ' between 950 and 1010 would otherwise be squeezed into the top of a 0 to 1010 axis.
        Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False 'Y minimum value

        'Chart_PRE - PRESSURE
        Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_PRE.ChartAreas("PRE").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_PRE.ChartAreas("PRE").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_PRE.ChartAreas("PRE").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_PRE.ChartAreas("PRE").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_PRE.ChartAreas("PRE").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART PRESSURE ZOOM
        Chart_PRE.ChartAreas("PRE").CursorX.IsUserEnabled = True
        Chart_PRE.ChartAreas("PRE").CursorX.IsUserSelectionEnabled = True
        Chart_PRE.ChartAreas("PRE").AxisX.ScaleView.Zoomable = True
        Chart_PRE.ChartAreas("PRE").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        Chart_PRE.ChartAreas("PRE").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False 'Y minimum value

        'Chart_VEL - VELOCITY
        Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_VEL.ChartAreas("VEL").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_VEL.ChartAreas("VEL").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_VEL.ChartAreas("VEL").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_VEL.ChartAreas("VEL").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_VEL.ChartAreas("VEL").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART VELOCITY ZOOM
        Chart_VEL.ChartAreas("VEL").CursorX.IsUserEnabled = True
        Chart_VEL.ChartAreas("VEL").CursorX.IsUserSelectionEnabled = True
        Chart_VEL.ChartAreas("VEL").AxisX.ScaleView.Zoomable = True
        Chart_VEL.ChartAreas("VEL").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        Chart_VEL.ChartAreas("VEL").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False 'Y minimum value

        'Chart_ACC - ACCELERATION
        Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_ACC.ChartAreas("ACC").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_ACC.ChartAreas("ACC").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_ACC.ChartAreas("ACC").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_ACC.ChartAreas("ACC").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_ACC.ChartAreas("ACC").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART ACCELERATION ZOOM
        Chart_ACC.ChartAreas("ACC").CursorX.IsUserEnabled = True
        Chart_ACC.ChartAreas("ACC").CursorX.IsUserSelectionEnabled = True
        Chart_ACC.ChartAreas("ACC").AxisX.ScaleView.Zoomable = True
        Chart_ACC.ChartAreas("ACC").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        Chart_ACC.ChartAreas("ACC").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False 'Y minimum value

        'Chart_TMP - TEMPERATURE
        Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_TMP.ChartAreas("TMP").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_TMP.ChartAreas("TMP").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_TMP.ChartAreas("TMP").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_TMP.ChartAreas("TMP").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_TMP.ChartAreas("TMP").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART TEMPERATURE ZOOM
        Chart_TMP.ChartAreas("TMP").CursorX.IsUserEnabled = True
        Chart_TMP.ChartAreas("TMP").CursorX.IsUserSelectionEnabled = True
        Chart_TMP.ChartAreas("TMP").AxisX.ScaleView.Zoomable = True
        Chart_TMP.ChartAreas("TMP").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        Chart_TMP.ChartAreas("TMP").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False 'Y minimum value

        'Chart_SIG - RSSI SIGNAL STRENGTH
        Chart_SIG.ChartAreas("SIG").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_SIG.ChartAreas("SIG").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_SIG.ChartAreas("SIG").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_SIG.ChartAreas("SIG").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_SIG.ChartAreas("SIG").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_SIG.ChartAreas("SIG").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART SIGNAL ZOOM
        Chart_SIG.ChartAreas("SIG").CursorX.IsUserEnabled = True
        Chart_SIG.ChartAreas("SIG").CursorX.IsUserSelectionEnabled = True
        Chart_SIG.ChartAreas("SIG").AxisX.ScaleView.Zoomable = True
        Chart_SIG.ChartAreas("SIG").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        Chart_SIG.ChartAreas("SIG").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        Chart_SIG.ChartAreas("SIG").AxisY.IsStartedFromZero = False 'Y minimum value

        'Chart_BAT - BATTERY LEVEL
        Chart_BAT.ChartAreas("BAT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid X 
        Chart_BAT.ChartAreas("BAT").AxisX.MajorGrid.Enabled = True 'Enable X Grid
        Chart_BAT.ChartAreas("BAT").AxisY.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Auto Refresh Grid Y
        Chart_BAT.ChartAreas("BAT").AxisY.MajorGrid.Enabled = True 'Enable Y Grid
        Chart_BAT.ChartAreas("BAT").AxisY.LabelStyle.Enabled = True 'Enable LabelStyle
        Chart_BAT.ChartAreas("BAT").AxisX.IntervalAutoMode = CType(-1, DataVisualization.Charting.IntervalAutoMode) 'Define AxisType.Primary - Auto Refresh X Axis Interval if more time samples are added
        'CHART BATERY ZOOM
        Chart_BAT.ChartAreas("BAT").CursorX.IsUserEnabled = True
        Chart_BAT.ChartAreas("BAT").CursorX.IsUserSelectionEnabled = True
        Chart_BAT.ChartAreas("BAT").AxisX.ScaleView.Zoomable = True
        Chart_BAT.ChartAreas("BAT").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable Y Scrollbar
        Chart_BAT.ChartAreas("BAT").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All 'Display Variable X Scrollbar
        Chart_BAT.ChartAreas("BAT").AxisY.IsStartedFromZero = False 'Y minimum value

        ' Reset Hide Axis Values Message 
        Chart_ALT.ChartAreas("ALT").AxisY.Maximum = Double.NaN
        Chart_ALT.ChartAreas("ALT").AxisY.Minimum = Double.NaN

        Chart_TMP.ChartAreas("TMP").AxisY.Maximum = Double.NaN
        Chart_TMP.ChartAreas("TMP").AxisY.Minimum = Double.NaN

        Chart_PRE.ChartAreas("PRE").AxisY.Maximum = Double.NaN
        Chart_PRE.ChartAreas("PRE").AxisY.Minimum = Double.NaN

        Chart_VEL.ChartAreas("VEL").AxisY.Maximum = Double.NaN
        Chart_VEL.ChartAreas("VEL").AxisY.Minimum = Double.NaN

        Chart_ACC.ChartAreas("ACC").AxisY.Maximum = Double.NaN
        Chart_ACC.ChartAreas("ACC").AxisY.Minimum = Double.NaN

        Chart_BAT.ChartAreas("BAT").AxisY.Maximum = Double.NaN
        Chart_BAT.ChartAreas("BAT").AxisY.Minimum = Double.NaN

        ' Reset Hide Axis Values Message
        Chart_ALT.ChartAreas("ALT").AxisY.IsStartedFromZero = False
        Chart_PRE.ChartAreas("PRE").AxisY.IsStartedFromZero = False
        Chart_VEL.ChartAreas("VEL").AxisY.IsStartedFromZero = False
        Chart_ACC.ChartAreas("ACC").AxisY.IsStartedFromZero = False
        Chart_TMP.ChartAreas("TMP").AxisY.IsStartedFromZero = False
        Chart_BAT.ChartAreas("BAT").AxisY.IsStartedFromZero = False

        ' Refresh All Charts Required Actions
        Chart_ALT.ChartAreas("ALT").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required. 
        Chart_TMP.ChartAreas("TMP").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required. 
        Chart_PRE.ChartAreas("PRE").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required. 
        Chart_VEL.ChartAreas("VEL").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required.
        Chart_ACC.ChartAreas("ACC").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required.
        Chart_BAT.ChartAreas("BAT").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required. 

        'SIGNAL Strength Button Chart
        Chart_SIG.ChartAreas("SIG").AxisY.Maximum = Double.NaN
        Chart_SIG.ChartAreas("SIG").AxisY.Minimum = Double.NaN

        Chart_SIG.ChartAreas("SIG").AxisY.IsStartedFromZero = False

        ' Refresh All Charts Required Actions
        Chart_SIG.ChartAreas("SIG").RecalculateAxesScale()   ' Recalculate Axes Scale and Size if Required. 

    End Sub

    '*******************************************************************************************

    Public Sub Dummy()
        Dim S As String = ""
        S = S & "'*****************************************************************************" & vbCr & vbLf
        S = S & "'*****************************************************************************" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "'    GARVEVEL APP - MAV (MICRO ALTIMETER VEGA)                             **" & vbCr & vbLf
        S = S & "'    Copyright (C) <2021>  <JORDAN EXAMPLE>                                 **" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "'    !!! FREE FOR NONPROFIT USE ONLY !!!                                    **" & vbCr & vbLf
        S = S & "'    !!! COMMERCIAL USAGE IS STRICTLY PROHIBITED !!!                        **" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "'    This software and hardware are free: you can redistribute them and/or  **" & vbCr & vbLf
        S = S & "'    modify them under the terms of the GNU General Public License as       **" & vbCr & vbLf
        S = S & "'    published by the Free Software Foundation, either version 3 of the     **" & vbCr & vbLf
        S = S & "'    License, or (at your option) any later version.                        **" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "'    This program and hardware are distributed in the hope that they will   **" & vbCr & vbLf
        S = S & "'    be useful, but WITHOUT ANY WARRANTY; without even the implied warranty **" & vbCr & vbLf
        S = S & "'    of MERCHANTABILITY or FITNESS FOR A PARTICULAR PURPOSE. See the        **" & vbCr & vbLf
        S = S & "'    GNU General Public License for more details.                           **" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "'    You should have received a copy of the GNU General Public License      **" & vbCr & vbLf
        S = S & "'    along with this program.  If not, see < http://www.gnu.org/licenses/ > **" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "' JORDAN EXAMPLE                                                            **" & vbCr & vbLf
        S = S & "' jordan@mail.example                                                       **" & vbCr & vbLf
        S = S & "' www.rocketry.example                                                      **" & vbCr & vbLf
        S = S & "' www.blog.rocketry.example                                                 **" & vbCr & vbLf
        S = S & "'                                                                           **" & vbCr & vbLf
        S = S & "'*****************************************************************************" & vbCr & vbLf
        S = S & "'*****************************************************************************" & vbCr & vbLf
    End Sub

    '*******************************************************************************************

    Public Function ReadLine(lineNumber As Integer, ByVal lines As List(Of String)) As String
        ' lineNumber is zero-based and must lie in 0 to lines.Count - 1. With three lines, index 3
        ' throws ArgumentOutOfRangeException, and a Nothing list throws NullReferenceException.
        Return lines(lineNumber)
    End Function

    '*******************************************************************************************

    Public Sub TimerSleep(time As Integer)
        ' Interval is in milliseconds and must be at least 1, or the Windows Forms Timer throws
        ' ArgumentOutOfRangeException. For example, TimerSleep(500) returns after roughly half a
        ' second; the exact delay depends on how soon the message loop delivers the Tick.
        Timer_Sleep.Interval = time 'Set Timer Sleep Delay
        Timer_Sleep.Start() 'Start Timer Sleep
        ' The loop only ends when Timer_Sleep_Tick stops the timer, so that handler must keep
        ' calling Stop. DoEvents lets the Tick through, but it also runs every other pending UI
        ' event on this thread. Clicks, checkbox handlers or another TimerSleep call can therefore
        ' run inside this wait and change form state before the caller resumes.
        While Timer_Sleep.Enabled = True 'Wait
            Application.DoEvents()
        End While
    End Sub

    Private Sub Timer_Sleep_Tick(sender As Object, e As EventArgs) Handles Timer_Sleep.Tick
        ' Stopping here makes the timer fire once per Start and clears Enabled, which is the exit
        ' condition for the wait loop in TimerSleep.
        Timer_Sleep.Stop()
    End Sub

    '*******************************************************************************************
    Private Sub CheckBoxAlt_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAlt.CheckedChanged
        If CheckBoxAlt.Checked = True Then
            ' Line draws each point with its own styling, while FastLine skips per-point styling
            ' to draw large data sets quickly. The chart type is set before ER.Chart_ALT runs, and
            ' ER.Chart_ALT is called only on the switch to Line, not on the way back to FastLine.
            Chart_ALT.Series("ALT").ChartType = DataVisualization.Charting.SeriesChartType.Line
            ER.Chart_ALT()
        Else
            Chart_ALT.Series("ALT").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    '*******************************************************************************************

    '*******************************************************************************************
    Private Sub CheckBoxPRE_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPRE.CheckedChanged
        If CheckBoxPRE.Checked = True Then
            ' Same pattern as the altitude box: the series type is set first, then ER.Chart_PRE is
            ' called, and only when the box is checked.
            Chart_PRE.Series("PRE").ChartType = DataVisualization.Charting.SeriesChartType.Line
            ER.Chart_PRE()
        Else
            Chart_PRE.Series("PRE").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    '*******************************************************************************************

    '*******************************************************************************************
    Private Sub CheckBoxTMP_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxTMP.CheckedChanged
        If CheckBoxTMP.Checked = True Then
            ' Same pattern for temperature: ER.Chart_TMP runs only on the switch to Line.
            Chart_TMP.Series("TMP").ChartType = DataVisualization.Charting.SeriesChartType.Line
            ER.Chart_TMP()
        Else
            Chart_TMP.Series("TMP").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    '*******************************************************************************************

    '*******************************************************************************************
    Private Sub CheckBoxSPE_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSPE.CheckedChanged
        ' CheckBoxSPE controls Chart_VEL and its series "VEL"; the checkbox name does not follow
        ' the chart name.
        If CheckBoxSPE.Checked = True Then
            ' The series type changes before ER.Chart_VEL is called, and the call happens only
            ' when checked.
            Chart_VEL.Series("VEL").ChartType = DataVisualization.Charting.SeriesChartType.Line
            ER.Chart_VEL()
        Else
            Chart_VEL.Series("VEL").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    '*******************************************************************************************

    '*******************************************************************************************
    Private Sub CheckBoxACC_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxACC.CheckedChanged
        If CheckBoxACC.Checked = True Then
            ' Same pattern for acceleration: ER.Chart_ACC runs only on the switch to Line.
            Chart_ACC.Series("ACC").ChartType = DataVisualization.Charting.SeriesChartType.Line
            ER.Chart_ACC()
        Else
            Chart_ACC.Series("ACC").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    '*******************************************************************************************

    '*******************************************************************************************
    Private Sub CheckBoxBAT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxBAT.CheckedChanged
        If CheckBoxBAT.Checked = True Then
            ' Same pattern for battery: ER.Chart_BAT runs only on the switch to Line.
            Chart_BAT.Series("BAT").ChartType = DataVisualization.Charting.SeriesChartType.Line
            ER.Chart_BAT()
        Else
            Chart_BAT.Series("BAT").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        End If
    End Sub

    '*******************************************************************************************
    Private Sub ToolTip1_Draw(sender As Object, e As DrawToolTipEventArgs) Handles ToolTip1.Draw
        ' ToolTip1.OwnerDraw is set when the form is shown, so each tip is drawn here.
        e.DrawBackground()
        e.DrawBorder()
        e.DrawText()
    End Sub

    '*******************************************************************************************

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is Nothing when the form holds no designer components, so it is checked
            ' before disposing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
