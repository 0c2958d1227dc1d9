Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own main form as its users do: the form's default instance, shown on a
''' thread of its own, its buttons and boxes, and the modal dialogs it opens, which a timer on that
''' thread answers. Each test runs in a new working folder.
''' </summary>
Module Driver

    ''' <summary>What the modal dialogs said, in order: "StartupDialog", a message box's text, a file dialog's title.</summary>
    Public ReadOnly Answered As New List(Of String)
    ''' <summary>The file the next file dialog opens, and the button message boxes get.</summary>
    Public FileToOpen As String
    Public Reply As String
    ''' <summary>The stand-in shell's xdg-open here writes each path it gets to this file.</summary>
    Public ReadOnly Opened As String = Path.Combine(NewFolder(), "opened.txt")

    Private WithEvents Answerer As Timer

    Sub New()
        Dim tool = Path.Combine(Path.GetDirectoryName(Opened), "xdg-open")
        File.WriteAllText(tool, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Opened & """" & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & tool).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(tool) & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "garvevel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Opens the main form as the program does, runs test on it, then closes it, as its user would.
    ''' </summary>
    Public Sub Run(test As Action(Of GARVEVEL_APP))
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim ui As New Threading.Thread(
            Sub()
                Answered.Clear()
                Reply = "OK"
                FileToOpen = Nothing
                Environment.SetEnvironmentVariable("MAV_DEVICE", Nothing)
                Directory.SetCurrentDirectory(NewFolder())
                Answerer = New Timer With {.Interval = 50, .Enabled = True}
                Dim form = Global.GARVEVEL.My.MyProject.Forms.GARVEVEL_APP
                Try
                    form.Show()
                    test(form)
                Catch ex As Exception
                    failure = ExceptionDispatchInfo.Capture(ex)
                Finally
                    If Not form.IsDisposed Then form.Close()
                    Answerer.Dispose()
                End Try
            End Sub)
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
        ui.Join()
        failure?.Throw()
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal).ToList()
            Dim buttons = box.Controls.OfType(Of Button)()
            If TypeOf box Is StartupDialog Then
                Answered.Add("StartupDialog")
                box.AcceptButton.PerformClick()
            ElseIf box.Controls.OfType(Of ComboBox)().Any() Then
                Answered.Add(box.Text)
                box.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = FileToOpen
                buttons.First(Function(b) b.Text = "Open").PerformClick()
            Else
                Answered.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                buttons.First(Function(b) b.Text = Reply).PerformClick()
            End If
        Next
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then Throw New TimeoutException("waited " & seconds & " s in vain")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Plugs in a recorder: writes its image (see stubs/HIDDLLInterface.vb) and waits until the form
    ''' has read its settings.
    ''' </summary>
    Public Sub Plug(form As GARVEVEL_APP, ParamArray image() As String)
        Dim device = Path.Combine(Directory.GetCurrentDirectory(), "MAV.txt")
        File.WriteAllLines(device, image)
        Environment.SetEnvironmentVariable("MAV_DEVICE", device)
        WaitFor(Function() form.Label_Status1.Text = "READ DONE")
    End Sub

    ''' <summary>64 bytes in hex: Short, UShort and Integer little-endian, Byte as it is, String in ASCII.</summary>
    Public Function Bytes(ParamArray values() As Object) As String
        Dim all As New List(Of Byte)
        For Each value In values
            If TypeOf value Is String Then
                all.AddRange(Text.Encoding.ASCII.GetBytes(CStr(value)))
            ElseIf TypeOf value Is Byte Then
                all.Add(CByte(value))
            ElseIf TypeOf value Is Byte() Then
                all.AddRange(DirectCast(value, Byte()))
            Else
                all.AddRange(CType(GetType(BitConverter).GetMethod("GetBytes", {value.GetType()}).Invoke(Nothing, {value}), Byte()))
            End If
        Next
        all.AddRange(New Byte(63 - all.Count) {})
        Return BitConverter.ToString(all.ToArray()).Replace("-", "")
    End Function

    ''' <summary>Waits until the stand-in shell has been asked to open the file or folder.</summary>
    Public Sub AssertOpened(file As String)
        WaitFor(Function() IO.File.Exists(Opened) AndAlso IO.File.ReadAllLines(Opened).Last() = Path.GetFullPath(file), 10)
    End Sub

    ''' <summary>A saved file's data rows, split into fields.</summary>
    Public Function Rows(file As String) As String()()
        Return IO.File.ReadAllLines(file).Where(Function(l) l <> "" AndAlso Not "'%".Contains(l(0))).Select(Function(l) l.Split(";"c)).ToArray()
    End Function
End Module
