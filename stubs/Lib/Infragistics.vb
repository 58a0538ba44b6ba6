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

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum Alpha
        [Default]
        Opaque
        Transparent
    End Enum

    ''' <summary>A list of values that a cell offers; frmMain only declares them.</summary>
    Public Class ValueList
    End Class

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
        Public BorderColor As Color
        Public TextHAlign As HAlign
        Public ThemedElementAlpha As Alpha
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
            Dim page As New TabPage(tab.Text)
            page.Controls.Add(tab.TabPage)
            m_tabs.Add(tab)
            m_owner.WinTabs.TabPages.Add(page)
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

Namespace Infragistics.Win.UltraWinDataSource
    Public Class UltraDataColumn
        Public Key As String
        Public DataType As Type = GetType(String)

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class UltraDataBand
        Public Key As String
        Public ReadOnly Columns As New ArrayList
        Public ReadOnly ChildBands As New ArrayList

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    ''' <summary>
    ''' The bands of a data source: each with its columns and child bands.
    ''' </summary>
    Public Class UltraDataSource
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Band As New UltraDataBand("Band 0")

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinGrid
    Public Enum Activation
        AllowEdit
        NoEdit
    End Enum

    ''' <summary>A cell of the grid; frmMain only declares them.</summary>
    Public Class UltraGridCell
    End Class

    Public Class ColumnHeader
        Public Caption As String
        Public VisiblePosition As Integer
    End Class

    Public Class RowLayoutColumnInfo
        Public PreferredCellSize As Size
        Public OriginX As Integer
        Public OriginY As Integer
        Public SpanX As Integer
        Public SpanY As Integer
    End Class

    Public Class UltraGridColumn
        Public Key As String
        Public ReadOnly Header As New ColumnHeader
        Public Width As Integer
        Public Hidden As Boolean
        Public CellActivation As Activation
        Public CellAppearance As Appearance
        Public ReadOnly RowLayoutColumnInfo As New RowLayoutColumnInfo

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class UltraGridBand
        Public Key As String
        Public ParentIndex As Integer
        Public ReadOnly Columns As New ArrayList
        Public UseRowLayout As Boolean

        Public Sub New(ByVal key As String, ByVal parentIndex As Integer)
            Me.Key = key
            Me.ParentIndex = parentIndex
        End Sub
    End Class

    Public Class UltraGridOverride
        Public ActiveCellAppearance As Appearance
        Public EditCellAppearance As Appearance
        Public HeaderAppearance As Appearance
        Public RowSelectorAppearance As Appearance
    End Class

    Public Class UltraGridLayout
        Public Appearance As Appearance
        Public ReadOnly Override As New UltraGridOverride
        ''' <summary>The bands' layout: columns' captions, widths and visibility, by band key.</summary>
        Public ReadOnly BandsSerializer As New ArrayList
    End Class

    ''' <summary>
    ''' Shows the bound data source's bands in a Windows Forms DataGrid: one table per band, each
    ''' child band related to its parent, with the captions, widths and visibility that the
    ''' layout gives its columns.
    ''' </summary>
    Public Class UltraGrid
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_view As New DataGrid
        Public DataSource As Object
        Public ReadOnly DisplayLayout As New UltraGridLayout

        Public Sub New()
            m_view.Dock = DockStyle.Fill
            Controls.Add(m_view)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' This stub builds its view only here and only from an UltraDataSource. In Infragistics
        ''' the grid binds when DataSource is set, and it takes other data sources too.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim source As UltraWinDataSource.UltraDataSource = TryCast(DataSource, UltraWinDataSource.UltraDataSource)
            If source Is Nothing Then Return
            Dim data As New DataSet
            addBand(source.Band, data, Nothing)
            m_view.SetDataBinding(data, source.Band.Key)
        End Sub

        Private Sub addBand(ByVal band As UltraWinDataSource.UltraDataBand, ByVal data As DataSet, ByVal parent As DataTable)
            Dim table As DataTable = data.Tables.Add(band.Key)
            ' Every table gets an extra "#row" key column, and child tables get "#parent", to
            ' relate the bands. The real grid has no such columns; they stay hidden because the
            ' table style lists only band columns.
            table.Columns.Add("#row", GetType(Integer)).AutoIncrement = True
            Dim layout As UltraGridBand = DisplayLayout.BandsSerializer.Cast(Of UltraGridBand).FirstOrDefault(Function(b) b.Key = band.Key)
            Dim style As New DataGridTableStyle With {.MappingName = band.Key}
            For Each column As UltraWinDataSource.UltraDataColumn In band.Columns
                table.Columns.Add(column.Key, column.DataType)
                Dim shown As UltraGridColumn = Nothing
                If layout IsNot Nothing Then shown = layout.Columns.Cast(Of UltraGridColumn).FirstOrDefault(Function(c) c.Key = column.Key)
                If shown Is Nothing Then shown = New UltraGridColumn(column.Key)
                If Not shown.Hidden Then
                    ' A column with no layout entry, no caption or no width is shown with its key
                    ' as caption and a width of 80. This is this stub's own default.
                    style.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = column.Key,
                        .HeaderText = If(shown.Header.Caption, column.Key), .Width = If(shown.Width > 0, shown.Width, 80)})
                End If
            Next
            m_view.TableStyles.Add(style)
            If parent IsNot Nothing Then
                table.Columns.Add("#parent", GetType(Integer))
                data.Relations.Add(band.Key, parent.Columns("#row"), table.Columns("#parent"))
            End If
            For Each child As UltraWinDataSource.UltraDataBand In band.ChildBands
                addBand(child, data, table)
            Next
        End Sub
    End Class
End Namespace
