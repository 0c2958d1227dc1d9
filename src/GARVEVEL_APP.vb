' Declares the state that a Windows Forms window keeps across its methods (sensor coefficients,
' raw and converted readings, thread handles, byte buffers and large numeric tables) and builds
' the window. The constructor only calls InitializeComponent. The fields start at their defaults
' except sb and StringSeparators, so other code must fill them before reading them.
Imports System.Math
Imports System.Threading
Imports System.Text
Imports System.ComponentModel
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form



    Dim SetUpTime As Byte
    Dim DeviceID As String
    ''' <summary>
    ''' A VB upper bound is inclusive, so this holds five chars, indices 0 to 4.
    ''' </summary>
    Dim CharID(4) As Char

    Public C0, C1 As Int16
    Public C00, C10 As Int32
    Public C01, C11, C20, C21, C30 As Int16

    Public BMP280_T1 As UInt16
    Public BMP280_T2 As Int16
    Public BMP280_T3 As Int16

    Public BMP280_P1 As UInt16
    Public BMP280_P2 As Int16
    Public BMP280_P3 As Int16
    Public BMP280_P4 As Int16
    Public BMP280_P5 As Int16
    Public BMP280_P6 As Int16
    Public BMP280_P7 As Int16
    Public BMP280_P8 As Int16
    Public BMP280_P9 As Int16

    Public BMP280_T As Double
    Public BMP280_X1 As Double
    Public BMP280_X2 As Double
    Public BMP280_X3 As Double
    Public BMP280_B3 As Double


    Dim FlightCounter As UInt16
    Dim Xmin As Integer
    Dim Xmax As Integer

    Dim FilterFactor As Integer
    Dim window As Integer

    Dim pHandle1 As Integer
    Public DataReceived As Boolean

    ''' <summary>
    ''' This stays Nothing until a Mutex is assigned, so it must be set before any wait or release.
    ''' </summary>
    Dim objMutex As Mutex
    Dim sb As New StringBuilder
    Dim TempBuffer(64) As Byte

    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim line As String

    Public CH(17) As String
    ''' <summary>
    ''' Holds ";" in the String() form that String.Split accepts together with a StringSplitOptions
    ''' value.
    ''' </summary>
    Public StringSeparators() As String = {";"}


    Dim TempDate As Date
    Dim TempString As String

    ''' <summary>
    ''' Each of these five arrays holds three values, indices 0 to 2.
    ''' </summary>
    Dim altmax(2) As Double
    Dim tasc(2) As Double
    Dim vasc(2) As Double
    Dim tdesc(2) As Double
    Dim vdesc(2) As Double
    Dim basicaltitude As Double

    Const BufferInSize = 64
    Const BufferOutSize = 64

    ''' <summary>
    ''' With BufferInSize = 64, each buffer has 65 bytes, indices 0 to 64.
    ''' </summary>
    Dim BufferIn(BufferInSize) As Byte
    Dim BufferOut(BufferOutSize) As Byte

    Public thread_wait_for_data As Thread
    Public thread_sleep As Thread
    Public thread_PtoA As Thread
    Public thread_RawPtoP As Thread
    Public thread_RawTtoT As Thread

    Public thread_Chart_ALT As Thread
    Public thread_Chart_PRE As Thread
    Public thread_Chart_VEL As Thread
    Public thread_Chart_TMP As Thread
    Public thread_Chart_BAT As Thread
    Public thread_Chart_ACC As Thread

    Public TimeFrame As Double
    Public Counter As Integer
    Public Pressure As Double
    Public PressureRaw As Integer
    Public Temperature As Double
    Public TemperatureRaw As Integer
    Public Altitude As Double

    ''' <summary>
    ''' 14275 rows by 16 columns of Double, about 1.8 MB for this table alone.
    ''' </summary>
    Dim DataIn(14274, 15) As Double
    Dim DataBuffer(14252, 20) As Double
    Dim fileopened As Boolean

    ''' <summary>
    ''' Has the same bounds as DataBuffer, so a row index valid in one is valid in the other.
    ''' </summary>
    Public TempDataBuffer(14252, 20) As Double
    Public maincounter As Integer

    Dim battery As Integer
    Dim upcounter As Integer
    Dim linecount As Integer

    'ACCELEROMETER
    Public X000, Y000, Z000 As Int16
    Public X090, Y090, Z090 As Int16
    Public X180, Y180, Z180 As Int16
    Public X270, Y270, Z270 As Int16
    Public X_A, X_B, Y_A, Y_B, Z_A, Z_B As Double
    Public iACCX, iACCY, iACCZ As Integer
    Public ACCX, ACCY, ACCZ, ACC3D As Double

    Dim empty As Byte
    Dim revision As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Field initializers such as sb run before this body, and InitializeComponent must run before
    ''' any control is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
