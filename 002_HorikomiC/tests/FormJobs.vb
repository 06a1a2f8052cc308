''' <summary>
''' What the machining forms' tests share: the window a click opens, read and closed.
''' </summary>
Public Module FormJobs

    ''' <summary>Clicks the button; the first visible T it opens is read and closed.</summary>
    Public Function Shown(Of T As Form, R)(button As Button, read As Func(Of T, R)) As R
        Dim result As R, done As Boolean = False
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As T In Application.OpenForms.OfType(Of T)().ToList()
                                    If f.Visible AndAlso Not done Then
                                        done = True
                                        result = read(f)
                                        f.Close()
                                    End If
                                Next
                            End Sub
        tm.Start()
        button.PerformClick()
        tm.Dispose()
        Assert.True(done, button.Name & " opened no " & GetType(T).Name)
        Return result
    End Function

    ''' <summary>How many pixels of the picture have the colour c.</summary>
    Public Function Pixels(pb As PictureBox, c As Color) As Integer
        Using bmp As New Bitmap(pb.Width, pb.Height)
            pb.DrawToBitmap(bmp, New Rectangle(0, 0, pb.Width, pb.Height))
            Dim n As Integer = 0
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y).ToArgb() = c.ToArgb() Then n += 1
                Next
            Next
            Return n
        End Using
    End Function

    ''' <summary>
    ''' Makes UseEditor a script that writes the path it is given into the returned log file.
    ''' </summary>
    Public Function EditorLog(dir As String) As String
        Dim script As String = Path.Combine(dir, "editor.sh"), log As String = Path.Combine(dir, "editor.log")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & log & """" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        CommonModule.UseEditor = script
        Return log
    End Function

    ''' <summary>The path the editor was given, once it has written it.</summary>
    Public Function Edited(log As String) As String
        For i As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllText(log) <> "" Then Return File.ReadAllText(log).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Module
