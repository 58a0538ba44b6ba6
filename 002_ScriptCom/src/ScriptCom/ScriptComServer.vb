' Exposes a COM object that keeps clsRun handlers in numbered slots and drives them through one
' string-keyed launch method. A caller first sends LoadViewer to get a slot index, then sends more
' ops with that index; each call packs its arguments into a clsWork appended to that slot's work
' list. AddSheetToViewer with objName showDialog, show or run saves the queue to the file named by
' par1 and starts the handler, after which the slot accepts no more work.
Namespace ScriptCom
    ''' <summary>
    ''' ComClass registers the class for COM with these class, interface and events GUIDs, which the
    ''' constants below repeat.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass("015E7DBC-E8D7-4D88-9476-86B86FA4911A", _
     "9A2182F7-EF1B-447C-A71C-4883C1B0C644", _
     "1891DF59-B863-4030-B582-A9D7681762A5")> _
    Public Class ScriptComServer

#Region " COM レジストレーション "

        Public Const ClassId As String = "015E7DBC-E8D7-4D88-9476-86B86FA4911A"
        Public Const InterfaceId As String = "9A2182F7-EF1B-447C-A71C-4883C1B0C644"
        Public Const EventsId As String = "1891DF59-B863-4030-B582-A9D7681762A5"

#End Region

        ''' <summary>
        ''' Win32 Sleep, which blocks the calling thread for the given milliseconds.
        ''' </summary>
        Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Int32)
        Const MAX_OBJ_NUMBER As Integer = 100
        ''' <summary>
        ''' Bounds-checked slot lookup: negative indexes and indexes at or past nObj give Nothing,
        ''' as does a slot cleared after a run.
        ''' </summary>
        Private Function handler(ByVal idx As Integer) As Object
            If idx < 0 Then Return Nothing
            If nObj <= idx Then Return Nothing
            Return m_handler(idx)
        End Function
        Public Function launch(ByVal op As String, _
                                ByVal objName As String, _
                                ByVal objIdx As Integer, _
                                ByVal par0 As String, _
                                ByVal par1 As String, _
                                ByVal par2 As String, _
                                ByVal par3 As String, _
                                ByVal par4 As String, _
                                ByVal par5 As String, _
                                ByVal par6 As String, _
                                ByVal par7 As String, _
                                ByVal par8 As String, _
                                ByVal par9 As String) As Integer
            ' LoadViewer does not return here; it falls through so its own clsWork is queued on
            ' the new slot, and the final Return gives the same index. On a fresh object the first
            ' call fills slot 0, sets nObj to 1 and returns 0.
            If op = "LoadViewer" Then
                ' Once every slot is taken, no viewer is opened.
                If nObj >= MAX_OBJ_NUMBER Then Return -1
                m_handler(nObj) = New clsRun
                m_handler(nObj).m_isVisible = False
                objIdx = nObj
                nObj = nObj + 1
                launch = objIdx
            ElseIf op = "scriptGUI" Then
                ' scriptGUI queues nothing and needs no slot; the Short result is widened to
                ' Integer.
                Return scriptGui(objName, par0)
            End If
            Dim w As New clsWork
            w.op = op
            w.objName = objName
            w.objIdx = objIdx
            w.Arg0 = par0
            w.Arg1 = par1
            w.Arg2 = par2
            w.Arg3 = par3
            w.Arg4 = par4
            w.Arg5 = par5
            w.Arg6 = par6
            w.Arg7 = par7
            w.Arg8 = par8
            w.Arg9 = par9
            ' A slot never opened, out of range, or released after a run, yields -1.
            If handler(objIdx) Is Nothing Then Return -1
            ' A started handler takes no further work, so after showDialog or show every call on
            ' that slot returns -1.
            If m_handler(objIdx).m_isVisible Then Return -1
            m_handler(objIdx).m_task_list.works.Add(w)
            ' 表示されていないときは，新たに起動時の処理を行う．
            If (op = "AddSheetToViewer") And (objName = "showDialog") Then
                m_handler(objIdx).saveWorkToFile(par1)
                m_handler(objIdx).launchReal(par1)
                m_handler(objIdx).m_isVisible = True
            ElseIf (op = "AddSheetToViewer") And (objName = "show") Then
                m_handler(objIdx).saveWorkToFile(par1)
                m_handler(objIdx).launchExternalReal(par1, par2)
                m_handler(objIdx).m_isVisible = True
            ElseIf (op = "AddSheetToViewer") And (objName = "run") Then
                m_handler(objIdx).saveWorkToFile(par1)
                m_handler(objIdx).launchReal(par1)
                m_handler(objIdx).m_isVisible = True
                m_handler(objIdx).disconnect()
                m_handler(objIdx) = Nothing
            End If
            Return objIdx
        End Function

        ''' <summary>
        ''' Reports how many slots have been allocated, released ones included, narrowed to Short.
        ''' </summary>
        Private Function scriptFinishedProc() As Short
            Return CShort(nObj)
        End Function
        ''' <summary>
        ''' Count of allocated slots and the index the next LoadViewer uses; it only grows.
        ''' </summary>
        Dim nObj As Integer = 0
        Dim m_handler() As clsRun
        Public Sub New()
            MyBase.New()
            nObj = 0
            ' ReDim with upper bound 100 gives 101 elements, indexes 0 to 100.
            ReDim m_handler(MAX_OBJ_NUMBER)
            For i As Integer = 0 To MAX_OBJ_NUMBER - 1
                m_handler(i) = Nothing
            Next
        End Sub
        Private Function scriptGui(ByVal objName As String, ByVal par0 As String) As Short
            ' A failing showScriptDialog gives -1.
            On Error Resume Next
            Dim func As Integer
            ' Late-bound creation by ProgID; under On Error Resume Next a failure leaves p Nothing
            ' instead of throwing.
            Dim p As Object = CreateObject(objName)
            If p Is Nothing Then
                MsgBox("scriptGui: CreateObject(""" & objName & """)が失敗しました")
                Return -1
            End If
            ' Clearing first makes Err.Number reflect only the showScriptDialog call.
            Err.Clear()
            func = p.showScriptDialog(par0)
            If Err.Number <> 0 Then func = -1
            p.disconnection()
            p = Nothing
            Return func
        End Function

    End Class
End Namespace
