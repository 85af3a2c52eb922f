''' <summary>
''' Declares the form's class and adds no members or handlers of its own.
''' </summary>
Public Class FormLoadingDialog

End Class
