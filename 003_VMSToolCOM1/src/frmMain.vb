''' <summary>
''' The plug-in's form: clsStart keeps a field of this type and never creates it.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form
End Class
