' A user control that shows named viewer sheets as tabs and loads each sheet's content only when
' its tab is selected. add_one_sheet adds an empty, styled tab captioned with the sheet name. On
' selection, the handler passes that caption to the object stored by loadObject and docks the
' returned body into the tab page, so loadObject must come first or nothing loads.
Option Explicit On

Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win

Public Class ctlViewerByTabs

    ''' <summary>
    ''' Late bound, so any object exposing a loadViewer method that takes the tab caption can serve
    ''' as owner.
    ''' </summary>
    Dim m_parent_obj As Object
    Dim m_oneHeight As Long = 100

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Function loadObject(ByRef parent_obj As Object) As Boolean
        m_parent_obj = parent_obj
        Return True

    End Function

    Public Sub add_one_sheet(ByRef viewerInfo As valmeVia.clsViewerInfo)
        Dim utab As Infragistics.Win.UltraWinTabControl.UltraTab

        utab = New Infragistics.Win.UltraWinTabControl.UltraTab
        utab.Text = viewerInfo.sheetName

        utab.ActiveAppearance.BackColor = Color.DeepSkyBlue
        utab.ActiveAppearance.BackColor2 = Color.Blue
        utab.ActiveAppearance.BackGradientAlignment = GradientAlignment.Element
        utab.ActiveAppearance.BackGradientStyle = GradientStyle.Vertical

        utab.ActiveAppearance.ForeColor = Color.Yellow
        utab.ActiveAppearance.FontData.Bold = DefaultableBoolean.True

        UltraTabControl1.Tabs.Add(utab)
    End Sub

    ''' <summary>
    ''' An out-of-range index raises an error that On Error Resume Next swallows, leaving the
    ''' selection unchanged.
    ''' </summary>
    Public Sub setSelection(ByRef focusIdx As Integer)
        On Error Resume Next
        UltraTabControl1.SelectedTab = UltraTabControl1.Tabs(focusIdx)
    End Sub


    Public Sub closeAllViewers()
        For ii As Integer = 0 To UltraTabControl1.Tabs.Count - 1
            ' Pages are emptied before the tabs are removed, detaching any docked viewer bodies.
            UltraTabControl1.Tabs(ii).TabPage.Controls.Clear()
        Next

        UltraTabControl1.Tabs.Clear()
    End Sub

    Private Sub clear_focus_display()

    End Sub


    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        On Error Resume Next
        If UltraTabControl1.Tabs.Count < 1 Then Exit Sub
        Dim uctl As Infragistics.Win.UltraWinTabControl.UltraTabControl = sender
        Dim viewerInfo As valmeVia.clsViewerInfo
        ' The caption is the lookup key, so tabs sharing a sheet name get the same viewer.
        viewerInfo = m_parent_obj.loadViewer(uctl.SelectedTab.Text)

        If viewerInfo Is Nothing Then Exit Sub
        If viewerInfo.body Is Nothing Then Exit Sub

        ' Clearing first keeps one body per page when a tab is selected again.
        uctl.SelectedTab.TabPage.Controls.Clear()
        viewerInfo.body.showTitle(False)
        viewerInfo.body.Dock = System.Windows.Forms.DockStyle.Fill
        uctl.SelectedTab.TabPage.Controls.Add(viewerInfo.body)


    End Sub

    Private Sub UltraTabPageControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles UltraTabPageControl1.Paint

    End Sub

End Class
