''' <summary>
''' Dialog whose two buttons close it with Yes or No for the caller to read from DialogResult.
''' </summary>
Public Class Vencimiento

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.No
    End Sub
End Class
