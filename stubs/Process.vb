' Stand-in for the Windows shell behind Process.Start: the program opens the file it wrote, or a
' folder through explorer.exe, and here both go to xdg-open (Debian's xdg-utils) instead.
Public Class Process

    Public Shared Function Start(fileName As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & fileName.Replace("\", "/") & """") With {.UseShellExecute = False})
    End Function

    ''' <summary>
    ''' The program calls this only as Start("explorer.exe", folder): the folder is what opens.
    ''' </summary>
    Public Shared Function Start(fileName As String, arguments As String) As System.Diagnostics.Process
        Return Start(arguments)
    End Function
End Class
