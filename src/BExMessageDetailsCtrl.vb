''' <summary>
''' Declares the class with an empty body that adds no behavior.
''' </summary>
Public Class BExMessageDetailsCtrl

End Class
