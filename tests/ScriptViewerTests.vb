Imports ScriptCom
Imports ScriptCom.ScriptCom

''' <summary>
''' Drives ScriptComServer.launch and clsRun end to end: launch queues works per viewer slot, "show"
''' saves them as XML and hands the file to an external program, and clsRun reads such a file back,
''' opens a form with one tab per sheet and docks a sheet's body when its tab is selected. Each call
''' that shows a form is preceded by WhenShown, which registers what to do with that form, usually
''' closing it, so the test does not block.
''' </summary>
Public Class ScriptViewerTests
    ''' <summary>
    ''' Fills launch's seven trailing string arguments with empty strings, so tests pass only the
    ''' operation, object name, slot and up to three parameters.
    ''' </summary>
    Private Shared Function Launch(s As ScriptComServer, op As String, objName As String, idx As Integer, p0 As String, Optional p1 As String = "", Optional p2 As String = "") As Integer
        Return s.launch(op, objName, idx, p0, p1, p2, "", "", "", "", "", "", "")
    End Function

    Private Shared Function Temp(name As String) As String
        ' The GUID keeps parallel or repeated runs from sharing files; name is appended last, so
        ' ".xml" or ".sh" becomes the extension.
        Return IO.Path.Combine(IO.Path.GetTempPath(), "scriptcom_" & Guid.NewGuid().ToString("N") & name)
    End Function

    ''' <summary>A program that writes its first argument to its own path plus ".out".</summary>
    Private Shared Function RecordingProgram() As String
        Dim exe As String = Temp(".sh")
        ' $0 is the script's own path, so the output lands at exe & ".out"; printf '%s' adds no
        ' newline, so the text read back equals the argument exactly.
        IO.File.WriteAllText(exe, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > ""$0.out""" & vbLf)
        ' Waiting for chmod ensures the script is executable before the returned path is started.
        Process.Start("chmod", "+x " & exe).WaitForExit()
        Return exe
    End Function

    Private Shared Function WaitForText(file As String) As String
        ' Polls 100 times at 100 ms, about ten seconds; requiring a nonzero length avoids reading
        ' a file the shell has created but not yet written, and Nothing on timeout makes the
        ' assertion fail instead of hanging.
        For i As Integer = 1 To 100
            If IO.File.Exists(file) AndAlso New IO.FileInfo(file).Length > 0 Then Return IO.File.ReadAllText(file)
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub SlotsAreNumberedAndRefuseWorkWhenNeverOpenedLaunchedOrReleased()
        Dim s As New ScriptComServer
        ' Each LoadViewer opens a new slot numbered from 0 in call order, whatever idx is passed.
        Assert.Equal(0, Launch(s, "LoadViewer", "v", 0, ""))
        Assert.Equal(1, Launch(s, "LoadViewer", "v", 0, ""))
        ' Slot 2 was never opened, so the request is refused with -1.
        Assert.Equal(-1, Launch(s, "AddSheetToViewer", "Stubs.SheetViewer", 2, "a"))
        ' "show" takes the file to save in p1 and the program to start in p2, and returns the slot
        ' number.
        Assert.Equal(0, Launch(s, "AddSheetToViewer", "show", 0, "", Temp(".xml"), RecordingProgram()))
        ' Once shown, slot 0 refuses further sheets.
        Assert.Equal(-1, Launch(s, "AddSheetToViewer", "Stubs.SheetViewer", 0, "a"))
        WhenShown(Sub(f) f.Close())
        Assert.Equal(1, Launch(s, "AddSheetToViewer", "run", 1, "", Temp(".xml")))
        Assert.Equal(-1, Launch(s, "AddSheetToViewer", "Stubs.SheetViewer", 1, "a"))
    End Sub

    <Fact>
    Public Sub SavedFileHoldsTheQueuedWorksAndReadsBackWhole()
        Dim s As New ScriptComServer
        Dim file As String = Temp(".xml")
        Dim slot As Integer = Launch(s, "LoadViewer", "title", 0, "")
        Launch(s, "AddSheetToViewer", "Stubs.SheetViewer", slot, "sheet1", "x", "y")
        Launch(s, "AddSheetToViewer", "show", slot, "", file, RecordingProgram())
        Dim xml As New Xml.XmlDocument
        xml.Load(file)
        ' Works are nested under /workList/workList, and the show request itself is saved as the
        ' third work.
        Assert.Equal(3, xml.SelectNodes("/workList/workList/work").Count)
        Dim r As New clsRun
        WhenShown(Sub(f) f.Close())
        r.launchReal(file)
        Dim works = r.m_task_list.works.Cast(Of clsWork).ToList()
        Assert.Equal({"LoadViewer", "AddSheetToViewer", "AddSheetToViewer"}, works.Select(Function(w) w.op))
        Assert.Equal({"title", "Stubs.SheetViewer", "show"}, works.Select(Function(w) w.objName))
        Assert.Equal({"sheet1", "x", "y"}, {works(1).Arg0, works(1).Arg1, works(1).Arg2})
        ' The saved show work keeps the file path in Arg1, as passed in p1.
        Assert.Equal(file, works(2).Arg1)
        r.disconnect()
    End Sub

    <Fact>
    Public Sub LaunchRealOpensOneTabPerSheetAndSelectingDocksTheLoadedBody()
        Dim r As New clsRun
        ' Builds the work list directly rather than through launch, ending with a showDialog work
        ' so launchReal opens the form.
        For Each w In {("LoadViewer", "title", ""), ("AddSheetToViewer", "Stubs.SheetViewer", "sheet1"), ("AddSheetToViewer", "Stubs.SheetViewer", "sheet2"), ("AddSheetToViewer", "showDialog", "")}
            r.m_task_list.works.Add(New clsWork With {.op = w.Item1, .objName = w.Item2, .Arg0 = w.Item3})
        Next
        Dim file As String = Temp(".xml")
        r.saveWorkToFile(file)
        Dim title As String = Nothing, tabs As String() = Nothing, docked As Control = Nothing
        WhenShown(Sub(f)
                      Try
                          ' State is read inside the handler because it exists only while the form
                          ' is open; Finally closes the form so launchReal returns even if a
                          ' lookup throws.
                          Dim viewer = f.Controls.OfType(Of ViewerByTabs.ctlViewerByTabs).Single()
                          title = f.Text
                          tabs = Enumerable.Range(0, viewer.UltraTabControl1.Tabs.Count).Select(Function(i) viewer.UltraTabControl1.Tabs(i).Text).ToArray()
                          viewer.setSelection(1)
                          docked = viewer.UltraTabControl1.Tabs(1).TabPage.Controls(0)
                      Finally
                          f.Close()
                      End Try
                  End Sub)
        r.launchReal(file)
        Assert.Equal("title", title)
        Assert.Equal({"sheet1", "sheet2"}, tabs)
        ' Identity, not equality: the docked control is the very body held by loadViewer for
        ' sheet2, filled to its tab page.
        Assert.Same(r.loadViewer("sheet2").body, docked)
        Assert.Equal(DockStyle.Fill, docked.Dock)
        Assert.Equal("sheet2", docked.Text)
        r.disconnect()
    End Sub

    <Fact>
    Public Sub LaunchExternalRealStartsTheProgramWithTheFile()
        Dim exe As String = RecordingProgram()
        ' The space in the path checks that the file reaches the program as one argument.
        Call New clsRun().launchExternalReal("/tmp/saved works.xml", exe)
        Assert.Equal("/tmp/saved works.xml", WaitForText(exe & ".out"))
    End Sub

    <Fact>
    Public Sub ScriptGuiReturnsTheDialogsAnswer()
        Dim s As New ScriptComServer
        ' The dialog's result comes back as launch's integer return value.
        WhenShown(Sub(f) CType(f.AcceptButton, Button).PerformClick())
        Assert.Equal(DialogResult.OK, CType(Launch(s, "scriptGUI", "Stubs.ScriptDialog", 0, "text"), DialogResult))
        WhenShown(Sub(f) CType(f.CancelButton, Button).PerformClick())
        Assert.Equal(DialogResult.Cancel, CType(Launch(s, "scriptGUI", "Stubs.ScriptDialog", 0, "text"), DialogResult))
    End Sub

    <Fact>
    Public Sub SetSelectionIgnoresAnIndexOutOfRangeAndCloseAllViewersEmptiesTheTabs()
        Dim c As New ViewerByTabs.ctlViewerByTabs
        ' Closing with no tabs must not throw.
        c.closeAllViewers()
        For Each name In {"a", "b"}
            c.add_one_sheet(New valmeVia.clsViewerInfo With {.sheetName = name})
        Next
        c.setSelection(1)
        ' Index 5 is out of range and is ignored, so the selection stays on "b".
        c.setSelection(5)
        Assert.Equal("b", c.UltraTabControl1.SelectedTab.Text)
        Dim page = c.UltraTabControl1.Tabs(1).TabPage
        page.Controls.Add(New Label)
        ' Closing removes every tab and also empties each page's controls, including the label
        ' added by hand.
        c.closeAllViewers()
        Assert.Equal(0, c.UltraTabControl1.Tabs.Count)
        Assert.Equal(0, page.Controls.Count)
    End Sub
End Class
