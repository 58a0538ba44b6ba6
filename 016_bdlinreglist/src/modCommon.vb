' Writes a script that reads the binary file list named by tablePath, shuffles it, and loads its
' Base, String and Range info. The script then passes all of this, with an option table, to
' data_stream_proc and reads the result and model files back. Every path is written inside double
' quotes and every statement ends with a semicolon. FileOpen in Output mode replaces any script
' file already at scriptFile.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module modCommon
    Public m_paramFormCancelIsPushed As Boolean

    Sub makeScriptFile(ByVal scriptFile As String, ByVal tablePath As String, ByVal exePath As String, ByVal optdata As bd_linreg_list.OptionData, ByVal resultFile As String, ByVal modelFile As String, ByVal msgFile As String, ByVal modelVdtFile As String, ByVal statusFile As String, ByVal actualTypes() As Integer)
        Dim fileNo As Short
        Dim i As Integer
        Dim scalingFlagStr, tuningFlagStr As String
        Dim argCountStr As String
        fileNo = FreeFile()
        FileOpen(fileNo, scriptFile, OpenMode.Output)
        PrintLine(fileNo, "filename=" & Chr(34) & tablePath & Chr(34) & ";")
        PrintLine(fileNo, "fileList=read_binary(filename);")
        PrintLine(fileNo, "nFile = nrow(fileList);")
        PrintLine(fileNo, "fileList = shuffle(fileList);")
        PrintLine(fileNo, "exePath=cbind(" & Chr(34) & exePath & Chr(34) & ");")
        PrintLine(fileNo, "infoBase = read_vdt_info_bd(fileList, " & Chr(34) & "Base" & Chr(34) & ");")
        PrintLine(fileNo, "infoString = read_vdt_info_bd(fileList, " & Chr(34) & "String" & Chr(34) & ");")
        PrintLine(fileNo, "infoRange = read_vdt_info_bd(fileList, " & Chr(34) & "Range" & Chr(34) & ");")
        PrintLine(fileNo, "resultFile=" & Chr(34) & resultFile & Chr(34) & ";")
        PrintLine(fileNo, "modelFile=" & Chr(34) & modelFile & Chr(34) & ";")
        PrintLine(fileNo, "msgFile=" & Chr(34) & msgFile & Chr(34) & ";")
        PrintLine(fileNo, "modelVdtFile=" & Chr(34) & modelVdtFile & Chr(34) & ";")
        PrintLine(fileNo, "statusFile=" & Chr(34) & statusFile & Chr(34) & ";")
        argCountStr = ""

        ' The script receives the flags as 1 or 0, not as True or False.
        If optdata.get_scaling_flag = True Then
            scalingFlagStr = "1"
        Else
            scalingFlagStr = "0"
        End If

        If optdata.get_tuning_flag = True Then
            tuningFlagStr = "1"
        Else
            tuningFlagStr = "0"
        End If
        argCountStr = ""
        ' Joins actualTypes with commas; Str keeps a leading space on non-negative values, so {2,
        ' 0, 1} gives " 2, 0, 1". An empty array has UBound -1, so the loop is skipped and the
        ' string stays empty.
        For i = 0 To UBound(actualTypes)
            If i = 0 Then
                argCountStr = Str(actualTypes(i))
            Else
                argCountStr = argCountStr + "," & Str(actualTypes(i))
            End If
        Next
        ' optTable is positional: the four column positions, then the file variables in the order
        ' result, model, modelVdt, msg, status, which differs from the order they were assigned
        ' above. After those come epoch_max, the two flags, the quoted type list and nFile. Every
        ' variable it names must already be defined earlier in the script.
        PrintLine(fileNo, "optTable=cbind(" & optdata.get_id_pos_str + "," & optdata.get_target_pos_str + "," & optdata.get_key_pos_str + "," & optdata.get_value_pos_str + ",resultFile,modelFile,modelVdtFile,msgFile,statusFile," & Str(optdata.get_epoch_max) & "," & scalingFlagStr & "," & tuningFlagStr & "," & Chr(34) & argCountStr & Chr(34) & ",nFile);")
        PrintLine(fileNo, "ret = data_stream_proc(fileList, exePath, infoBase, infoString, infoRange, optTable);")
        ' The result and model files are read only after data_stream_proc has run.
        PrintLine(fileNo, "result = read_binary(resultFile);")
        PrintLine(fileNo, "model = read_binary(modelVdtFile);")
        ' Closing frees the file number taken from FreeFile and writes out any buffered lines.
        FileClose(fileNo)
    End Sub
End Module
