Public Class BatchMeasure
  ' True only after OK with the segment length holding a number.
  Public CanRun As Boolean = False

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    If Not IsNumberField(TextBox1, Label2) Then Exit Sub
    CanRun = True
    Me.Close()
  End Sub
End Class
