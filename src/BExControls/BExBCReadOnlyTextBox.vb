Namespace BExControls

    ''' <summary>A text box that shows a value the user can select and copy, but not change.</summary>
    Public Class BExBCReadOnlyTextBox
        Inherits TextBox

        Public Sub New()
            [ReadOnly] = True
        End Sub

    End Class

    Public Class BExSplashScreen
        ''' <summary>When set before the first check, failed debug checks show the error popup.</summary>
        Public Shared ShowDebugAsserts As Boolean = False
    End Class

End Namespace
