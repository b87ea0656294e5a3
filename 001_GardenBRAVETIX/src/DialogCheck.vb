''' <summary>
''' The check that the dialogs run on OK: a field that doesn't hold a number is named in a message
''' and gets the focus, and the dialog stays open.
''' </summary>
Friend Module DialogCheck
  Friend Function IsNumberField(ByVal Field As TextBox, ByVal Caption As Label, Optional ByVal WholeNumber As Boolean = False) As Boolean
    Dim number As Double
    If WholeNumber AndAlso Integer.TryParse(Field.Text, 0) OrElse Not WholeNumber AndAlso Double.TryParse(Field.Text, number) Then Return True
    MsgBox(Caption.Text.TrimEnd("："c) & If(WholeNumber, "必须是整数！", "必须是数字！"), MsgBoxStyle.Exclamation, "提示")
    Field.Focus()
    Return False
  End Function
End Module
