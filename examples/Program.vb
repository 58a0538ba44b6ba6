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
            Case Else
                Console.WriteLine("usage: Examples.exe inputform|optiondata")
        End Select
    End Sub
End Module
