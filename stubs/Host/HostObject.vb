' Plain stand-in for the data-mining host program (not rebuilt): the host object that it hands
' its plug-ins, with the members they call. Each call is printed, with its arguments and answer.
Imports System.IO

Public Class HostObject
    Public systemRoot As String
    Public systemUserRoot As String
    Public systemCmd As String
    Public systemIcon As String
    Public systemTemp As String
    Public systemDummyData As String
    Public memory_size As Integer = 256
    Public vmsfmt As String = "%g"
    Public m_ifoFile As String = ""
    Public myCaptionName As String = "plug-in"

    ''' <summary>The input table files.</summary>
    Public ReadOnly InputFiles As String()
    ''' <summary>The icon's info store, key to value.</summary>
    Public ReadOnly Info As New Dictionary(Of String, String)
    ''' <summary>Every call the plug-in made, as printed.</summary>
    Public ReadOnly Calls As New List(Of String)

    ''' <summary>
    ''' The system folders in a fresh work folder; systemCmd holds the data viewer stand-in.
    ''' </summary>
    Public Sub New(ByVal inputFiles As String())
        Me.InputFiles = inputFiles
        systemRoot = Path.Combine(Path.GetTempPath(), "host_" & Guid.NewGuid().ToString("N"))
        systemUserRoot = Path.Combine(systemRoot, "user")
        systemCmd = Path.Combine(systemRoot, "cmd")
        systemIcon = Path.Combine(systemRoot, "icon")
        systemTemp = Path.Combine(systemRoot, "temp")
        systemDummyData = Path.Combine(systemRoot, "dummydata")
        For Each folder As String In {systemUserRoot, systemIcon, systemTemp, systemDummyData, Path.Combine(systemCmd, "dataViewer")}
            Directory.CreateDirectory(folder)
        Next
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "vs2.exe"), Path.Combine(systemCmd, "dataViewer", "vs2.exe"))
    End Sub

    Private Shared Function show(ByVal value As Object) As String
        If TypeOf value Is Array Then
            Return "{" & String.Join(", ", CType(value, Array).Cast(Of Object).Select(Function(v) show(v))) & "}"
        End If
        Return If(value Is Nothing, "Nothing", value.ToString)
    End Function

    Protected Function Log(ByVal answer As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim line As String = name & "(" & String.Join(", ", args.Select(Function(a) show(a))) & ") -> " & show(answer)
        Calls.Add(line)
        Console.WriteLine(line)
        Return answer
    End Function

    Public Sub setIOInfo(ByVal nInput As Integer, ByVal inputName() As String, ByVal inputChangeable As Boolean, ByVal nOutput As Integer, ByVal outputName() As String, ByVal outputChangeable As Boolean, ByVal iconImageName As String, ByVal helpContext As String)
        Log(Nothing, "setIOInfo", nInput, inputName, inputChangeable, nOutput, outputName, outputChangeable, iconImageName, helpContext)
    End Sub

    Public Sub setIOInfo_v2(ByVal nInput As Integer, ByVal inputName() As String, ByVal inputChangeable As Boolean, ByVal nOutput As Integer, ByVal outputName() As String, ByVal outputChangeable As Boolean, ByVal iconImageName As String, ByVal helpContext As String, ByVal helpFile As String)
        Log(Nothing, "setIOInfo_v2", nInput, inputName, inputChangeable, nOutput, outputName, outputChangeable, iconImageName, helpContext, helpFile)
    End Sub

    ''' <summary>
    ''' Input table i's header (its file's first line, tab-separated) and each column's format:
    ''' 0 where every value is a number, else 1.
    ''' </summary>
    Public Sub getInputHeader(ByVal i As Integer, ByRef header() As String, ByRef format() As Integer)
        Dim rows = File.ReadAllLines(InputFiles(i)).Select(Function(l) l.Split(ControlChars.Tab)).ToArray()
        header = rows(0)
        format = Enumerable.Range(0, rows(0).Length).Select(Function(c) If(rows.Skip(1).All(Function(r) Double.TryParse(r(c), 0.0)), 0, 1)).ToArray()
        Log(Nothing, "getInputHeader", i, header, format)
    End Sub

    ''' <summary>
    ''' The key of the icon feeding input i: this host numbers its own icon 1, those feeding it
    ''' from 2.
    ''' </summary>
    Public Function getInputIconKey(ByVal i As Integer) As Integer
        Return Log(i + 2, "getInputIconKey", i)
    End Function

    ''' <summary>
    ''' The info file of the icon feeding input i: its file with the extension .ifo.
    ''' </summary>
    Public Function getInputIfoFile(ByVal i As Integer) As String
        Return Log(Path.ChangeExtension(InputFiles(i), ".ifo"), "getInputIfoFile", i)
    End Function

    ''' <summary>
    ''' A key=value line of the info file of the icon feeding input i.
    ''' </summary>
    Public Function readInputInfoMsg(ByVal i As Integer, ByVal key As String, ByRef value As String) As Boolean
        Dim ifoFile As String = Path.ChangeExtension(InputFiles(i), ".ifo")
        Dim line As String = If(File.Exists(ifoFile), File.ReadAllLines(ifoFile).FirstOrDefault(Function(l) l.StartsWith(key & "=")), Nothing)
        If line IsNot Nothing Then value = line.Substring(key.Length + 1)
        Return Log(line IsNot Nothing, "readInputInfoMsg", i, key, value)
    End Function

    Public Function getInputVdtFile(ByVal i As Integer) As String
        Return Log(If(i < InputFiles.Length, InputFiles(i), ""), "getInputVdtFile", i)
    End Function

    Public Function getMyIconKey() As Short
        Return Log(1S, "getMyIconKey")
    End Function

    Public Function getMyRealInputTableNum(ByVal iconKey As Short) As Integer
        Return Log(InputFiles.Length, "getMyRealInputTableNum", iconKey)
    End Function

    ''' <summary>
    ''' The name of input table i (from 1): its file's name without the extension.
    ''' </summary>
    Public Function getMyInputTableName(ByVal iconKey As Short, ByVal i As Integer) As String
        Return Log(Path.GetFileNameWithoutExtension(InputFiles(i - 1)), "getMyInputTableName", iconKey, i)
    End Function

    Public Sub doAddonChangeInput(ByVal iconKey As Short, ByVal n As Short, ByVal names() As String)
        Log(Nothing, "doAddonChangeInput", iconKey, n, names)
    End Sub

    Public Sub doAddonChangeOutput(ByVal iconKey As Short, ByVal n As Short, ByVal names() As String)
        Log(Nothing, "doAddonChangeOutput", iconKey, n, names)
    End Sub

    Public Function readInfoMsg(ByVal key As String, ByRef value As String) As Boolean
        Dim found As Boolean = Info.TryGetValue(key, value)
        Return Log(found, "readInfoMsg", key, value)
    End Function

    Public Sub writeInfoMsg(ByVal key As String, ByVal value As String)
        Info(key) = value
        Log(Nothing, "writeInfoMsg", key, value)
    End Sub

    ''' <summary>
    ''' Closes the info with its closing key=value lines, then prints the store.
    ''' </summary>
    Public Sub writeInfoMsgClose(ByVal idx As Integer, ByVal lines() As String)
        For Each line As String In lines.Where(Function(l) l IsNot Nothing AndAlso l.Contains("="))
            Info(line.Substring(0, line.IndexOf("="))) = line.Substring(line.IndexOf("=") + 1)
        Next
        Log(Nothing, "writeInfoMsgClose", idx, lines)
        Console.WriteLine("info: " & String.Join("; ", Info.Select(Function(kv) kv.Key & "=" & kv.Value)))
    End Sub

    ''' <summary>
    ''' The script engine is not rebuilt: the script is printed, and one that isn't empty passes.
    ''' </summary>
    Public Overridable Function runScript(ByVal script As String) As Boolean
        Return Log(Not String.IsNullOrEmpty(script), "runScript", script)
    End Function

    Public Sub printMsgToVMS(ByVal msg As String)
        Log(Nothing, "printMsgToVMS", msg)
    End Sub
End Class
