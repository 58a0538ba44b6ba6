' Stand-in for the Infragistics controls that the parts use (no package serves them): the members
' their callers set and read, written from those callers. Windows Forms does the work.
Imports System.ComponentModel

Namespace Infragistics.Win
    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum GradientAlignment
        [Default]
        Element
    End Enum

    Public Enum GradientStyle
        None
        Vertical
        ForwardDiagonal
    End Enum

    Public Class FontData
        Public Bold As DefaultableBoolean

        Public Property BoldAsString() As String
            Get
                Return Bold.ToString
            End Get
            Set(ByVal value As String)
                Bold = [Enum].Parse(GetType(DefaultableBoolean), value)
            End Set
        End Property
    End Class

    Public Class Appearance
        Public BackColor As Color
        Public BackColor2 As Color
        Public ForeColor As Color
        Public BackGradientAlignment As GradientAlignment
        Public BackGradientStyle As GradientStyle
        Public ReadOnly FontData As New FontData
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinTabControl
    Public Enum ViewStyle
        Standard
        Office2003
    End Enum

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Tab As UltraTab

        Public Sub New(ByVal tab As UltraTab)
            Me.Tab = tab
        End Sub
    End Class

    ''' <summary>
    ''' The controls shown while its tab is selected.
    ''' </summary>
    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits UltraTabPageControl
    End Class

    Public Class UltraTab
        Public Text As String
        Public TabPage As UltraTabPageControl
        Public ActiveAppearance As New Appearance
        Friend WinPage As TabPage
    End Class

    Public Class UltraTabsCollection
        Private ReadOnly m_owner As UltraTabControl
        Private ReadOnly m_tabs As New List(Of UltraTab)

        Friend Sub New(ByVal owner As UltraTabControl)
            m_owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraTab
            Get
                Return m_tabs(index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return m_tabs.Count
            End Get
        End Property

        Friend Function IndexOf(ByVal tab As UltraTab) As Integer
            Return m_tabs.IndexOf(tab)
        End Function

        ''' <summary>
        ''' A tab added without a page gets one; its page is shown on a Windows Forms tab page.
        ''' </summary>
        Public Sub Add(ByVal tab As UltraTab)
            If tab.TabPage Is Nothing Then tab.TabPage = New UltraTabPageControl
            tab.TabPage.Dock = DockStyle.Fill
            tab.WinPage = New TabPage(tab.Text)
            tab.WinPage.Controls.Add(tab.TabPage)
            m_tabs.Add(tab)
            m_owner.WinTabs.TabPages.Add(tab.WinPage)
        End Sub

        Public Sub AddRange(ByVal tabs() As UltraTab)
            For Each t As UltraTab In tabs
                Add(t)
            Next
        End Sub

        Public Sub Clear()
            m_owner.SelectedTab = Nothing
            m_tabs.Clear()
            m_owner.WinTabs.TabPages.Clear()
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits UserControl
        Implements ISupportInitialize

        Friend ReadOnly WinTabs As New TabControl
        Private m_selected As UltraTab
        Public ReadOnly Tabs As UltraTabsCollection
        Public SharedControlsPage As UltraTabSharedControlsPage
        Public ViewStyle As ViewStyle
        Public Event SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
            WinTabs.Dock = DockStyle.Fill
            Controls.Add(WinTabs)
            AddHandler WinTabs.SelectedIndexChanged, Sub() If WinTabs.SelectedIndex >= 0 Then SelectedTab = Tabs(WinTabs.SelectedIndex)
        End Sub

        ''' <summary>
        ''' Selecting a tab shows its page and raises SelectedTabChanged.
        ''' </summary>
        Public Property SelectedTab() As UltraTab
            Get
                Return m_selected
            End Get
            Set(ByVal value As UltraTab)
                If value Is m_selected Then Return
                m_selected = value
                If value Is Nothing Then Return
                WinTabs.SelectedIndex = Tabs.IndexOf(value)
                RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(value))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
