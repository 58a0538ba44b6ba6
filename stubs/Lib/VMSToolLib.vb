' Stand-in for the VMSToolLib library that plug-in 003 calls (not available here): the members
' clsStart uses, written from its calls. It does the work: the host's folders checked, the tool's
' folders made, the parameters written to VMSToolInfo.txt, the viewer run and waited for, and the
' final script read from where the viewer wrote it.
Imports System.IO

Namespace VMSToolLib.Sys
    Public Class VMSToolSystem
        Private Shared s_system As VMSToolSystem

        Public VMSSystemRoot As String
        Public VMSSystemUserRoot As String
        Public VMSSystemCmd As String
        Public VMSSystemIcon As String
        Public VMSSystemTemp As String
        Public VMSSystemDummyData As String
        Public VMSMaxWorkMemory As String
        Public VMSNumberPrtFormat As String
        Public VMSToolIfoFile As String
        Public VMSToolInputVdtFile As String
        Public VMSToolVisualDataFile As String
        Public VMSToolParentPID As String
        ''' <summary>The tool library's folder, under the host's command folder.</summary>
        Public VMSToolLib As String
        ''' <summary>Where VMSToolInfo.txt, the final script and lastcommand.txt are kept.</summary>
        Public VMSToolInfoDirectory As String

        Public Shared Function GetVMSToolSystem() As VMSToolSystem
            If s_system Is Nothing Then s_system = New VMSToolSystem
            Return s_system
        End Function

        ''' <summary>
        ''' Sets the tool's folders from the host's; False when a host folder is missing.
        ''' </summary>
        Public Function SetupDefaultVMSCOM() As Boolean
            For Each folder As String In {VMSSystemRoot, VMSSystemUserRoot, VMSSystemCmd, VMSSystemTemp}
                If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return False
            Next
            VMSToolLib = Path.Combine(VMSSystemCmd, "VMSToolLib")
            VMSToolInfoDirectory = Path.Combine(VMSSystemUserRoot, "VMSTool")
            Return True
        End Function

        ''' <summary>
        ''' Makes the tool's folders and writes the parameters, one key=value a line, to
        ''' VMSToolInfo.txt; False when that fails.
        ''' </summary>
        Public Function SaveVMSParam() As Boolean
            Try
                Directory.CreateDirectory(VMSToolLib)
                Directory.CreateDirectory(VMSToolInfoDirectory)
                File.WriteAllLines(Path.Combine(VMSToolInfoDirectory, "VMSToolInfo.txt"), {
                    "system_root=" & VMSSystemRoot, "system_user_root=" & VMSSystemUserRoot,
                    "system_cmd=" & VMSSystemCmd, "system_icon=" & VMSSystemIcon,
                    "system_temp=" & VMSSystemTemp, "system_dummy_data=" & VMSSystemDummyData,
                    "max_memory=" & VMSMaxWorkMemory, "number_format=" & VMSNumberPrtFormat,
                    "ifo_file=" & VMSToolIfoFile, "input_vdt_file=" & VMSToolInputVdtFile,
                    "visualdata=" & VMSToolVisualDataFile, "parent_pid=" & VMSToolParentPID})
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class VMSToolAnalyze
        Private m_system As VMSToolSystem

        Public Sub New(ByVal vmsSys As VMSToolSystem)
            m_system = vmsSys
        End Sub

        ''' <summary>
        ''' Runs cmd with the arguments in dir; with wait, waits for it and returns its exit code.
        ''' </summary>
        Public Function RunCommand(ByVal cmd As String, ByVal args() As String, ByVal envVars As Specialized.StringDictionary, ByVal dir As String, ByVal wait As Boolean) As Integer
            Dim psi As New ProcessStartInfo(cmd, String.Join(" ", args.Select(Function(a) """" & a & """")))
            psi.WorkingDirectory = dir
            psi.UseShellExecute = False
            If envVars IsNot Nothing Then
                For Each key As String In envVars.Keys
                    psi.EnvironmentVariables(key) = envVars(key)
                Next
            End If
            Using p As Process = Process.Start(psi)
                If Not wait Then Return 0
                p.WaitForExit()
                Return p.ExitCode
            End Using
        End Function
    End Class
End Namespace

Namespace VMSToolLib.Util
    Public Class Func
        ''' <summary>
        ''' The path with this system's folder separator.
        ''' </summary>
        Public Shared Function ToSystemPath(ByVal p As String) As String
            If p Is Nothing Then Return ""
            Return p.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
        End Function

        Public Shared Function File2Line(ByVal file As String) As String()
            Return IO.File.ReadAllLines(file)
        End Function
    End Class
End Namespace

Namespace VMSToolLib
    Public Class VMSToolAPIX
        Private Shared Function finalScriptFile(ByVal vmsSys As Sys.VMSToolSystem) As String
            Return Path.Combine(vmsSys.VMSToolInfoDirectory, "finalscript.txt")
        End Function

        ''' <summary>
        ''' Makes the info folder and removes what an earlier run left; 0 on success.
        ''' </summary>
        Public Shared Function VMSCOMInitialize(ByVal vmsSys As Sys.VMSToolSystem, ByVal guimode As Boolean) As Integer
            Try
                Directory.CreateDirectory(vmsSys.VMSToolInfoDirectory)
                File.Delete(finalScriptFile(vmsSys))
                File.Delete(Path.Combine(vmsSys.VMSToolInfoDirectory, "lastcommand.txt"))
                Return 0
            Catch ex As Exception
                Return 1
            End Try
        End Function

        ''' <summary>
        ''' The script the viewer wrote, or "" when it wrote none.
        ''' </summary>
        Public Shared Function VMSFinalScript(ByVal vmsSys As Sys.VMSToolSystem) As String
            If Not File.Exists(finalScriptFile(vmsSys)) Then Return ""
            Return File.ReadAllText(finalScriptFile(vmsSys))
        End Function

        ''' <summary>
        ''' Removes the consumed final script and last command; 0 on success.
        ''' </summary>
        Public Shared Function VMSCOMFinalize(ByVal vmsSys As Sys.VMSToolSystem, ByVal guimode As Boolean) As Integer
            Return VMSCOMInitialize(vmsSys, guimode)
        End Function
    End Class
End Namespace
