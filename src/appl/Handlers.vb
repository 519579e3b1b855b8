Imports System.Threading

Namespace appl
Public Class Handlers

    'Registers handlers for all unhandled exceptions of the application domain and of the GUI thread.
    'Note: the events may be fired asynchronously from different threads.
    Private Shared mCurrentDomain As AppDomain

    ''' <summary>
    ''' Each call adds the handlers again, so calling twice traces every unhandled exception twice.
    ''' Errors during registration are ignored.
    ''' </summary>
    Public Shared Sub RegisterUnhandledExceptionsHandlers()

        Try

            mCurrentDomain = AppDomain.CurrentDomain

            AddHandler mCurrentDomain.UnhandledException, AddressOf AppDomainUnhandledException

            AddHandler Application.ThreadException, AddressOf OnGuiUnhandledException

        Catch
        End Try

    End Sub ' RegisterUnhandledExceptionsHandlers

    ''' <summary>
    ''' Does nothing unless registration ran, and errors are ignored.
    ''' </summary>
    Public Shared Sub UnRegisterUnhandledExceptionsHandlers()
        Try

            If mCurrentDomain IsNot Nothing Then

                ' Remove from running thread
                RemoveHandler mCurrentDomain.UnhandledException, AddressOf AppDomainUnhandledException

                RemoveHandler Application.ThreadException, AddressOf OnGuiUnhandledException

            End If

        Catch
        End Try
    End Sub ' UnRegisterUnhandledExceptionsHandlers

    Private Shared Sub OnGuiUnhandledException(ByVal iSender As [Object], ByVal iEventArgs As ThreadExceptionEventArgs)

        If (iEventArgs.Exception Is Nothing) Then
            Exit Sub
        End If
        ' Exceptions raised while creating a tooltip handle are dropped without a trace line.
        If (iEventArgs.Exception IsNot Nothing) AndAlso _
        iEventArgs.Exception.StackTrace.IndexOf("System.Windows.Forms.ToolTip.CreateHandle()") > -1 Then
            'ignore silently
        Else
            ' Goes through Debug, so the exception is traced and the process keeps running. A
            ' popup appears only when debug asserts are enabled.
            Log.Debug.Exception(iEventArgs.Exception)
        End If

    End Sub

    Private Shared Sub AppDomainUnhandledException(ByVal iSender As [Object], ByVal iEventArgs As UnhandledExceptionEventArgs)

        If TypeOf iEventArgs.ExceptionObject Is ThreadAbortException Then
            Return 'avoid a popup for aborted threads
        End If

        ' ExceptionObject is typed Object, so a thrown value that is not an Exception lands in
        ' Fail.
        If TypeOf iEventArgs.ExceptionObject Is Exception Then

            Log.Debug.Exception(CType(iEventArgs.ExceptionObject, Exception))
        Else  'this basically should never happen

            Log.Debug.Fail("not expected exception", "")

        End If

    End Sub ' AppDomainUnhandledException


End Class

End Namespace
