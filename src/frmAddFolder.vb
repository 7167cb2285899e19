''' <summary>
''' Modal dialog for one mapped folder: a host path, a sandbox path that CheckBox2 can leave empty,
''' and a read-only tick; each button sets DialogResult before closing so the opener can read the
''' outcome.
''' </summary>
Public Class frmAddFolder

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>Ticked stands for the sandbox's default folder: TextBox2 stays empty and read-only.</summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        ' Clearing first means the locked box never keeps a stale path.
        If CheckBox2.Checked Then TextBox2.Text = ""
        TextBox2.ReadOnly = CheckBox2.Checked
    End Sub
End Class
