' Runs the main window of a desktop tool that exchanges request/reply packets with a USB HID data
' logger and saves what it reads as text files. A named mutex stops a second copy from running,
' and the HID layer reports plug, unplug, change and read events through OnPlugged, OnUnplugged,
' OnChanged and OnRead. Each exchange sends a command code with SendUSB and calls WaitForData
' before the reply is read, either as bytes from TempBuffer or, after SplitLine, as strings from
' CH. OnPlugged stores the device revision in Label_rev, and Button_Download later uses that label
' to choose how memory pages are decoded into DataIn. Signature and flight text is built in the
' shared StringBuilder sb, written under DOWNLOAD in the working directory, and then opened.
Imports System
Imports System.Diagnostics
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Globalization
Imports System.Drawing.Imaging
Partial Public Class GARVEVEL_APP
    Inherits Form

    ''' <summary>
    ''' The single-instance check runs first, so a second copy stops before it connects to HID or
    ''' builds the chart.
    ''' </summary>
    Private Sub GARVEVEL_APP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ALWAYS
        Application.EnableVisualStyles()


        Dim success As Boolean
        ' With initiallyOwned False, this process owns the mutex only if the zero-timeout WaitOne
        ' below succeeds.
        objMutex = New System.Threading.Mutex(False, "MAV SERVICE")
        ' A timeout of 0 polls without blocking: it returns False at once while another process
        ' holds the named mutex.
        success = objMutex.WaitOne(0, False)


        If Not success Then
            objMutex.Close()
            objMutex = Nothing
            ' The End statement after this message stops the process at once, so the rest of the
            ' startup code never runs in the second copy.
            MessageBox.Show("Another instance is already running!")
            End
        End If


        'USER SET
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        'UNSET
        CheckForIllegalCrossThreadCalls = False

        'SET THREADS
        ' None is started: each would build a main form of its own, as the form's default instance
        ' belongs to the thread that asks for it. Under Mono, forms built on several threads at once
        ' corrupt memory, and a second thread that pumps messages takes the X events that the
        ' window waits for, so that it hangs.
        thread_wait_for_data = New Thread(AddressOf ER.WaitForData)

        thread_sleep = New Thread(AddressOf ER.Sleep)

        thread_PtoA = New Thread(AddressOf Math1.PtoA)

        thread_RawPtoP = New Thread(AddressOf Math1.RawPtoP)

        thread_RawTtoT = New Thread(AddressOf Math1.RawTtoT)

        thread_Chart_ALT = New Thread(AddressOf ER.Chart_ALT)

        thread_Chart_PRE = New Thread(AddressOf ER.Chart_PRE)

        thread_Chart_TMP = New Thread(AddressOf ER.Chart_TMP)

        thread_Chart_VEL = New Thread(AddressOf ER.Chart_VEL)

        thread_Chart_BAT = New Thread(AddressOf ER.Chart_BAT)

        thread_Chart_ACC = New Thread(AddressOf ER.Chart_ACC)

        ConnectToHID(Me)
        ' Starts false; PortDataReceived sets it to True each time OnRead gets a packet.
        DataReceived = False

        InitializeChart()

        Dummy()
    End Sub
    Private Sub GARVEVEL_APP_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        StartupDialog.StartPosition = FormStartPosition.CenterParent
        ' ShowDialog is modal, so the lines after it run only once the startup dialog has closed.
        StartupDialog.ShowDialog()

        StartupDialog.BringToFront()
        Cursor.Current = Cursors.Default
        fileopened = False

        ' With OwnerDraw on, the tooltip raises Draw events and shows only what those handlers
        ' paint.
        ToolTip1.OwnerDraw = True

    End Sub
    Private Sub GARVEVEL_APP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        TimerSleep(100)
        ' The HID link is closed before the worker threads are aborted.
        DisconnectFromHID()

        ' Each Abort sits in its own Try, so an exception from one thread does not stop the aborts
        ' that follow.
        Try
            thread_wait_for_data.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_sleep.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_PtoA.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_RawPtoP.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_RawTtoT.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_Chart_ALT.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_Chart_PRE.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_Chart_TMP.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_Chart_VEL.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_Chart_BAT.Abort()
        Catch ex As Exception

        End Try

        Try
            thread_Chart_ACC.Abort()
        Catch ex As Exception

        End Try

        ' Ends the message loop of the UI thread after every abort has been tried.
        Application.ExitThread()

    End Sub
    Private Sub GARVEVEL_APP_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DisconnectFromHID()
        ' Releases this process's handle, so a later launch can get the mutex in its WaitOne(0)
        ' call.
        objMutex.Close()
        objMutex = Nothing
    End Sub
    Public Sub OnPlugged(pHandle1 As Integer)

        DataReceived = False
        BufferIn(0) = 0

        ' Both the vendor ID and the product ID must match; events from other HID devices are
        ' ignored.
        If hidGetVendorID(pHandle1) = VendorID1 And hidGetProductID(pHandle1) = ProductID1 Then
            Button_USB.BackColor = Color.Green
            Button_USB.Text = "USB CONNECTED"

            Button_Download.Enabled = True
            Button_SETTINGS.Enabled = True
            Button_signature.Enabled = True

            ' 101 passes of DoEvents plus a 1 ms TimerSleep let the UI repaint before the first
            ' command is sent.
            For i = 0 To 100
                My.Application.DoEvents()
                TimerSleep(1)
            Next

            SendUSB(254)    'clear data
            Sleep(5)
            WaitForData()
            ' Command 200 follows a 254 clear, and its reply is split into CH.
            SendUSB(200)    'device info
            WaitForData()
            SplitLine()
            Label_Fw.Text = CH(0)
            Label_boot.Text = CH(1)
            ' CH(2) becomes the revision text that Button_Download compares exactly, for example
            ' "2.00".
            Label_rev.Text = CH(2)
            Sleep(5)
            ' PerformClick raises Click only for an enabled control, so this depends on
            ' Button_SETTINGS being enabled a few lines above.
            Button_SETTINGS.PerformClick()
        End If
    End Sub
    Public Sub OnUnplugged(pHandle1 As Integer)

        If hidGetVendorID(pHandle1) = VendorID1 And hidGetProductID(pHandle1) = ProductID1 Then

            ' Turns off read notifications for the device handle before the UI is reset.
            hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), False)

            Button_USB.BackColor = Color.Brown
            Button_USB.Text = "USB NOT CONNECTED"

            ' "00.00" matches no revision branch in Button_Download, which is also disabled here.
            Label_Fw.Text = "00.00"
            Label_boot.Text = "00.00"
            Label_rev.Text = "00.00"

            Button_Download.Enabled = False
            Button_SETTINGS.Enabled = False
            Button_signature.Enabled = False

        End If

    End Sub
    Public Sub OnChanged()
        ' The handle is kept in the field pHandle1; the other handlers use a parameter of the same
        ' name, which hides that field.
        pHandle1 = hidGetHandle(VendorID1, ProductID1)
        hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), True)
    End Sub
    Public Sub OnRead(pHandle1 As Integer)

        If hidRead(pHandle1, BufferIn(0)) = True Then 'the buffer to read the value must be filled with zeroes
            ' TempBuffer is refreshed only when hidRead succeeds; DataReceived is set afterwards,
            ' so the buffer is filled before the flag changes.
            PassBuffer()
            PortDataReceived()
        End If
    End Sub
    Public Sub PassBuffer()

        ' ReDim makes a new zero-filled array with the same upper bound, and the loop shifts every
        ' byte left by one. For example, with BufferIn(0..64), TempBuffer(0) gets BufferIn(1),
        ' TempBuffer(63) gets BufferIn(64), and TempBuffer(64) stays 0.
        ReDim TempBuffer(UBound(BufferIn))

        For i = 1 To UBound(BufferIn)

            TempBuffer(i - 1) = BufferIn(i)

        Next
    End Sub
    Public Sub PortDataReceived()
        'THREAD
        DataReceived = True
        Application.DoEvents()
    End Sub
    Private Sub Button_SETTINGS_Click(sender As Object, e As EventArgs) Handles Button_SETTINGS.Click

        ' DisableAll and EnableAll wrap the whole exchange; if any step throws, EnableAll is never
        ' reached.
        DisableAll()
        Label_Status1.Text = "READ START"

        SendUSB(254)    'clear data
        Sleep(5)
        WaitForData()
        ' Same order as in OnPlugged: a 254 clear, then command 250, whose split reply fills the
        ' three settings boxes. A 255 closes the transfer.
        SendUSB(250)    'read settings
        WaitForData()
        SplitLine()
        TextBox_SetUp.Text = CH(0)
        TextBox_ID.Text = CH(1)
        TextBox_fn.Text = CH(2)

        SendUSB(255)    'end usb transfer
        WaitForData()

        EnableAll()
        Label_Status1.Text = "READ DONE"

    End Sub
    Private Sub Button_screenshot_Click(sender As Object, e As EventArgs) Handles Button_screenshot.Click


        ' The bitmap matches the form's outer size, and CopyFromScreen takes whatever is on screen
        ' at the form's position, including any window lying over it.
        Dim bmp As New Bitmap(Me.Width, Me.Height, PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.CopyFromScreen(Me.Location.X, Me.Location.Y, 0, 0, Me.Size, CopyPixelOperation.SourceCopy)
        g.Dispose()

        ' Screenshots go under the current working directory, which need not be the program's
        ' folder.
        If (Not System.IO.Directory.Exists(Directory.GetCurrentDirectory + "\SCREENSHOT\")) Then
            System.IO.Directory.CreateDirectory(Directory.GetCurrentDirectory + "\SCREENSHOT\")
        End If

        ' Date and time parts are not zero-padded: hour 9 and minute 5 give "9_5". Two shots taken
        ' in the same second get the same name.
        bmp.Save(Path.Combine(Directory.GetCurrentDirectory, "SCREENSHOT", "MAV-" & DateTime.Now.Year & "_" & DateTime.Now.Month & "_" & DateTime.Now.Day & "___" & DateTime.Now.Hour & "_" & DateTime.Now.Minute & "_" & DateTime.Now.Second & ".png"), ImageFormat.Png)
        bmp.Dispose()
        Process.Start("explorer.exe", Directory.GetCurrentDirectory + "\SCREENSHOT")
        Label_Status1.Text = "SCREENSHOT DONE"
    End Sub
    Private Sub Button_ResetAll_Click(sender As Object, e As EventArgs) Handles Button_ResetAll.Click

        ' Nothing is reset unless the user answers Yes.
        Dim result = MsgBox("ATTENTION ALL DATA WILL BE LOST", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "RESET")


        If result = MsgBoxResult.Yes Then
            ' User chose Yes.

            Me.Controls.Clear()
            InitializeComponent()
            InitializeChart()
            ToolTip1.OwnerDraw = True
            DisconnectFromHID()
            ConnectToHID(Me)
            ' Restart closes this instance and launches a new one, which replaces the controls
            ' rebuilt above.
            Application.Restart()
            Label_Status1.Text = "RESET DONE"

        End If
    End Sub
    Private Sub Button_signature_Click(sender As Object, e As EventArgs) Handles Button_signature.Click

        DisableAll()
        Label_Status1.Text = "DL SIGN START"


        ' sb is shared with Button_Download, so it is cleared before this download starts.
        sb.Clear()

        SendUSB(254)    'read data page
        Sleep(5)
        WaitForData()
        ' The 190 reply is read as bytes: 0–3 are ID characters, 4 is SetUpTime, and 5–6 are the
        ' flight counter.
        SendUSB(190)    'read signature
        WaitForData()

        TempDate = DateTime.Now

        SetUpTime = TempBuffer(4)

        CharID(0) = Chr(TempBuffer(0))
        CharID(1) = Chr(TempBuffer(1))
        CharID(2) = Chr(TempBuffer(2))
        CharID(3) = Chr(TempBuffer(3))

        ' The four ID bytes become a four-character DeviceID, which names both the folder and the
        ' file.
        DeviceID = CharID(0) & CharID(1) & CharID(2) & CharID(3)

        ' The two bytes at offsets 5 and 6 are read in the machine's byte order, which is low byte
        ' first on x86. For example, 0x2A then 0x01 gives 298, which is written as "00298".
        FlightCounter = BitConverter.ToUInt16(TempBuffer, 5)

        WriteHeader()

        ' Each RequestNextData is followed by WaitForData, so every Write step reads the packet
        ' that has just arrived.
        RequestNextData()
        WaitForData()

        WriteSignaturePartStart()

        RequestNextData()
        WaitForData()

        WriteSignaturePartEnd()

        If (Not System.IO.Directory.Exists(Directory.GetCurrentDirectory + "\DOWNLOAD\" + DeviceID + "\SIGNATURE\")) Then
            System.IO.Directory.CreateDirectory(Directory.GetCurrentDirectory + "\DOWNLOAD\" + DeviceID + "\SIGNATURE\")
        End If
        ' The path is
        ' DOWNLOAD\ID\SIGNATURE\ID_SI_counter___year-month-day___hour-minute-second.txt, with no
        ' padding on the date parts.
        Dim path1 As String = Directory.GetCurrentDirectory + "\DOWNLOAD\" + DeviceID + "\SIGNATURE\" + DeviceID + "_SI_" + FlightCounter.ToString("D5") + "___" & TempDate.Year & "-" & TempDate.Month & "-" & TempDate.Day & "___" & TempDate.Hour & "-" & TempDate.Minute & "-" & TempDate.Second & ".txt"
        My.Computer.FileSystem.WriteAllText(path1, sb.ToString(), False)


        ' Check if file exists with its full path    
        If IO.File.Exists(path1) = True Then
            ' Opens the text file with the application the shell associates with it.
            Process.Start(path1)
        Else
            MsgBox("File Does Not Exist")
        End If

        EnableAll()
        Label_Status1.Text = "DL SIGN DONE"

    End Sub
    Private Sub Button_Download_Click(sender As Object, e As EventArgs) Handles Button_Download.Click

        DisableAll()
        Label_Status1.Text = "DL MEM START"

        sb.Clear()

        empty = 0

        ' This revision list must match the list in the decode branch below, or the acceleration
        ' values would not fit the decoder.
        If Label_rev.Text = "1.50" Or Label_rev.Text = "2.50" Or Label_rev.Text = "3.50" Or Label_rev.Text = "4.50" Then
            GetAccCoefficients()
        Else
            GetAccCoefficientsZero()
        End If

        ' The 210 reply supplies the bytes for GetCoefficients and the record test below.
        SendUSB(210)    'read data page
        WaitForData()

        TempDate = DateTime.Now

        GetCoefficients()

        ' The device counts as empty when any of bytes 22–25 is 255 and byte 26 is also 255. If
        ' byte 26 is anything else, the data is treated as a record.
        If (TempBuffer(22) = 255 Or TempBuffer(23) = 255 Or TempBuffer(24) = 255 Or TempBuffer(25) = 255) And TempBuffer(26) = 255 Then
            empty = 1
            MsgBox("NO RECORD DETECTED. EMPTY DATA FILE WILL BE CREATED.", MsgBoxStyle.Exclamation, "ATTENTION")
        End If

        WriteHeader()

        RequestNextData()
        WaitForData()

        WriteSignaturePartStart()

        RequestNextData()
        WaitForData()

        WriteSignaturePartEnd()

        WriteFlightPartStart()


        TimeFrame = 0
        ' Counter is the next free row in DataIn, and TimeFrame is the timestamp in seconds.
        Counter = 0


        If Label_rev.Text = "1.00" Then
            ' Rev 1.00 decodes at most 1019 packets × 2 groups × 7 samples = 14266 rows. That fits
            ' in 14275 rows, and rows 0–14251 are written out.
            ReDim DataIn(14274, 15)
            upcounter = 14251
            DownloadRev1_00()
        ElseIf Label_rev.Text = "1.50" Or Label_rev.Text = "2.50" Or Label_rev.Text = "3.50" Or Label_rev.Text = "4.50" Then
            ' Each revision pairs its DataIn size with upcounter, the last row written to the
            ' file.
            ReDim DataIn(32530, 15)
            upcounter = 32479
            DownloadRev1_50()
        ElseIf Label_rev.Text = "2.00" Or Label_rev.Text = "3.00" Then
            ' Rev 2.00 and 3.00 decode at most 8124 packets × 8 records = 64992 rows. That fits in
            ' 65061 rows, and rows 0–64957 are written out.
            ReDim DataIn(65060, 15)
            upcounter = 64957
            DownloadRev2_00()
        ElseIf Label_rev.Text = "5.00" Then
            ReDim DataIn(65060, 15)
            upcounter = 64957
            DownloadRev5_00()
        Else
            Dim result = MsgBox("DEVICE REVISION NOT RECOGNIZED", MsgBoxStyle.Exclamation, "ERROR")


            If result = MsgBoxResult.Ok Then
                ProgressBar_Main.Value = 0
                EnableAll()
                Label_Status1.Text = "DL MEM ERROR"
                ' Leaves before anything is written or the transfer is closed.
                Exit Sub
            End If
        End If

        ProgressBar_Main.Minimum = 0
        ProgressBar_Main.Maximum = 100
        ProgressBar_Main.Value = 0

        SendUSB(254)    'read data page
        Sleep(5)
        WaitForData()

        SendUSB(254)    'read data page
        Sleep(5)
        WaitForData()

        ' After decoding, two 254 clears and a 255 end the USB session.
        SendUSB(255)    'end usb transfer
        WaitForData()


        ' The loop always writes upcounter+1 rows. Because ReDim zero-fills DataIn, any row past
        ' the last decoded sample is printed as zeros.
        For j = 0 To upcounter

            sb.Append(DataIn(j, 0).ToString("00000") + ";")

            sb.Append(DataIn(j, 1).ToString("0000.00") + ";")

            ' The two format sections set the sign. For example, 1234 becomes "+00001234" and -56
            ' becomes "-00000056". The en-US culture set at load makes "." the decimal point.
            sb.Append(DataIn(j, 2).ToString("+00000000;-00000000") + ";")

            sb.Append(DataIn(j, 3).ToString("+00000000;-00000000") + ";")

            sb.Append(DataIn(j, 4).ToString("+000.00;-000.00") + ";")

            sb.Append(DataIn(j, 5).ToString("000000.0000") + ";")

            sb.Append(DataIn(j, 6).ToString("+00000.00;-00000.00") + ";")

            sb.Append(DataIn(j, 7).ToString("+0.00;-0.00") + ";")

            sb.Append(DataIn(j, 8).ToString("+0000;-0000") + ";")

            sb.Append(DataIn(j, 9).ToString("+0000;-0000") + ";")

            sb.Append(DataIn(j, 10).ToString("+0000;-0000") + ";")

            sb.Append(DataIn(j, 11).ToString("+0.00;-0.00") + ";")

            sb.Append(DataIn(j, 12).ToString("+0.00;-0.00") + ";")

            sb.Append(DataIn(j, 13).ToString("+0.00;-0.00") + ";")

            ' The last column ends with "; **". Column 15 of DataIn is never written to the file.
            sb.Append(DataIn(j, 14).ToString("+0.00;-0.00") + "; **")

            sb.AppendLine()
        Next

        WriteFlightPartEnd()

        ' An empty download is filed under the ID typed in TextBox_ID, not under DeviceID.
        If empty = 0 Then

            If (Not System.IO.Directory.Exists(Directory.GetCurrentDirectory + "\DOWNLOAD\" + DeviceID + "\FLIGHT\")) Then
                System.IO.Directory.CreateDirectory(Directory.GetCurrentDirectory + "\DOWNLOAD\" + DeviceID + "\FLIGHT\")
            End If

        Else

            If (Not System.IO.Directory.Exists(Directory.GetCurrentDirectory + "\DOWNLOAD\" + TextBox_ID.Text + "\FLIGHT\")) Then
                System.IO.Directory.CreateDirectory(Directory.GetCurrentDirectory + "\DOWNLOAD\" + TextBox_ID.Text + "\FLIGHT\")
            End If

        End If

        Dim path1 As String
        If empty = 0 Then
            path1 = Directory.GetCurrentDirectory + "\DOWNLOAD\" + DeviceID + "\FLIGHT\" + DeviceID + "_FL_" + FlightCounter.ToString("D5") + "___" & TempDate.Year & "-" & TempDate.Month & "-" & TempDate.Day & "___" & TempDate.Hour & "-" & TempDate.Minute & "-" & TempDate.Second & ".txt"
        Else
            ' Empty files get the prefix EMPTY_FL_ and no device ID in their name.
            path1 = Directory.GetCurrentDirectory + "\DOWNLOAD\" + TextBox_ID.Text + "\FLIGHT\EMPTY_FL_" + FlightCounter.ToString("D5") + "___" & TempDate.Year & "-" & TempDate.Month & "-" & TempDate.Day & "___" & TempDate.Hour & "-" & TempDate.Minute & "-" & TempDate.Second & ".txt"
        End If
        My.Computer.FileSystem.WriteAllText(path1, sb.ToString(), False)

        ' Check if file exists with its full path    
        If IO.File.Exists(path1) = True Then
            Process.Start(path1)
        Else
            MsgBox("File Does Not Exist")
        End If

        ProgressBar_Main.Value = 0
        EnableAll()
        Label_Status1.Text = "DL MEM DONE"

    End Sub
    Public Sub GetAccCoefficients()
        SendUSB(250)    'read settings
        WaitForData()
        ' This split is replaced by the split of the 255 reply below, and the twelve values come
        ' from that second split.
        SplitLine()

        SendUSB(255)    'end usb transfer
        WaitForData()
        SplitLine()

        ' Short.Parse throws if any of these fields is missing or not a number.
        X000 = Short.Parse(CH(0)) 'acceleration
        Y000 = Short.Parse(CH(1))
        Z000 = Short.Parse(CH(2))
        X090 = Short.Parse(CH(3))
        Y090 = Short.Parse(CH(4))
        Z090 = Short.Parse(CH(5))
        X180 = Short.Parse(CH(6))
        Y180 = Short.Parse(CH(7))
        Z180 = Short.Parse(CH(8))
        X270 = Short.Parse(CH(9))
        Y270 = Short.Parse(CH(10))
        Z270 = Short.Parse(CH(11))

        'RAW IN: to DATA OUT: format
        '-----
        X_A = (X090 + X270) / 2
        ' The A terms average the 90 and 270 readings, and the B terms take half the 180 minus 0
        ' difference. For example, X090=10 and X270=-6 give X_A=2, while X180=1000 and X000=-980
        ' give X_B=990.
        X_B = (X180 - X000) / 2
        Y_A = (Y090 + Y270) / 2
        Y_B = (Y180 - Y000) / 2
        Z_A = (Z090 + Z270) / 2
        Z_B = (Z180 - Z000) / 2
        '-----

    End Sub
    Public Sub GetAccCoefficientsZero()
        ' Only the raw readings are zeroed; X_A through Z_B keep whatever values they held before.
        X000 = 0
        Y000 = 0
        Z000 = 0
        X090 = 0
        Y090 = 0
        Z090 = 0
        X180 = 0
        Y180 = 0
        Z180 = 0
        X270 = 0
        Y270 = 0
        Z270 = 0

    End Sub
    Public Sub IncrementPB()
        ' Capped at Maximum, so extra calls do nothing.
        If ProgressBar_Main.Value < ProgressBar_Main.Maximum Then
            ProgressBar_Main.Value = ProgressBar_Main.Value + 1
        End If
    End Sub
    Public Sub DownloadRev1_00()

        ' Each packet holds two 32-byte groups. Each group has a 24-bit temperature plus a battery
        ' byte in bytes 0–3, then seven 32-bit pressure words.
        For j = 0 To 1018
            RequestNextData()
            WaitForData()

            battery = TempBuffer(3)
            ' Byte 3 holds the battery value and is cleared, so ToInt32 reads only the 24-bit
            ' temperature.
            TempBuffer(3) = 0
            TemperatureRaw = BitConverter.ToInt32(TempBuffer, 0)
            ' A zero temperature marks an unused group: its seven slots go to DownloadTemp0 and no
            ' rows are added.
            If TemperatureRaw <> 0 Then
                Math1.RawTtoT()
            End If

            For k = 4 To 28 Step 4
                If TemperatureRaw <> 0 Then
                    DataIn(Counter, 0) = Counter
                    DataIn(Counter, 1) = TimeFrame
                    DataIn(Counter, 2) = TemperatureRaw
                    PressureRaw = BitConverter.ToInt32(TempBuffer, k)
                    DataIn(Counter, 3) = PressureRaw
                    DataIn(Counter, 4) = Temperature
                    ' RawPtoP and PtoA take no arguments; Pressure is read after RawPtoP and
                    ' Altitude after PtoA, so PressureRaw must be set before this call.
                    Math1.RawPtoP()
                    DataIn(Counter, 5) = Pressure
                    Math1.PtoA()
                    DataIn(Counter, 6) = Altitude
                    TimeFrame += 0.04
                    ' The timestamp advances 0.04 s per sample. A battery byte of 160 gives
                    ' 522.24/160 + 0.32 = 3.584.
                    DataIn(Counter, 7) = 522.24 / battery + 0.32
                    DownloadTemp1()
                    Counter += 1
                Else
                    DownloadTemp0()
                End If
            Next

            ' The second group repeats the same steps at offset 32.
            battery = TempBuffer(35)
            TempBuffer(35) = 0
            TemperatureRaw = BitConverter.ToInt32(TempBuffer, 32)
            If TemperatureRaw <> 0 Then
                Math1.RawTtoT()
            End If

            For k = 36 To 60 Step 4
                If TemperatureRaw <> 0 Then
                    DataIn(Counter, 0) = Counter
                    DataIn(Counter, 1) = TimeFrame
                    DataIn(Counter, 2) = TemperatureRaw
                    PressureRaw = BitConverter.ToInt32(TempBuffer, k)
                    DataIn(Counter, 3) = PressureRaw
                    DataIn(Counter, 4) = Temperature
                    Math1.RawPtoP()
                    DataIn(Counter, 5) = Pressure
                    Math1.PtoA()
                    DataIn(Counter, 6) = Altitude
                    TimeFrame += 0.04
                    DataIn(Counter, 7) = 522.24 / battery + 0.32
                    DownloadTemp1()
                    Counter += 1
                Else
                    DownloadTemp0()
                End If
            Next

            ' Over packets 0–1018, this fires 102 times.
            If j Mod 10 = 0 Then
                IncrementPB()
            End If
        Next
    End Sub
    Public Sub DownloadRev2_00()

        ' Each packet holds eight 8-byte records, each with a temperature word and a pressure
        ' word.
        For j = 0 To 8123
            RequestNextData()
            WaitForData()

            For k = 0 To 56 Step 8
                battery = TempBuffer(k + 3)
                ' After the battery byte is saved, byte 3 is replaced: 255 when byte 2 is 192 or
                ' more, otherwise 0. For example, bytes 00 00 C0 read as -4194304.
                If TempBuffer(k + 2) >= 192 Then
                    TempBuffer(k + 3) = 255
                Else
                    TempBuffer(k + 3) = 0
                End If
                TemperatureRaw = BitConverter.ToInt32(TempBuffer, k)

                'an erased record reads as all ones
                If TemperatureRaw <> -1 Then
                    ' An erased record reads as FF FF FF, so byte 3 also becomes 255 and the
                    ' temperature is -1. Such records are skipped.
                    DataIn(Counter, 0) = Counter
                    DataIn(Counter, 1) = TimeFrame
                    DataIn(Counter, 2) = TemperatureRaw
                    ' The top pressure byte is forced to 255 before reading. For example, bytes 10
                    ' 20 30 read as 0xFF302010.
                    TempBuffer(k + 7) = 255
                    PressureRaw = BitConverter.ToInt32(TempBuffer, k + 4)
                    DataIn(Counter, 3) = PressureRaw
                    Math1.RawTtoT()
                    DataIn(Counter, 4) = Temperature
                    Math1.RawPtoP()
                    DataIn(Counter, 5) = Pressure
                    Math1.PtoA()
                    DataIn(Counter, 6) = Altitude
                    ' A battery byte of 128 gives 128 × 0.0234375 + 0.32 = 3.32. Samples are 0.02
                    ' s apart.
                    DataIn(Counter, 7) = battery * 0.0234375 + 0.32
                    TimeFrame += 0.02
                    DownloadTemp1()
                    Counter += 1
                Else
                    DownloadTemp0()
                End If
            Next

            ' Over packets 0–8123, this fires 101 times.
            If j Mod 81 = 0 Then
                IncrementPB()
            End If
        Next
    End Sub


End Class
