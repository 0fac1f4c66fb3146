''' <summary>
''' Form whose tab pages can be removed with the Delete key, and whose text boxes on every page are
''' hidden or shown together by the html check box.
''' </summary>
Public Class Form5

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.icon
    End Sub

    'Enlever un onglet avec la touche Suppr
    Private Sub TabControl1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TabControl1.KeyDown
        ' Delete removes only the currently selected page, and only while at least one page
        ' exists.
        If TabControl1.TabPages.Count > 0 Then
            If e.KeyCode = Keys.Delete Then
                TabControl1.TabPages.Remove(TabControl1.SelectedTab)
            End If
        End If
    End Sub

    'Masquer ou afficher les infos en html
    Private Sub html_CheckedChanged(sender As Object, e As System.EventArgs) Handles html.CheckedChanged
        Dim tb As TextBox
        ' Checked hides the text boxes and unchecked shows them again; pages added later keep
        ' their own visibility until the box changes.
        If html.Checked = True Then
            For Each tp As TabPage In TabControl1.TabPages
                For Each ctrl As Control In tp.Controls
                    ' Only direct children of each page are checked, so text boxes nested inside
                    ' other containers are left unchanged.
                    If InStr(ctrl.GetType.ToString, "TextBox") <> 0 Then
                        tb = CType(ctrl, TextBox)
                        tb.Visible = False
                    End If
                Next
            Next
        Else
            For Each tp As TabPage In TabControl1.TabPages
                For Each ctrl As Control In tp.Controls
                    If InStr(ctrl.GetType.ToString, "TextBox") <> 0 Then
                        tb = CType(ctrl, TextBox)
                        tb.Visible = True
                    End If
                Next
            Next
        End If
    End Sub
End Class
