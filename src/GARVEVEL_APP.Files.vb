' Downloads flight records from the altimeter over HID, decodes them into the DataIn table, builds
' the text report in the shared StringBuilder sb, and reads saved reports back for plotting. The
' download loops call RequestNextData and ER.WaitForData, then slice the shared TempBuffer into
' fixed-size records, using the class-level j, k and Counter as cursors that DownloadTemp0 and
' DownloadTemp1 also depend on. GetCoefficients fills the device ID, set-up time, flight counter
' and coefficients that WriteHeader and WriteFlightPartEnd print, so it has to run before them.
' The open handlers parse the line kinds the writers produce: lines starting with a quote are
' banners, lines starting with % are signature values, and all other lines are data rows.
' Behaviour branches on the revision text in Label_rev throughout.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class GARVEVEL_APP
    Inherits Form

    ''' <summary>
    ''' Makes 8124 requests and unpacks four 16-byte records per block (k = 0, 16, 32, 48), so
    ''' Counter advances by 4 × 8124 = 32496 rows whether or not the records hold data. Each valid
    ''' record fills DataIn columns 0 to 14 in the order listed in Button_open_Click, and each empty
    ''' slot becomes a zero row.
    ''' </summary>
    Public Sub DownloadRev1_50()
        'Download Revision 1.50
        For j = 0 To 8123
            RequestNextData()
            ER.WaitForData()
            ' The fields inside each 16-byte record overlap: bytes k..k+2 carry pressure, k+3..k+6
            ' temperature, k+7..k+8 battery, and k+9..k+14 the three acceleration words that
            ' DownloadTemp1 reads through the same shared k.
            For k = 0 To 48 Step 16
                '1.50
                TemperatureRaw = BitConverter.ToInt32(TempBuffer, k + 3)
                ' A temperature word of 0 or 1 (or negative) marks an empty slot; it still
                ' consumes a row through DownloadTemp0, so row numbers stay aligned with record
                ' positions.
                If TemperatureRaw > 1 Then
                    DataIn(Counter, 0) = Counter
                    DataIn(Counter, 1) = TimeFrame
                    DataIn(Counter, 2) = TemperatureRaw
                    'set TemperatureRaw fourth byte out of range
                    TempBuffer(k + 3) = &HFF
                    ' The temperature word was read before byte k+3 was overwritten, so both reads
                    ' see the received data. With 0xFF as the top byte the pressure Int32 is
                    ' always negative on little-endian Windows, e.g. bytes 10 20 30 give
                    ' &HFF302010 = -13623280.
                    PressureRaw = BitConverter.ToInt32(TempBuffer, k)
                    DataIn(Counter, 3) = PressureRaw
                    ' Temperature, Pressure and Altitude are copied from shared fields straight
                    ' after RawTtoT, RawPtoP and PtoA, so each store must stay after its call;
                    ' PtoA runs last, matching the altitude formula printed in WriteFlightPartEnd,
                    ' which uses both T and P.
                    RawTtoT()
                    DataIn(Counter, 4) = Temperature
                    RawPtoP()
                    DataIn(Counter, 5) = Pressure
                    PtoA()
                    DataIn(Counter, 6) = Altitude
                    ' The battery word is the Int16 at k+7..k+8, right after the temperature
                    ' bytes.
                    battery = BitConverter.ToInt16(TempBuffer, k + 7)
                    If Label_rev.Text = "1.50" Then
                        ' Revision 1.50 uses a reciprocal scale: a reading of 1000 gives 2095.104
                        ' / 1000 + 0.32 ≈ 2.415. The / operator is floating-point, so a zero
                        ' reading yields infinity instead of raising.
                        DataIn(Counter, 7) = 2095.104 / battery + 0.32
                    ElseIf Label_rev.Text = "3.50" Or Label_rev.Text = "2.50" Or Label_rev.Text = "4.50" Then
                        ' The other revisions are linear: a reading of 400 gives 400 × 0.005859375
                        ' + 0.32 = 2.66375. For any other label text column 7 is not written.
                        DataIn(Counter, 7) = battery * 0.005859375 + 0.32
                    End If
                    ' Time advances 0.02 per valid record only, so empty slots add nothing to the
                    ' time axis; 50 valid records span 1.0.
                    TimeFrame = TimeFrame + 0.02
                    'Download Temp 1.50, 2.50, 3.50, 4.50
                    DownloadTemp1()
                    ' Counter is the shared row index DownloadTemp1 just used, so it is
                    ' incremented only after that call.
                    Counter = Counter + 1
                Else
                    'Download Temp Zero
                    DownloadTemp0()
                End If
            Next k
            ' j runs 0..8123, so IncrementPB fires at j = 0, 81, ..., 8100, which is 101 times.
            If j Mod 81 = 0 Then
                IncrementPB()
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Revision 5.00 variant of DownloadRev1_50: the same 8124 requests, but each block holds eight
    ''' 8-byte records (k = 0, 8, ..., 56), giving 8 × 8124 = 64992 rows. Temperature and pressure
    ''' are 24-bit values and the battery is a single byte.
    ''' </summary>
    Public Sub DownloadRev5_00()
        'Download Revision 5.00
        For j = 0 To 8123
            RequestNextData()
            ER.WaitForData()
            ' Record layout: bytes k..k+2 pressure, k+3..k+5 temperature, k+6 battery. Fields are
            ' isolated by clearing bytes in place, so TempBuffer no longer holds the received
            ' bytes afterwards.
            For k = 0 To 56 Step 8
                'Remove MSB from PressureRaw
                'set MSB ACCX = 0 at temporary variable
                battery = TempBuffer(k + 6)
                ' The battery byte must be saved before it is zeroed; zeroing it makes the Int32
                ' read at k+3 a plain 24-bit value from k+3..k+5.
                TempBuffer(k + 6) = 0
                'Remove MSB from TemperatureRaw
                'Check if TemperatureRaw = 0
                'set MSB ACCY = 0 at temporary variable
                TemperatureRaw = BitConverter.ToInt32(TempBuffer, k + 3)
                ' Temperature is captured before byte k+3 is cleared; clearing it turns the
                ' pressure read below into a 24-bit value, e.g. bytes 10 20 30 give &H302010 =
                ' 3153936, never negative.
                TempBuffer(k + 3) = 0
                PressureRaw = BitConverter.ToInt32(TempBuffer, k)
                ' Only a zero temperature marks an empty slot here; being at most 24 bits, the
                ' value cannot be negative.
                If TemperatureRaw <> 0 Then
                    ' The row layout matches DownloadRev1_50 except that the battery comes from
                    ' the single byte: a byte of 200 gives 2088.96 / 4 / 200 + 0.32 = 2.6112 +
                    ' 0.32 = 2.9312.
                    DataIn(Counter, 0) = Counter
                    DataIn(Counter, 1) = TimeFrame
                    DataIn(Counter, 2) = TemperatureRaw
                    DataIn(Counter, 3) = PressureRaw
                    RawTtoT()
                    DataIn(Counter, 4) = Temperature
                    RawPtoP()
                    DataIn(Counter, 5) = Pressure
                    PtoA()
                    DataIn(Counter, 6) = Altitude
                    'Calculate battery voltage
                    DataIn(Counter, 7) = (2088.96 / 4 / battery) + 0.32
                    'Download Temp 1.50, 2.50, 3.50, 4.50
                    TimeFrame = TimeFrame + 0.02
                    ' DownloadTemp1 reads the shared k and Counter, so it must run before Counter
                    ' is incremented; for label text other than the four listed revisions it
                    ' writes zeros into columns 8 to 14.
                    DownloadTemp1()
                    Counter = Counter + 1
                Else
                    ' DownloadTemp0 advances Counter itself, so there is no increment on this
                    ' branch.
                    DownloadTemp0()
                End If
            Next k
            ' Progress updates 101 times over the 8124 requests, as in DownloadRev1_50.
            If j Mod 81 = 0 Then
                IncrementPB()
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Writes a placeholder row for an empty record slot: column 0 keeps the row number and columns
    ''' 1 to 13 are zeroed. It then moves Counter on, so the next record lands in the next row.
    ''' </summary>
    Public Sub DownloadTemp0()

        DataIn(Counter, 0) = Counter
        DataIn(Counter, 1) = 0
        DataIn(Counter, 2) = 0
        DataIn(Counter, 3) = 0
        DataIn(Counter, 4) = 0
        DataIn(Counter, 5) = 0
        DataIn(Counter, 6) = 0
        DataIn(Counter, 7) = 0
        DataIn(Counter, 8) = 0
        DataIn(Counter, 9) = 0
        DataIn(Counter, 10) = 0
        DataIn(Counter, 11) = 0
        DataIn(Counter, 12) = 0
        DataIn(Counter, 13) = 0
        Counter = Counter + 1


    End Sub

    ''' <summary>
    ''' Fills the acceleration columns 8 to 14 of the current row. It takes no parameters and
    ''' depends on the caller's loop having set the shared k to the start of the current record and
    ''' Counter to the current row.
    ''' </summary>
    Public Sub DownloadTemp1()
        'download Temp 1.50, 2.50, 3.50, 4.50
        If Label_rev.Text = "1.50" Or Label_rev.Text = "2.50" Or Label_rev.Text = "3.50" Or Label_rev.Text = "4.50" Then
            ' The raw axes are Int16 words at record offsets 9, 11 and 13, the tail of a 16-byte
            ' record; with k = 32 this reads bytes 41..46.
            iACCX = BitConverter.ToInt16(TempBuffer, k + 9)
            iACCY = BitConverter.ToInt16(TempBuffer, k + 11)
            iACCZ = BitConverter.ToInt16(TempBuffer, k + 13)
            ' ACCX, ACCY, ACCZ and ACC3D are written out below straight after this call.
            ' WriteFlightPartEnd prints the matching formula: per axis (A - raw) / B, with ACC3D
            ' the square root of the sum of squares.
            CalculateAcceleration()
        Else
            'set all data to 0
            iACCX = 0
            iACCY = 0
            iACCZ = 0
            ACCX = 0
            ACCY = 0
            ACCZ = 0
            ACC3D = 0
        End If

        ' Columns 8 to 10 hold the raw words and 11 to 14 the scaled values, matching the
        ' parameter list parsed in Button_open_Click.
        DataIn(Counter, 8) = iACCX
        DataIn(Counter, 9) = iACCY
        DataIn(Counter, 10) = iACCZ
        DataIn(Counter, 11) = ACCX
        DataIn(Counter, 12) = ACCY
        DataIn(Counter, 13) = ACCZ
        DataIn(Counter, 14) = ACC3D
    End Sub

    ''' <summary>
    ''' Decodes the calibration block currently in TempBuffer into shared fields. Bytes 0..21 hold
    ''' coefficients whose layout depends on the revision, while bytes 22..28 give the device ID,
    ''' flight counter and set-up time on both branches. WriteHeader and WriteFlightPartEnd print
    ''' these fields.
    ''' </summary>
    Public Sub GetCoefficients()

        ' For 5.00 the block holds eleven 16-bit words at bytes 0..21 (T1 and P1 unsigned, the
        ' rest signed), with P9 read from bytes 29..30, just after the set-up time byte.
        If Label_rev.Text = "5.00" Then
            'Revision 5.00
            BMP280_T1 = BitConverter.ToUInt16(TempBuffer, 0)
            BMP280_T2 = BitConverter.ToInt16(TempBuffer, 2)
            BMP280_T3 = BitConverter.ToInt16(TempBuffer, 4)
            BMP280_P1 = BitConverter.ToUInt16(TempBuffer, 6)
            BMP280_P2 = BitConverter.ToInt16(TempBuffer, 8)
            BMP280_P3 = BitConverter.ToInt16(TempBuffer, 10)
            BMP280_P4 = BitConverter.ToInt16(TempBuffer, 12)
            BMP280_P5 = BitConverter.ToInt16(TempBuffer, 14)
            BMP280_P6 = BitConverter.ToInt16(TempBuffer, 16)
            BMP280_P7 = BitConverter.ToInt16(TempBuffer, 18)
            BMP280_P8 = BitConverter.ToInt16(TempBuffer, 20)
            BMP280_P9 = BitConverter.ToInt16(TempBuffer, 29)
        Else
            ' Other revisions mix sizes: C00 and C10 are 32-bit (bytes 4..7 and 8..11) and the
            ' rest are signed 16-bit, ending at byte 21 as in the 5.00 layout.
            C0 = BitConverter.ToInt16(TempBuffer, 0)
            C1 = BitConverter.ToInt16(TempBuffer, 2)
            C00 = BitConverter.ToInt32(TempBuffer, 4)
            C10 = BitConverter.ToInt32(TempBuffer, 8)
            C01 = BitConverter.ToInt16(TempBuffer, 12)
            C11 = BitConverter.ToInt16(TempBuffer, 14)
            C20 = BitConverter.ToInt16(TempBuffer, 16)
            C21 = BitConverter.ToInt16(TempBuffer, 18)
            C30 = BitConverter.ToInt16(TempBuffer, 20)
        End If
        ' Set-up time is a single byte, 0..255; WriteHeader prints it with three digits, so 7
        ' becomes 007.
        SetUpTime = TempBuffer(28)
        CharID(0) = Chr(TempBuffer(22))
        CharID(1) = Chr(TempBuffer(23))
        CharID(2) = Chr(TempBuffer(24))
        CharID(3) = Chr(TempBuffer(25))
        ' The flight counter is unsigned, 0..65535, and is printed with five digits, so 42 becomes
        ' 00042.
        FlightCounter = BitConverter.ToUInt16(TempBuffer, 26)
        ' Each ID byte goes through Chr, so the ID is always four characters, even when some of
        ' those bytes are zero.
        DeviceID = CharID(0) & CharID(1) & CharID(2) & CharID(3)

    End Sub

    ''' <summary>
    ''' Builds the fixed report banner with the device ID, revision, set-up time, download time and
    ''' flight counter filled in, and appends it to sb. TempDate is printed as it stands, so the
    ''' caller must set it beforehand.
    ''' </summary>
    Public Sub WriteHeader()
        '***************************************************************


        TempString = "'******************************************************************************************************************" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'**    MAV (MICRO ALTIMETER VEGA)                                                                                **" & vbNewLine _
                   & "'**    Copyright (C) <2021>  <JOHN Q. SAMPLE>                                                                    **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'**    !!! FREE FOR NONPROFIT USE ONLY !!!                                                                       **" & vbNewLine _
                   & "'**    !!! COMMERCIAL USAGE IS STRICTLY PROHIBITED !!!                                                           **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'**    This software and hardware are free: you can redistribute them and/or                                     **" & vbNewLine _
                   & "'**    modify them under the terms of the GNU General Public License as                                          **" & vbNewLine _
                   & "'**    published by the Free Software Foundation, either version 3 of the                                        **" & vbNewLine _
                   & "'**    License, or (at your option) any later version.                                                           **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'**    This program and hardware are distributed in the hope that they will                                      **" & vbNewLine _
                   & "'**    be useful, but WITHOUT ANY WARRANTY; without even the implied warranty                                    **" & vbNewLine _
                   & "'**    of MERCHANTABILITY or FITNESS FOR A PARTICULAR PURPOSE. See the                                           **" & vbNewLine _
                   & "'**    GNU General Public License for more details.                                                              **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'**    You should have received a copy of the GNU General Public License                                         **" & vbNewLine _
                   & "'**    along with this program.  If not, see < http://www.gnu.org/licenses/ >                                    **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'** JOHN Q. SAMPLE                                                                                               **" & vbNewLine _
                   & "'** jqs@mav.example                                                                                              **" & vbNewLine _
                   & "'** www.sites.example                                                                                            **" & vbNewLine _
                   & "'** www.blog.sites.example                                                                                       **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'** MAV ID: " & DeviceID & "                                                                                                 **" & vbNewLine _
                   & "'** MAV REVISION: " & Label_rev.Text & "                                                                                           **" & vbNewLine _
                   & "'** SET-UP TIME: " & SetUpTime.ToString("D3") & "                                                                                             **" & vbNewLine _
                   & "'** DOWNLOAD DATE: " & TempDate.ToString("yyyy-MM-dd HH:mm:ss") & "                                                                           **" & vbNewLine _
                   & "'** FLIGHT COUNTER: " & FlightCounter.ToString("D5") & "                                                                                        **" & vbNewLine _
                   & "'**                                                                                                              **" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine
        ' Every writer appends to the shared sb, so section order in the report is the order of
        ' the calls. The revision line is the 32nd line of this banner, and Button_open_Click asks
        ' ReadLine for index 31 to find it, so adding or removing banner lines above it breaks the
        ' reading of saved files.
        sb.Append(TempString)

        '***************************************************************
    End Sub

    ''' <summary>
    ''' The leading newline starts the flight section on its own line after whatever sb already
    ''' holds.
    ''' </summary>
    Public Sub WriteFlightPartStart()
        TempString = vbNewLine _
                   & "'** FLIGHT DATA START                                                                                            **" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine
        sb.Append(TempString)
    End Sub


    ''' <summary>
    ''' Closes the flight section and appends the miscellaneous block: the coefficients from
    ''' GetCoefficients, per-revision constants, the altitude formula and, for 1.50 to 4.50, the
    ''' accelerometer calibration readings and formulas. Coefficients use "+0000000;-0000000", so
    ''' 123 prints as +0000123 and -45 as -0000045.
    ''' </summary>
    Public Sub WriteFlightPartEnd()

        '***************************************************************
        If Label_rev.Text = "5.00" Then
            'Revision 5.00
            TempString = "'******************************************************************************************************************" & vbNewLine _
                       & "'** FLIGHT DATA STOP                                                                                             **" & vbNewLine _
                       & "'******************************************************************************************************************" & vbNewLine _
                       & "'** MISCELLANEOUS DATA START                                                                                     **" & vbNewLine _
                       & "'******************************************************************************************************************" & vbNewLine _
                       & "'** T1 = " & BMP280_T1.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** T2 = " & BMP280_T2.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** T3 = " & BMP280_T3.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P1 = " & BMP280_P1.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P2 = " & BMP280_P2.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P3 = " & BMP280_P3.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P4 = " & BMP280_P4.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P5 = " & BMP280_P5.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P6 = " & BMP280_P6.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P7 = " & BMP280_P7.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P8 = " & BMP280_P8.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine _
                       & "'** P9 = " & BMP280_P9.ToString("+0000000;-0000000") & "                                                                                                **" & vbNewLine
        Else
            ' Every label text other than 5.00 lists the C coefficient set filled by the other
            ' branch of GetCoefficients.
            TempString = "'******************************************************************************************************************" & vbNewLine _
                       & "'** FLIGHT DATA STOP                                                                                             **" & vbNewLine _
                       & "'******************************************************************************************************************" & vbNewLine _
                       & "'** MISCELLANEOUS DATA START                                                                                     **" & vbNewLine _
                       & "'******************************************************************************************************************" & vbNewLine _
                       & "'** C0  = " & C0.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C1  = " & C1.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C00 = " & C00.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C10 = " & C10.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C01 = " & C01.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C11 = " & C11.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C20 = " & C20.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C21 = " & C21.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine _
                       & "'** C30 = " & C30.ToString("+0000000;-0000000") & "                                                                                               **" & vbNewLine
        End If
        ' The kT, kP and SPS lines are fixed text chosen by revision; unlisted label text adds
        ' none of them.
        If Label_rev.Text = "1.00" Then
            TempString = TempString _
                       & "'** kT  = 1572864                                                                                                **" & vbNewLine _
                       & "'** kP  = 0253952                                                                                                **" & vbNewLine _
                       & "'** SPS = 0000025                                                                                                **" & vbNewLine
        ElseIf Label_rev.Text = "1.50" Or Label_rev.Text = "2.50" Or Label_rev.Text = "3.50" Or Label_rev.Text = "4.50" Then
            TempString = TempString _
                       & "'** kT  = 0524288                                                                                                **" & vbNewLine _
                       & "'** kP  = 7864320                                                                                                **" & vbNewLine _
                       & "'** SPS = 0000050                                                                                                **" & vbNewLine
        ElseIf Label_rev.Text = "2.00" Or Label_rev.Text = "3.00" Then
            TempString = TempString _
                       & "'** kT  = 0524288                                                                                                **" & vbNewLine _
                       & "'** kP  = 7864320                                                                                                **" & vbNewLine _
                       & "'** SPS = 0000050                                                                                                **" & vbNewLine
        ElseIf Label_rev.Text = "5.00" Then
            TempString = TempString _
                       & "'** kT  = 0000000                                                                                                **" & vbNewLine _
                       & "'** kP  = 0000000                                                                                                **" & vbNewLine _
                       & "'** SPS = 0000050                                                                                                **" & vbNewLine
        End If

        ' The altitude formula is added for every revision as plain text; nothing here evaluates
        ' it.
        TempString = TempString _
                   & "'** ALT = A x {[(P / 101325) ^ B] - 1}                                                                           **" & vbNewLine _
                   & "'** A   = (T + 273.15) / (-0.0065)                                                                               **" & vbNewLine _
                   & "'** B   = -(-0.0065 x 8.31432) / (9.80665 x 0.0289644)                                                           **" & vbNewLine
        ' The twelve readings X000 to Z270 use "+0000;-0000", so 512 prints as +0512; a value
        ' needing more than four digits just prints wider.
        If Label_rev.Text = "1.50" Or Label_rev.Text = "2.50" Or Label_rev.Text = "3.50" Or Label_rev.Text = "4.50" Then
            'Write Calibration values in File
            TempString = TempString & "'** X000  = " & X000.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Y000  = " & Y000.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Z000  = " & Z000.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** X090  = " & X090.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Y090  = " & Y090.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Z090  = " & Z090.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** X180  = " & X180.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Y180  = " & Y180.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Z180  = " & Z180.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** X270  = " & X270.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Y270  = " & Y270.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine _
                                    & "'** Z270  = " & Z270.ToString("+0000;-0000") & "                                                                                                **" & vbNewLine
            'Write Equation values in File
            TempString = TempString & "'** X_A = (X090 + X270) / 2                                                                                      **" & vbNewLine _
                                    & "'** X_B = (X180 - X000) / 2                                                                                      **" & vbNewLine _
                                    & "'** Y_A = (Y090 + Y270) / 2                                                                                      **" & vbNewLine _
                                    & "'** Y_B = (Y180 - Y000) / 2                                                                                      **" & vbNewLine _
                                    & "'** Z_A = (Z090 + Z270) / 2                                                                                      **" & vbNewLine _
                                    & "'** Z_B = (Z180 - Z000) / 2                                                                                      **" & vbNewLine _
                                    & "'** ACCX = (X_A - ACCx) / X_B                                                                                    **" & vbNewLine _
                                    & "'** ACCY = (Y_A - ACCy) / Y_B                                                                                    **" & vbNewLine _
                                    & "'** ACCZ = (Z_A - ACCz) / Z_B                                                                                    **" & vbNewLine _
                                    & "'** ACC3D = (ACCX ^ 2 + ACCY ^ 2 + ACCZ ^ 2) ^ 0.5                                                               **" & vbNewLine
        End If
        ' The last banner line carries no trailing newline.
        TempString = TempString & "'******************************************************************************************************************" & vbNewLine _
                               & "'** MISCELLANEOUS DATA STOP                                                                                      **" & vbNewLine _
                               & "'******************************************************************************************************************" & vbNewLine _
                               & "'******************************************************************************************************************" & vbNewLine _
                               & "'**                                                                                                              **" & vbNewLine _
                               & "'** END OF RECORD                                                                                                **" & vbNewLine _
                               & "'**                                                                                                              **" & vbNewLine _
                               & "'******************************************************************************************************************" & vbNewLine _
                               & "'******************************************************************************************************************"
        sb.Append(TempString)
    End Sub

    ''' <summary>
    ''' Appends the signature banner, then 16 signed values, one per line, decoded from the first 64
    ''' bytes of TempBuffer. WriteSignaturePartEnd applies the same decoding to whatever TempBuffer
    ''' holds when it runs and closes the section.
    ''' </summary>
    Public Sub WriteSignaturePartStart()
        TempString = "'** DIGITAL SIGNATURE START                                                                                      **" & vbNewLine _
                   & "'******************************************************************************************************************" & vbNewLine
        sb.Append(TempString)

        ' j = 0, 4, ..., 60 yields 16 Int32 words covering bytes 0..63; j is the class-level
        ' field, so any value another loop left there is overwritten.
        For j = 0 To 60 Step 4
            ' A third byte of 192 or more forces the top byte to 0xFF in place, so the word reads
            ' as negative: bytes 00 00 C0 xx give &HFFC00000 = -4194304. Otherwise the top byte is
            ' kept as received.
            If TempBuffer(j + 2) >= 192 Then
                TempBuffer(j + 3) = &HFF
            End If
            ' The signed format pads to eight digits, so -4194304 becomes %-04194304. The open
            ' handlers strip the % and spaces, parse this back and plot its absolute value.
            sb.Append("%" & BitConverter.ToInt32(TempBuffer, j).ToString("+00000000;-00000000") & "                                                                                                       **" & vbNewLine)
        Next j
    End Sub

    ''' <summary>
    ''' Appends the second run of 16 signature values from the current TempBuffer, using the same
    ''' rules as WriteSignaturePartStart, and then the stop banner.
    ''' </summary>
    Public Sub WriteSignaturePartEnd()

        '***************************************************************
        For j = 0 To 60 Step 4
            ' This is the same in-place top-byte rule as in WriteSignaturePartStart, so both runs
            ' decode the same way.
            If TempBuffer(j + 2) >= 192 Then
                TempBuffer(j + 3) = &HFF
            End If
            sb.Append("%" & BitConverter.ToInt32(TempBuffer, j).ToString("+00000000;-00000000") & "                                                                                                       **" & vbNewLine)
        Next j

        TempString = "'******************************************************************************************************************" & vbNewLine _
                    & "'** DIGITAL SIGNATURE STOP                                                                                       **" & vbNewLine _
                    & "'******************************************************************************************************************"

        sb.Append(TempString)
        '***************************************************************


    End Sub

    ''' <summary>
    ''' Builds the two-byte request in the shared BufferOut and sends it. The download loops call
    ''' this before each wait, so every block they read from TempBuffer follows one request.
    ''' </summary>
    Public Sub RequestNextData()
        'Request New Data
        BufferOut(0) = &H0
        BufferOut(1) = &HFF 'Data Request Indicator

        HIDDLLInterface.hidWriteEx(VendorID1, ProductID1, BufferOut(0))

    End Sub

    ''' <summary>
    ''' Loads only the signature values of a saved report into the SIG2 series and then shows tab
    ''' index 6. The buttons are disabled while it runs and re-enabled on every exit path: empty
    ''' file, cancel, success or exception.
    ''' </summary>
    Private Sub Button_open_sig_Click(sender As Object, e As EventArgs) Handles Button_open_sig.Click
        'File Open Button Click Event Handler1
        '---------------------------------------------------------------------------------------------------------------------------
        'Lock buttons
        Button_PLOT.Enabled = False
        Button_Download.Enabled = False
        Button_open.Enabled = False
        Button_ResetAll.Enabled = False
        Button_SETTINGS.Enabled = False
        Button_signature.Enabled = False
        '---------------------------------------------------------------------------------------------------------------------------
        'set file to open
        '---------------------------------------------------------------------------------------------------------------------------
        'Add file Browser dialog

        Dim FileBrowser As New OpenFileDialog

        Dim totalLinesCount As Integer
        Dim ds As String

        'set dialog message box
        FileBrowser.Title = "Please Select a File"
        ' The dialog starts in a DOWNLOAD folder under the current working directory, which need
        ' not be the executable's folder.
        FileBrowser.InitialDirectory = Directory.GetCurrentDirectory() & "\DOWNLOAD"
        'Set default filter to only TXT file type
        FileBrowser.Filter = "TXT Files (*.txt*)|*.txt"
        'open the selected file for read
        'Add exception handling
        Try
            'if OK button is pressed
            If FileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'open selected file for reading
                Using sr As New StreamReader(FileBrowser.FileName)
                    'check how many lines the file contains
                    totalLinesCount = System.IO.File.ReadAllLines(FileBrowser.FileName).Length
                    'if file is empty
                    If totalLinesCount = 0 Then
                        ' This early exit skips the unlock block at the end, so the buttons are
                        ' re-enabled here first.
                        MsgBox("FILE IS EMPTY", MsgBoxStyle.OkOnly, "ERROR")
                        'Unlock buttons
                        Button_PLOT.Enabled = True
                        Button_Download.Enabled = True
                        Button_open.Enabled = True
                        Button_ResetAll.Enabled = True
                        Button_SETTINGS.Enabled = True
                        Button_signature.Enabled = True
                        ' Leaving from inside Using still disposes the reader.
                        Exit Sub
                    End If
                    'clear chart on start
                    Chart_SIG.Series("SIG2").Points.Clear()
                    ' k is the shared class field, reset so the point X values run 0, 1, 2, ...
                    ' over signature lines only.
                    k = 0 'ADD K at initial value 0
                    For i = 0 To totalLinesCount - 1
                        ' The loop bound comes from ReadAllLines on the same file, so sr.ReadLine
                        ' is called once per line and never past the end, as long as the file does
                        ' not change between the two reads.
                        ds = sr.ReadLine().Trim()
                        If Microsoft.VisualBasic.Left(ds, 1) = "%" Then
                            'remove extra characters
                            ds = ds.Trim.Replace(vbNullChar, "").Replace("*", "").Replace(" ", "").Replace("%", "")
                            ' After stripping, "%-04194304 **" becomes "-04194304" and is plotted
                            ' as 4194304. An unparsable value raises and lands in the Catch, and
                            ' the points already added stay in the series.
                            Chart_SIG.Series("SIG2").Points.AddXY(k, Math.Abs(Integer.Parse(ds)))
                            'ADD 1 to k
                            k = k + 1
                        End If
                    Next
                End Using

            End If
            ' This sits outside the dialog check, so the tab switches even when the dialog is
            ' cancelled; an exception skips it.
            TabControl1.SelectedIndex = 6

        Catch ex As Exception
            ' Any failure, such as an unreadable file or a bad number, is reported here, and the
            ' buttons are unlocked below.
            MsgBox("FILE ERROR" & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "ERROR")
        End Try
        'Unlock buttons
        Button_PLOT.Enabled = True
        Button_Download.Enabled = True
        Button_open.Enabled = True
        Button_ResetAll.Enabled = True
        Button_SETTINGS.Enabled = True
        Button_signature.Enabled = True
        '---------------------------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Loads a saved report: detects the revision from the header, sizes DataBuffer and
    ''' TempDataBuffer for it, plots the signature lines into SIG1, copies the data rows into
    ''' DataBuffer, then calls PlotGraph. The file is read three times: into allLines for the
    ''' revision check, by ReadAllLines for the count, and line by line through sr.
    ''' </summary>
    Private Sub Button_open_Click(sender As Object, e As EventArgs) Handles Button_open.Click
        'File Open Button Click Event Handler2
        '---------------------------------------------------------------------------------------------------------------------------
        'Lock buttons
        Button_PLOT.Enabled = False
        Button_Download.Enabled = False
        Button_open.Enabled = False
        Button_ResetAll.Enabled = False
        Button_SETTINGS.Enabled = False
        Button_signature.Enabled = False
        '---------------------------------------------------------------------------------------------------------------------------
        'set file to open
        '---------------------------------------------------------------------------------------------------------------------------
        'Add file Browser dialog

        Dim FileBrowser As New OpenFileDialog

        Dim ds As String
        Dim ds1 As String

        'set dialog message box
        FileBrowser.Title = "Please Select a File"
        FileBrowser.InitialDirectory = Directory.GetCurrentDirectory() & "\DOWNLOAD"
        'Set default filter to only TXT file type
        FileBrowser.Filter = "TXT Files (*.txt*)|*.txt"
        'open the selected file for read
        'Add exception handling
        Try
            'if OK button is pressed
            If FileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' allLines serves only the revision lookup below.
                Dim allLines As New List(Of String)


                Dim reader1 As New StreamReader(FileBrowser.FileName)


                While Not reader1.EndOfStream
                    allLines.Add(reader1.ReadLine())

                End While

                reader1.Close()

                ' Index 31 is where WriteHeader writes the revision line (its 32nd line). Removing
                ' quotes, asterisks and spaces leaves the compact form compared below.
                ds = ReadLine(31, allLines).Trim.Replace("'", "").Replace("*", "").Replace(" ", "") 'remove unnecessary characters
                'Check File Revision
                If ds = "MAVREVISION:1.00" Then
                    'Revision 1.00
                    ReDim DataBuffer(15000, 8)
                    ReDim TempDataBuffer(15000, 20)
                    ' revision drives the parsing below, where only 300 reads the ACC3D column.
                    ' ReDim discards earlier contents, so the previous file's data is gone even if
                    ' parsing later fails.
                    revision = 100
                ElseIf ds = "MAVREVISION:2.00" Or ds = "MAVREVISION:5.00" Then
                    'Revision 2.00 & 5.00
                    ReDim DataBuffer(66000, 8)
                    ReDim TempDataBuffer(66000, 20)
                    ' 2.00 and 5.00 share the largest buffers, 66001 rows, which hold the 64992
                    ' rows DownloadRev5_00 produces.
                    revision = 200
                ElseIf ds = "MAVREVISION:1.50" Or ds = "MAVREVISION:2.50" Or ds = "MAVREVISION:3.50" Or ds = "MAVREVISION:4.50" Then
                    'Revision 1.50, 2.50, 3.50, 4.50
                    ReDim DataBuffer(33000, 8)
                    ReDim TempDataBuffer(33000, 20)
                    ' 33001 rows hold the 32496 rows DownloadRev1_50 produces.
                    revision = 300
                Else
                    ' The box's only button is OK; it unlocks the buttons and leaves before any
                    ' buffer is touched.
                    If MsgBox("DEVICE REVISION NOT RECOGNIZED", MsgBoxStyle.Exclamation, "ERROR") = MsgBoxResult.Ok Then
                        'Unlock buttons
                        Button_PLOT.Enabled = True
                        Button_Download.Enabled = True
                        Button_open.Enabled = True
                        Button_ResetAll.Enabled = True
                        Button_SETTINGS.Enabled = True
                        Button_signature.Enabled = True
                        Exit Sub
                    End If
                End If


                'open selected file for reading
                Using sr As New StreamReader(FileBrowser.FileName)
                    'check how many lines the file contains
                    linecount = System.IO.File.ReadAllLines(FileBrowser.FileName).Length
                    'if file is empty
                    If linecount = 0 Then
                        ' This is the same early-exit unlock as in Button_open_sig_Click.
                        MsgBox("FILE IS EMPTY", MsgBoxStyle.OkOnly, "ERROR")
                        'Unlock buttons
                        Button_PLOT.Enabled = True
                        Button_Download.Enabled = True
                        Button_open.Enabled = True
                        Button_ResetAll.Enabled = True
                        Button_SETTINGS.Enabled = True
                        Button_signature.Enabled = True
                        Exit Sub
                    End If
                    ' fileopened becomes True only once a data row has been stored.
                    fileopened = False
                    'clear chart on start
                    Chart_SIG.Series("SIG1").Points.Clear()
                    ' k counts signature points and j counts data rows. Both are shared fields,
                    ' and j ends as the number of rows stored in DataBuffer.
                    k = 0 'ADD K at initial value 0
                    j = 0
                    'read all lines 1 by 1 and add 1 to counter j
                    For i = 0 To linecount - 1
                        ' ds keeps an untouched copy because ds1 is rewritten for the signature
                        ' test, while the data-row test below needs the original first character.
                        ds1 = sr.ReadLine().Trim()
                        ds = ds1
                        If Microsoft.VisualBasic.Left(ds1, 1) = "%" Then
                            'remove extra characters
                            ds1 = ds1.Trim.Replace(vbNullChar, "").Replace("*", "").Replace(" ", "").Replace("%", "")
                            ' Signature values are plotted as absolute values, so sign differences
                            ' do not show in the chart.
                            Chart_SIG.Series("SIG1").Points.AddXY(k, Math.Abs(Integer.Parse(ds1)))
                            'ADD 1 to k
                            k = k + 1
                        End If

                        'Full List of parameters:
                        '<Count>;<Time>;<TemperatureRaw>;<PressureRaw>;<Temperature>;<Pressure>;<Altitude>;<Battery>;<iACCX>;<iACCY>;<iACCZ>;<ACCX>;<ACCY>;<ACCZ>;<ACC3D>

                        'Remove characters <%,'>
                        If Microsoft.VisualBasic.Left(ds, 1) <> "%" And Microsoft.VisualBasic.Left(ds, 1) <> "'" Then
                            'remove extra characters
                            ds = ds.Trim.Replace(vbNullChar, "").Replace("*", "").Replace(" ", "").Replace("%", "")
                            ' The cleaned row is split with StringSeparators into the fifteen
                            ' fields listed above, CH(0) to CH(14).
                            CH = ds.Split(StringSeparators, StringSplitOptions.None)
                            DataBuffer(j, 0) = Integer.Parse(CH(0))
                            DataBuffer(j, 1) = Double.Parse(CH(1))
                            ' Raw columns 2 and 3 are skipped, so DataBuffer columns 0 to 5 hold
                            ' count, time, temperature, pressure, altitude and battery, and column
                            ' 6 is not set here. Integer.Parse and Double.Parse use the current
                            ' culture, so the file's decimal separator must match it.
                            DataBuffer(j, 2) = Double.Parse(CH(4))
                            DataBuffer(j, 3) = Double.Parse(CH(5))
                            DataBuffer(j, 4) = Double.Parse(CH(6))
                            DataBuffer(j, 5) = Double.Parse(CH(7))
                            'Calculates real Acceleration for revision 1.50, 2.50, 3.50, 4.50
                            If revision = 300 Then
                                ' Only revision 300 copies CH(14) into column 7; for other
                                ' revisions it stays as ReDim cleared it.
                                DataBuffer(j, 7) = Double.Parse(CH(14))
                            End If
                            j = j + 1
                            fileopened = True
                        End If
                    Next
                End Using
                ' PlotGraph runs only after the whole file has parsed; an exception skips it.
                PlotGraph()
            End If

        Catch ex As Exception
            ' A parse failure midway leaves the rows read so far in DataBuffer, with j at their
            ' count.
            MsgBox("FILE ERROR" & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "ERROR")
        End Try
        'Unlock buttons
        Button_PLOT.Enabled = True
        Button_Download.Enabled = True
        Button_open.Enabled = True
        Button_ResetAll.Enabled = True
        Button_SETTINGS.Enabled = True
        Button_signature.Enabled = True
        '---------------------------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Checks the X-axis minimum as the user types. A non-negative integer updates Xmin. Anything
    ''' else shows a balloon tip for 2.5 seconds and clears the box, leaving Xmin unchanged. An
    ''' empty box is ignored.
    ''' </summary>
    Private Sub TextBox_Xmin_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Xmin.TextChanged
        'Minimum X Value to plot
        '----------------------------------------------------------------------------------------------------------------------------------------------------
        'AXIS X MIN
        If TextBox_Xmin.Text <> "" Then
            Try             'convert input to integer
                ' NumberStyles.Any also accepts surrounding spaces and group separators. Values
                ' that are not whole or overflow Int32 throw and take the Catch path. i is a
                ' class-level field.
                i = Integer.Parse(TextBox_Xmin.Text, System.Globalization.NumberStyles.Any)
            Catch ex As Exception
                Dim tip2 As New ToolTip With {
                    .IsBalloon = True,
                        .UseFading = True,
                        .ToolTipIcon = ToolTipIcon.Error,
                        .ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                    }
                tip2.Show("NOT AN INTEGER VALUE", TextBox_Xmin, New Point(0, -80), 2500)
                ' Clearing the text raises TextChanged again, and the empty-text check above turns
                ' that call into a no-op.
                TextBox_Xmin.Text = ""
                Exit Sub

            End Try

            ' Zero is accepted. A negative such as -5 parses fine but is rejected here.
            If i >= 0 Then
                Xmin = i
            Else
                Dim tip2 As New ToolTip With {
                  .IsBalloon = True,
                  .UseFading = True,
                  .ToolTipIcon = ToolTipIcon.Error,
                  .ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                }

                tip2.Show("VALUE OUT OF RANGE", TextBox_Xmin, New Point(0, -80), 2500)
                TextBox_Xmin.Text = ""
            End If
        End If

        '----------------------------------------------------------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Applies the same rules as TextBox_Xmin_TextChanged to Xmax.
    ''' </summary>
    Private Sub TextBox_Xmax_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Xmax.TextChanged
        'Maximum X Value to plot
        '----------------------------------------------------------------------------------------------------------------------------------------------------
        'AXIS X MAX
        If TextBox_Xmax.Text <> "" Then
            Try             'convert input to integer
                ' The class-level i is shared with other handlers, so its value is only meaningful
                ' right after this parse.
                i = Integer.Parse(TextBox_Xmax.Text, System.Globalization.NumberStyles.Any)
            Catch ex As Exception
                Dim tip2 As New ToolTip With {
                    .IsBalloon = True,
                        .UseFading = True,
                        .ToolTipIcon = ToolTipIcon.Error,
                        .ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                    }
                tip2.Show("NOT AN INTEGER VALUE", TextBox_Xmax, New Point(0, -80), 2500)
                TextBox_Xmax.Text = ""
                Exit Sub

            End Try

            ' Zero is accepted; negatives fall through to the out-of-range tip.
            If i >= 0 Then
                Xmax = i
            Else
                Dim tip2 As New ToolTip With {
                  .IsBalloon = True,
                  .UseFading = True,
                  .ToolTipIcon = ToolTipIcon.Error,
                  .ToolTipTitle = "ONLY USE POSITIVE INTEGERS"
                }
                tip2.Show("VALUE OUT OF RANGE", TextBox_Xmax, New Point(0, -80), 2500)
                ' The reset re-enters this handler with empty text, which the check above skips.
                TextBox_Xmax.Text = ""
            End If
        End If

        '----------------------------------------------------------------------------------------------------------------------------------------------------

    End Sub


End Class
