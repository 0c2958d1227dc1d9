' Stand-in for the recorder's Windows HID DLL and for the recorder itself (vendor 6017, product
' 2032), emulated from the device image file that the environment variable MAV_DEVICE names: the
' recorder is plugged while that file exists. Events and replies reach the form through its
' message loop, as the DLL's window messages do.
Imports System.IO
Imports System.Runtime.CompilerServices

Public Module HIDDLLInterface

    Const Handle As Integer = 1
    Const VendorID As Integer = 6017
    Const ProductID As Integer = 2032

    Private form As Object
    Private WithEvents Watch As Timer
    Private plugged As Boolean
    Private notify As Boolean
    Private ReadOnly replies As New Queue(Of Byte())
    Private stream As New List(Of Byte())
    Private nextReply As Integer
    Private repeatLast As Boolean

    Public Function ConnectToHID(target As Form) As Boolean
        form = target
        Watch = New Timer With {.Interval = 1000, .Enabled = True}
        Return True
    End Function

    Public Function DisconnectFromHID() As Boolean
        Watch?.Dispose()
        Watch = Nothing
        plugged = False
        replies.Clear()
        Return True
    End Function

    Private Sub Watch_Tick(sender As Object, e As EventArgs) Handles Watch.Tick
        Dim present = File.Exists(Environment.GetEnvironmentVariable("MAV_DEVICE"))
        ' While a modal dialog disables the form, a change waits until it closes.
        If present = plugged OrElse Not form.Enabled Then Return
        plugged = present
        replies.Clear()
        stream.Clear()
        If plugged Then
            form.BeginInvoke(New MethodInvoker(Sub() form.OnPlugged(Handle)))
            form.BeginInvoke(New MethodInvoker(Sub() form.OnChanged()))
        Else
            form.BeginInvoke(New MethodInvoker(Sub() form.OnUnplugged(Handle)))
        End If
    End Sub

    Public Function hidGetHandle(vendorID As Integer, productID As Integer) As Integer
        Return If(plugged AndAlso vendorID = HIDDLLInterface.VendorID AndAlso productID = HIDDLLInterface.ProductID, Handle, 0)
    End Function

    Public Function hidGetVendorID(hidHandle As Integer) As Integer
        Return If(hidHandle = Handle, VendorID, 0)
    End Function

    Public Function hidGetProductID(hidHandle As Integer) As Integer
        Return If(hidHandle = Handle, ProductID, 0)
    End Function

    Public Sub hidSetReadNotify(hidHandle As Integer, value As Boolean)
        notify = value
        If notify Then
            For waiting = 1 To replies.Count
                form.BeginInvoke(New MethodInvoker(Sub() form.OnRead(Handle)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hands the oldest waiting reply to the 65-byte report that starts at buffer.
    ''' </summary>
    Public Function hidRead(hidHandle As Integer, ByRef buffer As Byte) As Boolean
        If replies.Count = 0 Then Return False
        Dim report = replies.Dequeue()
        Unsafe.CopyBlock(buffer, report(0), 65)
        Return True
    End Function

    ''' <summary>
    ''' Takes the 65-byte report that starts at buffer: byte 1 is the command, and the recorder's
    ''' reply to it is queued.
    ''' </summary>
    Public Function hidWriteEx(vendorID As Integer, productID As Integer, ByRef buffer As Byte) As Boolean
        If hidGetHandle(vendorID, productID) = 0 Then Return False
        Dim report(64) As Byte
        Unsafe.CopyBlock(report(0), buffer, 65)
        Dim reply(63) As Byte
        If report(1) = 255 Then
            If nextReply < stream.Count Then reply = stream(nextReply)
            If nextReply < stream.Count - 1 OrElse Not repeatLast Then nextReply += 1
        Else
            Dim image = ReadImage()
            stream = New List(Of Byte())
            nextReply = 0
            repeatLast = False
            Select Case report(1)
                Case 200
                    reply = Text(image("INFO")(0))
                Case 250
                    reply = Text(image("SETTINGS")(0))
                    stream.Add(Text(image("CALIBRATION")(0)))
                Case 210
                    reply = Hex(image("PAGE")(0))
                    stream.AddRange(image("SIGNATURE").Concat(image("MEMORY")).Select(AddressOf Hex))
                    repeatLast = True
                Case 190
                    Dim page = Hex(image("PAGE")(0))
                    Array.Copy(page, 22, reply, 0, 4)
                    reply(4) = page(28)
                    Array.Copy(page, 26, reply, 5, 2)
                    stream.AddRange(image("SIGNATURE").Select(AddressOf Hex))
            End Select
        End If
        Dim answer(64) As Byte
        Array.Copy(reply, 0, answer, 1, 64)
        replies.Enqueue(answer)
        If notify Then form.BeginInvoke(New MethodInvoker(Sub() form.OnRead(Handle)))
        Return True
    End Function

    ''' <summary>
    ''' The image: one item a line, "INFO", "SETTINGS" or "CALIBRATION" and a text, or "PAGE",
    ''' "SIGNATURE" (two lines) or "MEMORY" (a line a page) and 128 hex digits; blank lines and
    ''' lines starting with # are skipped. An item the image lacks reads as one empty entry.
    ''' </summary>
    Private Function ReadImage() As Dictionary(Of String, List(Of String))
        Dim image As New Dictionary(Of String, List(Of String))
        For Each key In {"INFO", "SETTINGS", "CALIBRATION", "PAGE", "SIGNATURE", "MEMORY"}
            image(key) = New List(Of String)
        Next
        For Each line In File.ReadAllLines(Environment.GetEnvironmentVariable("MAV_DEVICE"))
            line = line.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim parts = line.Split(New Char() {" "c}, 2)
            image(parts(0)).Add(If(parts.Length > 1, parts(1).Trim(), ""))
        Next
        For Each item In image.Values
            If item.Count = 0 Then item.Add("")
        Next
        Return image
    End Function

    Private Function Text(value As String) As Byte()
        Dim bytes(63) As Byte
        System.Text.Encoding.ASCII.GetBytes(value, 0, value.Length, bytes, 0)
        Return bytes
    End Function

    Private Function Hex(digits As String) As Byte()
        Dim bytes(63) As Byte
        For i = 0 To Math.Min(digits.Length \ 2, 64) - 1
            bytes(i) = Convert.ToByte(digits.Substring(2 * i, 2), 16)
        Next
        Return bytes
    End Function
End Module
