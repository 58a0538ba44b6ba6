' Holds a data file path, column headers and a header-to-format lookup, and builds a readable
' summary from them.
Option Strict Off
Option Explicit On

Public Class dataInfo

    Public m_dataVdtFile As String
    Public m_inputHeader() As String
    Public m_inputFormat As Hashtable

    Public Sub New()
        m_inputFormat = New Hashtable
    End Sub
    Public Function getProfile() As String

        Dim i As Integer
        Dim profile As String

        profile = "====== dataInfo ======" & vbCrLf
        profile = profile & "vdtfile: " & m_dataVdtFile & vbCrLf

        ' m_inputHeader must be assigned before getProfile is called; each header's format is
        ' looked up by its name in m_inputFormat.
        For i = 0 To UBound(m_inputHeader)
            profile = profile & " [" & Trim(Str(i)) & "] " & m_inputHeader(i) & _
                            "(" & Str(m_inputFormat(m_inputHeader(i))) & ")" & " " + vbCrLf
        Next i


        getProfile = profile

    End Function

End Class
