' Shared input/output counts, name arrays and flags that other code sets and reads, plus helpers
' that parse strings or look up a name. The parsers return success as a Boolean and pass the
' parsed value back through the ByRef argument.
Option Strict On
Option Explicit On 

Module modCommon

    Public m_paramFormCancelIsPushed As Boolean
    Public m_nInput As Integer
    Public m_nOutput As Integer

    Public m_inputName() As String
    Public m_outputName() As String

    Public m_inputChangeable As Boolean
    Public m_outputChangeable As Boolean

    Public Function asInteger(ByVal a As String, ByRef ans As Integer) As Boolean
        Dim parts() As String
        Try
            ' CLng accepts decimal text and rounds it, so "3.0" sets ans to 3. The split below
            ' then rejects it and returns False, leaving ans already assigned.
            ans = CInt(CLng(a))
            parts = Split(a, ".")
            If (UBound(parts) >= 1) Then
                asInteger = False
                Exit Function
            End If
        Catch ex As Exception
            ' Non-numeric text, or a value outside the Integer range, ends up here.
            asInteger = False
            Exit Function
        End Try
        asInteger = True
    End Function

    Public Function asDouble(ByVal a As String, ByRef ans As Double) As Boolean
        Try
            ans = CDbl(a)
        Catch ex As Exception
            asDouble = False
            Exit Function
        End Try
        asDouble = True
    End Function

    Public Function searchIndex(ByRef nameList() As String, name As String) As Long
        Dim i As Long
        For i = LBound(nameList) To UBound(nameList)
            If (nameList(CInt(i)) = name) Then
                searchIndex = i
                Exit Function
            End If
        Next i
        ' Returns the first matching index, or -1 when no element matches.
        searchIndex = -1
    End Function

End Module
