' Plain stand-ins for other programs' objects that a script names by ProgId: a sheet viewer that
' the tabbed viewer docks, and the script dialog that ScriptComServer's scriptGUI opens.
Namespace Stubs
    ''' <summary>
    ''' A sheet viewer: shows the sheet's name (its Text) and a title that showTitle hides.
    ''' </summary>
    Public Class SheetViewer
        Inherits UserControl

        Private ReadOnly m_title As New Label With {.Dock = DockStyle.Top, .Text = "SheetViewer"}
        Private ReadOnly m_sheet As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

        Public Sub New()
            Controls.Add(m_sheet)
            Controls.Add(m_title)
            AddHandler TextChanged, Sub() m_sheet.Text = "sheet: " & Text
        End Sub

        Public Sub showTitle(ByVal visible As Boolean)
            m_title.Visible = visible
        End Sub
    End Class

    ''' <summary>
    ''' A script dialog: shows par0 and returns the dialog's answer (1 for OK, 2 for Cancel).
    ''' </summary>
    Public Class ScriptDialog
        Private m_form As Form

        Public Function showScriptDialog(ByVal par0 As String) As Integer
            m_form = New Form With {.Text = "ScriptDialog"}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
            m_form.Controls.Add(New Label With {.Text = par0, .Dock = DockStyle.Fill})
            m_form.Controls.Add(cancel)
            m_form.Controls.Add(ok)
            m_form.AcceptButton = ok
            m_form.CancelButton = cancel
            Return m_form.ShowDialog()
        End Function

        Public Sub disconnection()
            m_form.Dispose()
            m_form = Nothing
        End Sub
    End Class
End Namespace
