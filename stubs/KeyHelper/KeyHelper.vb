' Stand-in for the key helpers rotations\xcmd.exe, ycmd.exe, zcmd.exe, ccmd.exe, control.exe and shift.exe,
' which press a key in the Google Earth window. Copied under those six names into rotations\, it reads the
' files of the name it was started as (<name>_hdl.txt the window title, <name>_cmd.txt the key code and
' <name>_val.txt the value, where present) and, instead of pressing the key, appends the key press it would
' send as one line to rotations\keys.log.
Module KeyHelper
    Sub Main()
        Dim exe As String = Reflection.Assembly.GetEntryAssembly().Location
        Dim folder As String = Path.GetDirectoryName(exe)
        Dim name As String = Path.GetFileNameWithoutExtension(exe)
        Dim line As String = name & " window """ & Read(folder, name & "_hdl.txt") & """"
        If File.Exists(Path.Combine(folder, name & "_cmd.txt")) Then line &= " key " & Read(folder, name & "_cmd.txt")
        If File.Exists(Path.Combine(folder, name & "_val.txt")) Then line &= " value " & Read(folder, name & "_val.txt")
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(line & Environment.NewLine)
        Using log As New FileStream(Path.Combine(folder, "keys.log"), FileMode.OpenOrCreate, FileAccess.Write, FileShare.ReadWrite)
            ' Helpers started together take turns, so that no line overwrites another
            Do
                Try
                    log.Lock(0, 1)
                    Exit Do
                Catch ex As IOException
                    Threading.Thread.Sleep(10)
                End Try
            Loop
            log.Seek(0, SeekOrigin.End)
            log.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    Private Function Read(folder As String, fileName As String) As String
        Return File.ReadAllText(Path.Combine(folder, fileName)).Trim()
    End Function
End Module
