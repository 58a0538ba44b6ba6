''' <summary>
''' Holds one learner's settings: icon key, two file paths, target and explanatory variable names,
''' input column headers, and a table mapping each variable name to its data type. getProfile
''' renders them as a multi-line text dump, so both arrays must be assigned before it is called,
''' because UBound is applied to each.
''' </summary>
Public Class learnerInfo
    Public m_iconKey As Integer
    Public m_ifoFile As String
    Public m_modFile As String
    Public m_targetVarName As String
    Public m_expVarNames() As String
    Public m_inputHeader() As String
    Public m_inputFormat As New Hashtable ' キー: 変数名、値: データ型

    Public Function getProfile() As String
        Dim i As Integer
        Dim profileStr As String = ""
        profileStr = "====== learnerInfo ======" & vbCrLf
        profileStr = profileStr & "iconKey: " & Str(m_iconKey) & vbCrLf
        profileStr = profileStr & "ifoFile: " & m_ifoFile & vbCrLf
        profileStr = profileStr & "modFile: " & m_modFile & vbCrLf
        profileStr = profileStr & "目的変数: " & m_targetVarName & vbCrLf
        profileStr = profileStr & "説明変数:"
        For i = 0 To UBound(m_expVarNames)
            profileStr = profileStr + " " + m_expVarNames(i)
        Next i
        profileStr = profileStr + vbCrLf
        For i = 0 To UBound(m_inputHeader)
            ' Each header's type is looked up in m_inputFormat by the header's name. Str gives
            ' non-negative numbers a leading space, and Trim removes it only for the index, so
            ' index 3 prints as " [3] ".
            profileStr = profileStr & " [" & Trim(Str(i)) & "] " & m_inputHeader(i) & "(" & Str(m_inputFormat.Item(m_inputHeader(i))) & ") " + vbCrLf
        Next i

        Return profileStr
    End Function

End Class
