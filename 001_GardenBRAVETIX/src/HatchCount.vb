Public Class HatchCount
  ' True only after OK with every number field holding a number.
  Public CanRun As Boolean = False

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    If Not (IsNumberField(TextBox2, Label3) AndAlso IsNumberField(TextBox3, Label4) AndAlso IsNumberField(TextBox4, Label5) AndAlso IsNumberField(TextBox5, Label6)) Then Exit Sub
    CanRun = True
    Me.Close()
  End Sub
End Class
