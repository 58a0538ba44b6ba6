''' <summary>
''' Module-wide state and parsing helpers: main shows frmRFM as a topmost modal dialog, the public
''' fields are shared state, and the functions parse strings or find names.
''' </summary>
Module modCommon
    Public m_paramFormCancelIsPushed As Boolean
    Public m_nInput As Integer
    Public m_nOutput As Integer
    Public m_inputName() As String
    Public m_outputName() As String
    Public m_inputChangeable As Boolean
    Public m_outputChangeable As Boolean
    Sub main()
        Dim theForm As frmRFM
        theForm = New frmRFM
        theForm.TopMost = True
        theForm.ShowDialog()
    End Sub

    Function asInteger(ByVal a As String, ByRef ans As Integer) As Boolean
        Dim parts() As String

        Try
            ' A value outside the Integer range throws on assignment and returns False; ans is
            ' already set when a dotted string like "3.0" is rejected.
            ans = CLng(a)
            parts = Split(a, ".")
            If UBound(parts) >= 1 Then asInteger = False : Exit Function
        Catch e As Exception
            asInteger = False
            Exit Function
        End Try

        asInteger = True
    End Function

    Function asDouble(ByVal a As String, ByRef ans As Double) As Boolean
        Try
            ' On failure ans keeps its previous value.
            ans = CDbl(a)
        Catch e As Exception
            asDouble = False
            Exit Function
        End Try

        asDouble = True
    End Function

    Function searchIndex(ByRef nameList() As String, ByVal name As String) As Long
        Dim index As Long
        For index = LBound(nameList) To UBound(nameList)
            ' The first match wins, so with duplicates the lowest index is returned.
            If nameList(index) = name Then searchIndex = index : Exit Function
        Next index
        searchIndex = -1
    End Function
End Module
