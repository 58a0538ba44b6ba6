' Loads a .ifo file of name=value entries into public fields. key, icon_name and function fill
' Key, Name and FunctionName, and names matching a fixed exclusion pattern are dropped. Every
' other name goes into ParamNames in first-seen order and into ParamTable. Construct with the
' path, then call readIfoFile; if the file is missing, the fields stay unset.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class clsInfoReader

    Private m_ifoPath As String     ' .ifoファイルのパス

    Public Key As String            ' ファイル名
    Public Name As String           ' ネットワーク上に表示する名称
    Public FunctionName As String   ' アプリがもつ関数名
    Public ParamNames As ArrayList  ' アプリがもつパラメータ名
    Public ParamTable As Hashtable  ' パラメータ名（キー）と値（バリュー）の組を持つマップ

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="ifoPath">フォルダパス付のifoファイル名</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ifoPath As String)
        m_ifoPath = ifoPath

        ParamNames = New ArrayList
        ParamTable = New Hashtable
    End Sub

    ''' <summary>
    ''' ifoファイルを読み込む
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub readIfoFile()

        Dim thisName As String
        Dim thisValue As String

        ' The greedy name group makes the name run to the last '=' that still allows a match, so
        ' "a=b=c" gives name "a=b". The value is either the $$$start…$$$end block, which may span
        ' lines, or the rest of the line.
        Dim reg As Regex = New Regex( _
          "^([ \S]+)=(?:\s*\$\$\$start([\S\s]*?)\$\$\$end|(.*)$)", _
          RegexOptions.Multiline)
        ' Only whole names match, so "data_file2" and "##note" are skipped but "data_files"
        ' becomes a parameter.
        Dim regDelim As Regex = New Regex("^(function|key|icon_name|memo|関数名|タイプ|入力テーブル名|出力テーブル名|max_memory|\w+_file\d*|input|##\S*)$")

        If My.Computer.FileSystem.FileExists(m_ifoPath) Then
            'ファイルを開く
            Using sr As IO.StreamReader = New StreamReader(m_ifoPath, System.Text.Encoding.Default)
                Dim m As Match = reg.Match(sr.ReadToEnd())

                'すべての$$$startと$$$end間の文字列を繰り返し取得する
                While m.Success
                    thisName = m.Groups(1).Value.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
                    thisValue = m.Groups(2).Value
                    If thisValue Is Nothing OrElse thisValue.Length = 0 Then
                        thisValue = m.Groups(3).Value
                    End If
                    thisValue = thisValue.Trim(" "c, ControlChars.Cr, ControlChars.Lf)

                    If thisName = "key" Then
                        Key = thisValue
                    ElseIf thisName = "icon_name" Then
                        Name = thisValue
                    ElseIf thisName = "function" Then
                        FunctionName = thisValue
                    ElseIf regDelim.IsMatch(thisName) Then
                        'function, key, icon_name, memo, ##～ などの場合除外する
                    Else
                        ' A name given twice is listed once and keeps its last value.
                        If Not ParamTable.ContainsKey(thisName) Then ParamNames.Add(thisName)
                        ParamTable(thisName) = thisValue
                        'ログ出力
                        modCommon.printDebug("Name=" & thisName & ", Value=" & thisValue)
                    End If

                    ' Searching resumes after the previous match, so lines inside a multi-line
                    ' block are never read as separate pairs.
                    m = m.NextMatch()
                End While
            End Using
        End If

    End Sub
End Class
