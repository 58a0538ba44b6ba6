''' <summary>
''' Holds queued clsWork items, XML-serialized as a workList element of work entries; the
''' constructor starts it empty.
''' </summary>
<System.Serializable()> _
Public Class workList
    <System.Xml.Serialization.XmlArrayItemAttribute(GetType(clsWork), ElementName:="work"), _
     System.Xml.Serialization.XmlArrayAttribute(ElementName:="workList")> _
    Public works As System.Collections.ArrayList
    Public Sub New()
        works = New System.Collections.ArrayList
    End Sub
End Class
