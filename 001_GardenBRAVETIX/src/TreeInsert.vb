Public Class TreeInsert
  ' True only after OK with every number field holding a number.
  Public CanRun As Boolean = False

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    If Not (IsNumberField(TextBox2, Label2, True) AndAlso IsNumberField(TextBox3, Label3) AndAlso IsNumberField(TextBox5, Label4) AndAlso IsNumberField(TextBox6, Label5)) Then Exit Sub
    CanRun = True
    Me.Close()
  End Sub
End Class
