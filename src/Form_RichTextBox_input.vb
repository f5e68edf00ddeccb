''' <summary>
''' Declares the form class with no members or handlers in its own body.
''' </summary>
Public Class Form_RichTextBox_input

End Class
