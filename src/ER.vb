' Shared helpers for the GARVEVEL_APP form: waits that pump the message loop to keep the UI
' responsive, and routines that set hover tooltips on each chart's points from maincounter and
' TempDataBuffer.
Imports System.Threading

Public Class ER

    ''' <summary>
    ''' Runs time+1 passes because the For bound is inclusive; each pass only pumps messages and
    ''' yields, so the delay is not measured in milliseconds.
    ''' </summary>
    Public Shared Sub Sleep(ByVal time As Integer)
        For Pass As Integer = 0 To time Step 1
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(0)
        Next
    End Sub
    ''' <summary>
    ''' Busy-waits with no timeout until DataReceived is set elsewhere, then clears it so the next
    ''' call waits for new data.
    ''' </summary>
    Public Shared Sub WaitForData()
        Do Until GARVEVEL_APP.DataReceived = True
            Application.DoEvents()
        Loop
        GARVEVEL_APP.DataReceived = False
    End Sub

    Public Shared Sub Chart_ALT()

        ' Point K-1 gets a label of column 0 zero-padded to five digits, e.g. 42 gives #00042; the
        ' chart fills #VALX and #VALY per point.
        For K As Integer = 1 To (GARVEVEL_APP.maincounter)

            GARVEVEL_APP.Chart_ALT.Series("ALT").Points(K - 1).ToolTip = "#" & GARVEVEL_APP.TempDataBuffer(K - 1, 0).ToString("00000") & "\nAltitude\n#VALX s\n#VALY{N1} m"
        Next

    End Sub
    Public Shared Sub Chart_PRE()

        For K As Integer = 1 To (GARVEVEL_APP.maincounter)

            GARVEVEL_APP.Chart_PRE.Series("PRE").Points(K - 1).ToolTip = "#" & GARVEVEL_APP.TempDataBuffer(K - 1, 0).ToString("00000") & "\nPressure\n#VALX s\n#VALY{N2} kPa"
        Next

    End Sub
    Public Shared Sub Chart_TMP()

        For K As Integer = 1 To (GARVEVEL_APP.maincounter)
            GARVEVEL_APP.Chart_TMP.Series("TMP").Points(K - 1).ToolTip = "#" & GARVEVEL_APP.TempDataBuffer(K - 1, 0).ToString("00000") & "\nTemperature\n#VALX s\n#VALY{N2} C"
        Next

    End Sub
    Public Shared Sub Chart_VEL()

        For K As Integer = 1 To (GARVEVEL_APP.maincounter)
            GARVEVEL_APP.Chart_VEL.Series("VEL").Points(K - 1).ToolTip = "#" & GARVEVEL_APP.TempDataBuffer(K - 1, 0).ToString("00000") & "\nSpeed\n#VALX s\n#VALY{N2} m/s"
        Next


    End Sub
    Public Shared Sub Chart_ACC()

        For K As Integer = 1 To (GARVEVEL_APP.maincounter)
            GARVEVEL_APP.Chart_ACC.Series("ACC").Points(K - 1).ToolTip = "#" & GARVEVEL_APP.TempDataBuffer(K - 1, 0).ToString("00000") & "\nAcceleration\n#VALX s\n#VALY{N2} g"
        Next

    End Sub
    Public Shared Sub Chart_BAT()

        For K As Integer = 1 To (GARVEVEL_APP.maincounter)
            GARVEVEL_APP.Chart_BAT.Series("BAT").Points(K - 1).ToolTip = "#" & GARVEVEL_APP.TempDataBuffer(K - 1, 0).ToString("00000") & "\nBattery\n#VALX s\n#VALY v"
        Next

    End Sub
End Class
