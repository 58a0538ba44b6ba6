Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports SeltaRo.ResultView

''' <summary>
''' Exercises chart helpers without any chart control: ChartTitle.Redraw copies its caption onto an
''' attached NLabel with fixed margins and a hidden backplane, FillEffecter.ChangeEffect rewrites
''' its fill effect's image filters, and FloatBarSetting records its chart type.
''' </summary>
Public Class ResultViewTests
    <Fact>
    Public Sub RedrawActsOnlyWithALabelAndAChange()
        Dim t As New ChartTitle
        t.caption = "a"
        ' With no nevronLabel set, Redraw must do nothing and must not throw.
        t.Redraw()
        Dim label As New NLabel
        t.nevronLabel = label
        t.Redraw()
        Assert.Equal("a", label.Text)
        Assert.False(label.TextProps.Backplane.Visible)
        Assert.Equal({50.0F, 3.0F}, {label.HorizontalMargin, label.VerticalMargin})
        ' Redraw leaves the label alone while the caption is unchanged since the previous call, so
        ' the hand-set text survives.
        label.Text = "x"
        t.Redraw()
        Assert.Equal("x", label.Text)
    End Sub

    <Fact>
    Public Sub RedrawBreaksTheCaptionAtBackslashNAndTurnsAVerticalTitle()
        Dim label As New NLabel
        ' VB strings have no escapes, so the caption holds a literal backslash and n, which Redraw
        ' turns into a line break; isHorizontal False rotates the text 90 degrees.
        Dim t As New ChartTitle With {.nevronLabel = label, .caption = "a\nb", .isHorizontal = False}
        t.Redraw()
        Assert.Equal("a" & vbNewLine & "b", label.Text)
        Assert.Equal(90.0F, label.TextProps.Orientation)
        Assert.Equal(HorzAlign.Left, label.TextProps.HorzAlign)
        Assert.Equal(VertAlign.Top, label.TextProps.VertAlign)
    End Sub

    <Fact>
    Public Sub ChangeEffectSetsTheFillEffectsFilters()
        Dim e As New FillEffecter
        Assert.Null(e.ChangeEffect(FillEffecter.EffectType.Metallic))
        e.fillEffect = New NFillEffect
        e.fillEffect.ImageFiltersCollection.Add(New NFilter)
        Assert.Same(e.fillEffect, e.ChangeEffect(FillEffecter.EffectType.Metallic))
        Assert.NotNull(e.fillEffect.ImageFiltersCollection.Single())
        Assert.Empty(e.ChangeEffect(FillEffecter.EffectType.None).ImageFiltersCollection)
    End Sub

    <Fact>
    Public Sub AFloatBarSettingIsAFloatBar()
        Assert.Equal(ChartType.FloatBar, New FloatBarSetting(1, 2).m_chartType)
    End Sub
End Class
