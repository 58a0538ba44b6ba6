' Plain stand-in for the host's data viewer, dataViewer/vs2.exe (another program, not rebuilt):
' `vs2.exe <info file> [nogui]`. It reads the key=value lines of the info file, shows them unless
' told nogui, then writes beside the info file the final script, which reads the input table
' into the outputs (none without an input table), and lastcommand.txt: the info's lines and the
' caller.
Imports System.IO

Module Viewer
    Sub Main(ByVal args() As String)
        Dim infoFile As String = args(0)
        Dim lines() As String = File.ReadAllLines(infoFile)
        If Not args.Contains("nogui") Then
            Dim f As New Form With {.Text = "vs2", .Size = New Size(600, 400)}
            f.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .Text = String.Join(vbCrLf, lines)})
            f.Controls.Add(New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK})
            f.ShowDialog()
        End If
        Dim input As String = lines.Where(Function(l) l.StartsWith("input_vdt_file=")).Select(Function(l) l.Substring(15)).FirstOrDefault()
        Dim script As String = ""
        If Not String.IsNullOrEmpty(input) Then
            script = "result = read_vdt(""" & input & """);" & vbLf & "data = result;" & vbLf
        End If
        Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(infoFile))
        File.WriteAllText(Path.Combine(folder, "finalscript.txt"), script)
        File.WriteAllLines(Path.Combine(folder, "lastcommand.txt"), lines.Concat({"Caller=vs2"}))
    End Sub
End Module
