' Wraps a Nevron NFillEffect and resets its image filters to either none or one newly added
' NFilter, depending on the EffectType passed to ChangeEffect.
Imports Nevron.Standard
Imports Nevron.GraphicsCore
Imports Nevron.Utility

Public Class FillEffecter
    Enum EffectType
        None
        Metallic
    End Enum
    Private m_fillEffect As NFillEffect
    Public Property fillEffect() As NFillEffect
        Get
            Return m_fillEffect
        End Get
        Set(ByVal value As NFillEffect)
            m_fillEffect = value
        End Set
    End Property

    ''' <summary>
    ''' Clears the existing filters first, so repeated calls replace rather than stack filters;
    ''' returns Nothing and changes nothing when no fill effect is set.
    ''' </summary>
    Public Function ChangeEffect(ByVal et As EffectType) As NFillEffect
        If m_fillEffect Is Nothing Then
            Return Nothing
        End If
        m_fillEffect.ImageFiltersCollection.Clear()
        If et = EffectType.Metallic Then
            Dim filter As New NFilter
            m_fillEffect.ImageFiltersCollection.Add(filter)
        End If
        Return m_fillEffect
    End Function
End Class
