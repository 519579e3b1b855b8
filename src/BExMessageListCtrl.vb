''' <summary>
''' Builds the control by calling InitializeComponent each time an instance is constructed.
''' </summary>
Public Class BExMessageListCtrl

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
