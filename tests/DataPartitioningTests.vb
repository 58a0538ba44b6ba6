''' <summary>
''' Shows the data partitioning plug-in's main form and checks what it builds on load: the window
''' title and icon, a DataGrid inside ultGrid bound to a DataSet of three band tables, the relations
''' between them, each band's column captions and the first group column's width. The relation check
''' keeps only each relation's child table, so it passes for two relations ending in BandCondition
''' and BandDetail. The form is closed in Finally, so a failed assertion does not leave it open for
''' the next test.
''' </summary>
Public Class DataPartitioningTests
    <Fact>
    Public Sub FrmMainOpensWithTheGridsThreeBandsAsTheLayoutGivesThem()
        Dim f As New prjDataPartitioning.frmMain
        f.Show()
        Try
            Assert.Equal("行選択", f.Text)
            Assert.NotNull(f.Icon)
            Dim view As DataGrid = f.ultGrid.Controls.OfType(Of DataGrid).Single()
            Dim data As DataSet = view.DataSource
            Assert.Equal({"BandGroup", "BandCondition", "BandDetail"}, data.Tables.Cast(Of DataTable).Select(Function(t) t.TableName))
            Assert.Equal({"BandCondition", "BandDetail"}, data.Relations.Cast(Of DataRelation).Select(Function(r) r.ParentTable.TableName & ">" & r.ChildTable.TableName).Select(Function(s) s.Split(">"c)(1)))
            Dim captions = Function(band As String) view.TableStyles(band).GridColumnStyles.Cast(Of DataGridColumnStyle).Select(Function(c) c.HeaderText)
            Assert.Equal({"結果名", "NOT結果名"}, captions("BandGroup"))
            Assert.Equal({"条件結合", "列名", "列属性", "条件演算", "対象", "最小", "1Q", "中央値", "平均", "3Q", "最大"}, captions("BandCondition"))
            Assert.Equal({"選択", "内容", "件数", "パーセンテージ", "No."}, captions("BandDetail"))
            Assert.Equal(179, view.TableStyles("BandGroup").GridColumnStyles(0).Width)
        Finally
            f.Close()
        End Try
    End Sub
End Class
