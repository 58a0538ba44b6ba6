''' <summary>
''' Holds two public Integer arrays that other code fills and reads directly; both start as empty
''' arrays rather than Nothing, so reading Length before assignment is valid.
''' </summary>
Public Class optInfo
    ' 実際に使う説明変数（カテゴリー変数は展開している）
    ' 文字列から数値への変換をしているため(6/1)position:=を指定している
    ' この関数の外から、説明変数の場所が必要だったので（最適なビンなど境界を求める時）
    Public m_expVarPos() As Integer = New Integer() {}
    ' logreg関の説明変数指示行のタイプを記録しておく(n:数値, s:文字列)
    '   説明変数は1続き (可変長になっている可能性もある．このため，前年度までのように，説明変数をvar1,var2,..のように特定できない)
    '   prvResult_Downでは，logreg関連の説明変数はvar1からの連続番号になっていると仮定していた．
    '   変更を考える場合，「選択済み説明変数」というデータオブジェクトをタイプなどもまとめて記述して取り扱ったほうが良い．
    Public m_actualType() As Integer = New Integer() {}
End Class
