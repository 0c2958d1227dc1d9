''' <summary>
''' Turns the recorder's raw readings into values, through the form's public fields. Revision 5.00
''' carries a BMP280 sensor and its T1 to P9 coefficients; every other revision carries C0 to C30
''' with the scale factors kT and kP that WriteFlightPartEnd writes.
''' </summary>
Module Math1

    ''' <summary>
    ''' RawTtoT must run before RawPtoP, since revision 5.00 pressure reads BMP280_T set here; the
    ''' download loops keep that order.
    ''' </summary>
    Public Sub RawTtoT()
        With GARVEVEL_APP
            If .Label_rev.Text = "5.00" Then
                ' t_fine (BMP280_T) keeps the whole part for RawPtoP.
                .BMP280_X1 = (.TemperatureRaw / 16384 - .BMP280_T1 / 1024) * .BMP280_T2
                .BMP280_X2 = (.TemperatureRaw / 131072 - .BMP280_T1 / 8192) ^ 2 * .BMP280_T3
                .BMP280_T = Fix(.BMP280_X1 + .BMP280_X2)
                .Temperature = (.BMP280_X1 + .BMP280_X2) / 5120
            Else
                ' For example, with revision 2.00 and TemperatureRaw 524288, kT is 524288, so
                ' Temperature is C0 * 0.5 + C1.
                .Temperature = .C0 * 0.5 + .C1 * (.TemperatureRaw / kT())
            End If
        End With
    End Sub

    Public Sub RawPtoP()
        With GARVEVEL_APP
            If .Label_rev.Text = "5.00" Then
                .BMP280_X1 = .BMP280_T / 2 - 64000
                .BMP280_X2 = .BMP280_X1 * .BMP280_X1 * .BMP280_P6 / 32768
                .BMP280_X2 = .BMP280_X2 + .BMP280_X1 * .BMP280_P5 * 2
                .BMP280_X2 = .BMP280_X2 / 4 + .BMP280_P4 * 65536.0
                .BMP280_X1 = (.BMP280_P3 * .BMP280_X1 * .BMP280_X1 / 524288 + .BMP280_P2 * .BMP280_X1) / 524288
                .BMP280_X1 = (1 + .BMP280_X1 / 32768) * .BMP280_P1
                .BMP280_X3 = 1048576 - .PressureRaw
                .BMP280_X3 = (.BMP280_X3 - .BMP280_X2 / 4096) * 6250 / .BMP280_X1
                .BMP280_X1 = .BMP280_P9 * .BMP280_X3 * .BMP280_X3 / 2147483648.0
                .BMP280_X2 = .BMP280_X3 * .BMP280_P8 / 32768
                .Pressure = .BMP280_X3 + (.BMP280_X1 + .BMP280_X2 + .BMP280_P7) / 16
            Else
                ' Both raw values are divided by their scale factors first; pressure is then a
                ' cubic in the scaled pressure plus temperature terms.
                Dim Traw_sc As Double = .TemperatureRaw / kT()
                Dim Praw_sc As Double = .PressureRaw / kP()
                .Pressure = .C00 + Praw_sc * (.C10 + Praw_sc * (.C20 + Praw_sc * .C30)) + Traw_sc * .C01 + Traw_sc * Praw_sc * (.C11 + Praw_sc * .C21)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The lapse-rate barometric formula uses 101325 as the zero reference, so Pressure must be in
    ''' pascals: 101325 gives altitude 0. B works out to about 0.1903.
    ''' </summary>
    Public Sub PtoA()
        Dim A As Double = (GARVEVEL_APP.Temperature + 273.15) / (-0.0065)
        Dim B As Double = -(-0.0065 * 8.31432) / (9.80665 * 0.0289644)
        GARVEVEL_APP.Altitude = A * ((GARVEVEL_APP.Pressure / 101325) ^ B - 1)
    End Sub

    Public Sub CalculateAcceleration()
        With GARVEVEL_APP
            ' Each axis is offset by its A value and divided by its B value. For example, X_A 2,
            ' X_B 510 and iACCX -508 give ACCX = 510 / 510 = 1.
            .ACCX = (.X_A - .iACCX) / .X_B
            .ACCY = (.Y_A - .iACCY) / .Y_B
            .ACCZ = (.Z_A - .iACCZ) / .Z_B
            .ACC3D = (.ACCX ^ 2 + .ACCY ^ 2 + .ACCZ ^ 2) ^ 0.5
        End With
    End Sub

    ''' <summary>
    ''' Revision 1.00 uses its own scale factor here and in kP; every other revision shares the
    ''' second value.
    ''' </summary>
    Private Function kT() As Double
        Return If(GARVEVEL_APP.Label_rev.Text = "1.00", 1572864, 524288)
    End Function

    Private Function kP() As Double
        Return If(GARVEVEL_APP.Label_rev.Text = "1.00", 253952, 7864320)
    End Function
End Module
