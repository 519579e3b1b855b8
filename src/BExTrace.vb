Imports System.IO

''' <summary>
''' The application's trace: lines go to the System.Diagnostics.Trace listeners, and to the
''' application's trace file in the temp folder once OpenTrace allowed tracing.
''' </summary>
Public Class BExTrace

    Private Shared mAPPPrefix As String = "BEx"
    Private Shared mFileListener As TraceListener

    ''' <summary>The application's name, under which its registry settings are kept.</summary>
    Public Shared ReadOnly Property APPPrefix() As String
        Get
            Return mAPPPrefix
        End Get
    End Property

    ''' <summary>
    ''' Opens the trace of an application. An allow value of "0", "-1" or "" writes no trace file;
    ''' any other value writes one.
    ''' </summary>
    Public Shared Sub OpenTrace(ByVal iApplication As String, ByVal iLevel As TraceLevel, ByVal iAllowTracing As String)
        mAPPPrefix = iApplication
        If iAllowTracing = "0" OrElse iAllowTracing = "-1" OrElse iAllowTracing = "" OrElse mFileListener IsNot Nothing Then Exit Sub
        mFileListener = New TextWriterTraceListener(Path.Combine(Path.GetTempPath(), iApplication & "_trace.txt"))
        System.Diagnostics.Trace.Listeners.Add(mFileListener)
        System.Diagnostics.Trace.AutoFlush = True
    End Sub

    Public Shared Sub WriteLine(ByVal iText As String)
        System.Diagnostics.Trace.WriteLine(iText)
    End Sub

    Public Shared Sub WriteLine(ByVal iLevel As TraceLevel, ByVal iText As String)
        System.Diagnostics.Trace.WriteLine(iText, iLevel.ToString)
    End Sub

    Public Shared Sub WriteException(ByVal iText As String, ByVal iException As Exception)
        System.Diagnostics.Trace.WriteLine(iText & ": " & iException.ToString)
    End Sub

    ''' <summary>The client's system information, one item a line, for support.</summary>
    Public Shared Function SystemInformationComplete() As String
        Dim lInfo As New System.Text.StringBuilder
        lInfo.AppendLine("Application: " & mAPPPrefix)
        lInfo.AppendLine("Operating system: " & Environment.OSVersion.ToString)
        lInfo.AppendLine("Runtime: " & Environment.Version.ToString)
        lInfo.AppendLine("Machine: " & Environment.MachineName)
        lInfo.AppendLine("User: " & Environment.UserName)
        lInfo.AppendLine("Culture: " & Globalization.CultureInfo.CurrentCulture.Name)
        lInfo.AppendLine("Program: " & Application.ExecutablePath)
        lInfo.AppendLine("Working set: " & Environment.WorkingSet \ 1024 & " KB")
        Return lInfo.ToString
    End Function

End Class
