''' <summary>
''' Writes a script that reads a binary file list, loads its Base, String and Range info, and packs
''' the output file paths and explanatory-variable settings into optTable. The script then calls
''' data_stream_proc and reads resultFile back. Every path is written verbatim between double quotes
''' into script assignments.
''' </summary>
Module modCommon
    Public m_paramFormCancelIsPushed As Boolean
    '============================================
    ' スクリプトファイルを作成
    Public Sub makeScriptFile(ByVal scriptFile As String, ByVal tablePath As String, ByVal exePath As String, _
                ByVal opt As optInfo, ByVal resultFile As String, ByVal modFile As String, _
                ByVal msgFile As String, ByVal statusFile As String)
        Dim i As Integer
        Dim expVarStr As String ' 説明変数の位置のリスト
        Dim expTypeStr As String ' 説明変数のタイプのリスト
        Dim fno As Short

        ' FreeFile supplies an unused file number, and FileClose at the end releases it.
        fno = FreeFile()
        FileOpen(fno, scriptFile, OpenMode.Output)
        ' ファイルリストを読み込む
        PrintLine(fno, "filename=""" & tablePath & """;")
        PrintLine(fno, "fileList=read_binary(filename);")
        PrintLine(fno, "exePath=cbind(""" & exePath & """);")
        ' ファイル情報を読み込む
        PrintLine(fno, "infoBase = read_vdt_info_bd(fileList, ""Base"");")
        PrintLine(fno, "infoString = read_vdt_info_bd(fileList, ""String"");")
        PrintLine(fno, "infoRange = read_vdt_info_bd(fileList, ""Range"");")
        ' オプション指定を作成
        PrintLine(fno, "resultFile=""" & resultFile & """;")
        PrintLine(fno, "modFile=""" & modFile & """;")
        PrintLine(fno, "msgFile=""" & msgFile & """;")
        PrintLine(fno, "statusFile=""" & statusFile & """;")

        ' 説明変数の位置のリストを作成
        expVarStr = ""
        ' The positions are joined with commas. Str prefixes non-negative numbers with a space, so
        ' positions 2 and 5 become " 2, 5".
        For i = 0 To UBound(opt.m_expVarPos)
            If (i = 0) Then
                expVarStr = Str(opt.m_expVarPos(i))
            Else
                expVarStr = expVarStr & "," & Str(opt.m_expVarPos(i))
            End If
        Next i
        ' 説明変数のタイプのリストを作成．説明変数は1続き
        expTypeStr = ""
        ' The types are joined the same way, one entry per element of m_actualType.
        For i = 0 To UBound(opt.m_actualType)
            If (i = 0) Then
                expTypeStr = Str(opt.m_actualType(i))
            Else
                expTypeStr = expTypeStr & "," & Str(opt.m_actualType(i))
            End If
        Next i

        ' optTable takes the columns in this order: position list, resultFile, modFile, msgFile,
        ' statusFile, then the type list.
        PrintLine(fno, _
       "optTable=cbind(""" & expVarStr & """,resultFile,modFile,msgFile,statusFile,""" & expTypeStr & """);")
        ' コマンドを実行
        PrintLine(fno, "ret = data_stream_proc(fileList, exePath, infoBase, infoString, infoRange, optTable);")
        ' The result is read from the same resultFile path that was passed to data_stream_proc
        ' inside optTable.
        PrintLine(fno, "result = read_binary(resultFile);")
        FileClose(fno)


    End Sub


End Module
