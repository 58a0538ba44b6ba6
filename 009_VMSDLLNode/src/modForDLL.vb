' Builds a temporary file path and forwards a DLL function call to a server window as
' newline-separated text. The caller fills a dllRealArg with the function name, DLL path and
' argument counts, and supplies the argument arrays and the status, answer and stop file paths.
' callToDll writes these into one string and passes it to clsStart.serverHwnd through
' SendMessageA.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module modForDLL
    Public dllRealArgs As dllRealArg
    Public resultPointer As Integer


    ''' <summary>
    ''' Describes one call. The three Len counts tell callToDll how many leading elements of the
    ''' Short, Double and Integer arrays to write.
    ''' </summary>
    Public Structure dllRealArg
        Dim funName As String
        Dim dllPath As String
        Dim argIntLen As Short
        Dim argDblLen As Short
        Dim argLngLen As Short
        Dim strArg1 As String
        Dim strArg2 As String
    End Structure


    Private Declare Function SendMessageAny Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    Private Declare Function GetTempFileName Lib "kernel32" Alias "GetTempFileNameA" (ByVal lpszPath As String, ByVal lpPrefixString As String, ByVal wUnique As Integer, ByVal lpTempFileName As String) As Integer
    Public Declare Function vmsDynLoadDll Lib "vmsDynLoad.dll" (ByRef lps As dllRealArg, ByRef intArgs As Short, ByRef dblArgs As Double, ByRef lngArgs As Integer, ByVal strArg1 As String, ByVal strArg2 As String, ByVal statusFileName As String, ByVal resultFileName As String, ByVal stopFileName As String, ByVal pubArea As String, ByVal printlntoHm As Integer, ByVal memorySize As Integer) As Integer

    Public Function getATempFileName(ByVal clsStart As vmsNodeRun) As String
        Dim tempFileName As String
        ' The API writes the path into the caller's string, so the buffer is filled with 2048
        ' spaces in advance.
        tempFileName = Space(16 * 128)
        getATempFileName = clsStart.systemTemp
        Call GetTempFileName(getATempFileName, 0, 0, tempFileName)
        ' Keeps only the text before the first null character. This relies on the API having
        ' written a terminated path into the buffer.
        tempFileName = Mid(tempFileName, 1, InStr(tempFileName, Chr(0)) - 1)
        getATempFileName = tempFileName
    End Function


    Public Sub printlntohome()

    End Sub

    Public Function callToDll(ByVal clsStart As vmsNodeRun, ByRef lrps As dllRealArg, ByRef intArgs() As Short, ByRef dblArgs() As Double, ByRef lngArgs() As Integer, ByRef strArg1 As String, ByRef strArg2 As String, ByRef statusFile As String, ByRef ansFile As String, ByRef stopFile As String, Optional ByRef isDirectedCalled As Boolean = False, Optional ByRef resultAnsFile As String = "") As Integer
        Dim message As String
        Dim i As Integer
        ' The directed form puts resultAnsFile on its own line after the header, so every later
        ' line moves down by one.
        If (isDirectedCalled) Then
            message = "SendMessageDirected" + vbNewLine + resultAnsFile + vbNewLine
        Else
            message = "SendMessage" + vbNewLine
        End If

        message = message + lrps.funName + vbNewLine
        message = message + lrps.dllPath + vbNewLine

        ' Elements are joined with commas, and only the last one ends the line. For example,
        ' argIntLen 3 with 4, 5, 6 gives "4,5,6". A count of 0 writes no line for that group.
        For i = 0 To lrps.argIntLen - 1
            If i = lrps.argIntLen - 1 Then
                message = message + CStr(intArgs(i)) + vbNewLine
            Else
                message = message + CStr(intArgs(i)) + ","
            End If

        Next
        For i = 0 To lrps.argDblLen - 1
            If i = lrps.argDblLen - 1 Then
                message = message + CStr(dblArgs(i)) + vbNewLine
            Else
                message = message + CStr(dblArgs(i)) + ","
            End If

        Next

        For i = 0 To lrps.argLngLen - 1
            If i = lrps.argLngLen - 1 Then
                message = message + CStr(lngArgs(i)) + vbNewLine
            Else
                message = message + CStr(lngArgs(i)) + ","
            End If
        Next

        message = message + strArg1 + vbNewLine + strArg2 + vbNewLine
        message = message + statusFile + vbNewLine
        message = message + ansFile + vbNewLine
        message = message + stopFile + vbNewLine
        ' The memory size is the last field and has no trailing newline.
        message = message + CStr(clsStart.max_work_memory_size)

        SendMessageAny(clsStart.serverHwnd, 12, 0, message)
    End Function

End Module
