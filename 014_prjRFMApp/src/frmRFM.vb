''' <summary>
''' The RFM window that main opens.
''' </summary>
Public Class frmRFM
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Text = "RFM"
    End Sub
End Class
