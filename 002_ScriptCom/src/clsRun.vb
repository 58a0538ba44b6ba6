Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' One viewer slot of ScriptComServer: its queued works, saved to a file and launched as a
''' tabbed viewer, here or in ScriptComExe.
''' </summary>
Public Class clsRun
    Public m_isVisible As Boolean
    Public m_task_list As New workList

    Private m_form As Form
    Private m_viewer As ViewerByTabs.ctlViewerByTabs
    Private m_viewers As New Hashtable

    Public Sub saveWorkToFile(ByVal file As String)
        Using sw As New StreamWriter(file)
            Call New XmlSerializer(GetType(workList)).Serialize(sw, m_task_list)
        End Using
    End Sub

    ''' <summary>
    ''' Reads the works back from file and shows their viewer modally: titled with the
    ''' LoadViewer work's objName, one tab per sheet.
    ''' </summary>
    Public Sub launchReal(ByVal file As String)
        Using sr As New StreamReader(file)
            m_task_list = New XmlSerializer(GetType(workList)).Deserialize(sr)
        End Using
        m_form = New Form
        m_form.Size = New Size(800, 400)
        m_viewer = New ViewerByTabs.ctlViewerByTabs
        m_viewer.Dock = DockStyle.Fill
        m_form.Controls.Add(m_viewer)
        m_viewer.loadObject(Me)
        m_viewer.closeAllViewers()
        For Each w As clsWork In m_task_list.works
            If w.op = "LoadViewer" Then
                m_form.Text = w.objName
            ElseIf isSheet(w) Then
                Dim info As New valmeVia.clsViewerInfo
                info.sheetName = w.Arg0
                m_viewer.add_one_sheet(info)
            End If
        Next
        m_viewer.setSelection(0)
        m_form.ShowDialog()
    End Sub

    Private Function isSheet(ByVal w As clsWork) As Boolean
        Return w.op = "AddSheetToViewer" And w.objName <> "showDialog" And w.objName <> "show" And w.objName <> "run"
    End Function

    ''' <summary>
    ''' Called by the viewer when a tab is selected: the sheet's viewer, made once per sheet name.
    ''' </summary>
    Public Function loadViewer(ByVal sheetName As String) As valmeVia.clsViewerInfo
        For Each w As clsWork In m_task_list.works
            If isSheet(w) AndAlso w.Arg0 = sheetName Then
                If Not m_viewers.ContainsKey(sheetName) Then
                    Dim body As Object = CreateObject(w.objName)
                    body.Text = sheetName
                    m_viewers(sheetName) = body
                End If
                Dim info As New valmeVia.clsViewerInfo
                info.sheetName = sheetName
                info.body = m_viewers(sheetName)
                Return info
            End If
        Next
        Return Nothing
    End Function

    Public Sub launchExternalReal(ByVal file As String, ByVal exePath As String)
        Process.Start(exePath, Chr(34) & file & Chr(34))
    End Sub

    Public Sub disconnect()
        If m_viewer IsNot Nothing Then m_viewer.closeAllViewers()
        If m_form IsNot Nothing Then m_form.Dispose()
        m_form = Nothing
        m_viewer = Nothing
        m_viewers.Clear()
    End Sub
End Class
