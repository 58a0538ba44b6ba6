' Partial form class that declares the Infragistics grid, data source, buttons, text boxes, labels
' and context menu, and releases them on disposal. It imports kernel32 calls: OpenProcess with the
' SYNCHRONIZE right gives a handle that WaitForSingleObject can block on, and CloseHandle then
' releases that handle. Private fields hold column names, column types, row and column counts,
' cell references and lists, and each stays Nothing or zero until assigned.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows フォーム デザイナで生成されたコード "

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs MyBase.Dispose even if releasing the components throws, so the
        ' base form is disposed in either case.
        Try
            ' When disposing is False, the call comes from the finalizer and managed components
            ' are left alone; components is Nothing when no component was added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Container that Dispose empties, releasing every component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnGroupSubtract As System.Windows.Forms.Button
    Friend WithEvents txtScript As System.Windows.Forms.TextBox
    Friend WithEvents btnScriptMaker As System.Windows.Forms.Button
    Friend WithEvents btnTatamu As System.Windows.Forms.Button
    Friend WithEvents btnGroupAdd As System.Windows.Forms.Button
    Friend WithEvents btnConditionAdd As System.Windows.Forms.Button
    Friend WithEvents btnConditionSubtract As System.Windows.Forms.Button
    Friend WithEvents myPopMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuItemGroupAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemGroupSubtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItemConditionAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemConditionSubtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTenkai As System.Windows.Forms.Button
    Friend WithEvents ultDataSource As Infragistics.Win.UltraWinDataSource.UltraDataSource
    Friend WithEvents ultGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnReload As System.Windows.Forms.Button
    Friend WithEvents txtRowAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelRowCol As System.Windows.Forms.Label
#End Region

    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' The Win32 SYNCHRONIZE access right, which is needed for a process handle to be waited on.
    ''' </summary>
    Private Const SYNCHRONIZE As Integer = &H100000
    ''' <summary>
    ''' Passed to an Integer parameter, -1 widens to -1, which is bit pattern &amp;HFFFFFFFF, the
    ''' Win32 INFINITE timeout, so the wait has no time limit.
    ''' </summary>
    Private Const INFINITE As Short = -1

    ''' <summary>
    ''' Infragistics ValueList objects supply the dropdown choices for grid cells.
    ''' </summary>
    Private ronliEnzanList As Infragistics.Win.ValueList
    Private kankeiEnzanList As Infragistics.Win.ValueList
    Private dataItemsList As Infragistics.Win.ValueList
    Private systemInfoForActiveXFile As String
    Private mInput As Integer
    ''' <summary>
    ''' Array fields stay Nothing until they are ReDim'd or assigned, so code must size them before
    ''' indexing.
    ''' </summary>
    Private mInputFile() As String
    Private colTypes() As Short
    Private nRow As Integer
    Private nCol As Integer
    Private colNames() As String
    Private maxRow As Integer
    Private idx As Integer
    Private m_vmsObj As Object
    ''' <summary>
    ''' Cell references stay Nothing until assigned, so callers must check for Nothing before using
    ''' them.
    ''' </summary>
    Private lastCell As Infragistics.Win.UltraWinGrid.UltraGridCell
    Private currentCell As Infragistics.Win.UltraWinGrid.UltraGridCell
    Private extendedInfo As ArrayList
    Private unextendedInfo As ArrayList
    Private dumpResultName As ArrayList
    Private popMenuCell As Infragistics.Win.UltraWinGrid.UltraGridCell
End Class
