''' <summary>
''' Short examples of the library parts, one picked by the first word on the command line.
''' </summary>
Module Program
    <STAThread()>
    Sub Main(ByVal args() As String)
        Select Case If(args.Length > 0, args(0), "")
            Case "inputform"
                ' 011: the one-line input dialog.
                Dim f As New valmeVia.InputForm
                Dim result As DialogResult = f.ShowDialog("値を入力してください", "入力", "10")
                Console.WriteLine("result=" & result.ToString & " value=" & f.InputValue)
            Case "optiondata"
                ' 016: training options loaded from text and shown.
                Dim o As New bd_linreg_list.OptionData
                o.load_nkey_from_str("4")
                o.load_epoch_max_from_str("20")
                o.load_scaling_flag_from_str("False")
                o.show()
            Case "script"
                ' 002: a host script's part: a slot with two sheets, closed with the mode given
                ' (showDialog, show or run), or a script dialog (scriptGUI).
                Dim server As New ScriptCom.ScriptCom.ScriptComServer
                Dim launch = Function(op As String, objName As String, idx As Integer, p0 As String, p1 As String, p2 As String) _
                    server.launch(op, objName, idx, p0, p1, p2, "", "", "", "", "", "", "")
                If args(1) = "scriptGUI" Then
                    Console.WriteLine("answer=" & launch("scriptGUI", "Stubs.ScriptDialog", 0, "スクリプト", "", ""))
                Else
                    Dim slot As Integer = launch("LoadViewer", "ビューア", 0, "", "", "")
                    launch("AddSheetToViewer", "Stubs.SheetViewer", slot, "sheet1", "", "")
                    launch("AddSheetToViewer", "Stubs.SheetViewer", slot, "sheet2", "", "")
                    Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "viewer.xml")
                    Console.WriteLine("slot " & slot & " saved to " & file)
                    launch("AddSheetToViewer", args(1), slot, "", file, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ScriptComExe.exe"))
                End If
            Case "datapartitioning"
                ' 004: the row-selection dialog with its grid, buttons and pop-up menu.
                Call New prjDataPartitioning.frmMain().ShowDialog()
            Case "charttitle"
                ' 006: a chart title with a two-line caption, redrawn horizontal, then vertical.
                Dim title As New SeltaRo.ResultView.ChartTitle
                Dim label As New Nevron.Chart.NLabel
                title.caption = "売上\n2024"
                title.nevronLabel = label
                title.Redraw()
                printLabel("horizontal", label)
                title.isHorizontal = False
                title.caption = title.caption
                title.Redraw()
                printLabel("vertical", label)
                Dim f As New Form With {.Text = "ColorPropertyPage", .ClientSize = New Size(504, 352)}
                f.Controls.Add(New SeltaRo.ResultView.ColorPropertyPage)
                f.ShowDialog()
            Case Else
                Console.WriteLine("usage: Examples.exe inputform|optiondata|datapartitioning|charttitle|script showDialog|show|run|scriptGUI")
        End Select
    End Sub

    Private Sub printLabel(ByVal name As String, ByVal label As Nevron.Chart.NLabel)
        Console.WriteLine(name & ": text=" & label.Text.Replace(vbNewLine, "|") & " margins=" & label.HorizontalMargin & "," & label.VerticalMargin &
            " align=" & label.TextProps.HorzAlign.ToString & "," & label.TextProps.VertAlign.ToString & " orientation=" & label.TextProps.Orientation)
    End Sub
End Module
