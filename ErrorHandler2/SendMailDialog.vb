''' <summary>
''' Declares the class; its body here adds no members.
''' </summary>
Public Class SendMailDialog

End Class
