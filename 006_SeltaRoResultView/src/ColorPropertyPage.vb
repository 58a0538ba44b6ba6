Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Imaging


Partial Public Class ColorPropertyPage
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Designer setup only sets the page's name and size.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
