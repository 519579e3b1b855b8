' Provides application-wide tracing through shared state. OpenTrace reads the tracing permission
' and picks the level from an environment variable or the registry, and Push filters messages
' against that level. Every entry ends up in Debug.WriteTraceToFile, which writes to
' System.Diagnostics.Trace. Kill, Trace and Debug each offer Assert, Fail and Exception with
' different outcomes: Kill shows a popup and then kills the process, Trace shows a popup and keeps
' running, and Debug shows a popup only when debug asserts are enabled. When Trace.UnitTestsMode
' is set, all of them throw instead of showing a popup.
Namespace appl
Public Class Log
    ''' <summary>
    ''' Overwritten by OpenTrace with the application name, which forms the environment variable and
    ''' registry key names.
    ''' </summary>
    Private Shared mApplication As String = "XX"
    ''' <summary>
    ''' Tracing permission that OpenTrace reads. The value "-1" makes WriteTraceToFile drop every
    ''' entry, and once it holds "-1" OpenTrace no longer rereads it.
    ''' </summary>
    Private Shared lAllowTracing As String = "0"
    ''' <summary>
    ''' Method whose block is currently open in the trace output. "-INIT-" means no block has been
    ''' written yet, so the first header gets no END line before it.
    ''' </summary>
    Private Shared lLastCallingMethod As String = "-INIT-"
    ''' <summary>
    ''' Threshold that Push compares against. It stays None until OpenTrace or TraceLevel sets it,
    ''' so before then only the negative levels get through Push.
    ''' </summary>
    Private Shared mLevel As Log.Level = Log.Level.None

    Public Shared Sub OpenTrace(ByVal iApplication As String)

        ' Any value other than "-1" is read again, from the per-user registry value first.
        If lAllowTracing <> "-1" Then
            lAllowTracing = BExRegistryServices.RegistryGet(iApplication, "BEXTRACE_ALLOW_" & iApplication, "")
        End If
        ' An empty per-user value falls back to the machine-wide value, and an empty result there
        ' falls back to "0".
        If lAllowTracing = String.Empty Then
            lAllowTracing = BExRegistryServices.RegistryGetHKLMValue(iApplication, "BEXTRACE_ALLOW_" & iApplication, "0")
        End If
        If lAllowTracing = String.Empty Then
            lAllowTracing = "0"
        End If

        ' The system trace level passed here is Off; the filtering in this class is done through
        ' mLevel instead.
        BExTrace.OpenTrace(iApplication, System.Diagnostics.TraceLevel.Off, lAllowTracing)
        mApplication = iApplication

        Dim lEnvvar As String

        lEnvvar = System.Environment.GetEnvironmentVariable("BEXTRACE_" & mApplication)
        ' The registry value is read even when the environment variable is set, because the branch
        ' below still falls back to it.
        Dim lValue As String = BExRegistryServices.RegistryGet(mApplication, "BEXTRACE_" & mApplication, "0")

        ' The environment variable wins and accepts a digit from 1 to 4 or the level name in any
        ' case. An unrecognised non-empty value falls through to the registry value: for example,
        ' "abc" with a registry value of "2" gives Warning. Anything unmatched ends at None.
        If lEnvvar <> String.Empty Then

            If lEnvvar = "4" OrElse lEnvvar.ToLower() = "verbose" Then
                mLevel = Level.Verbose
            ElseIf lEnvvar = "3" OrElse lEnvvar.ToLower() = "info" Then
                mLevel = Level.Info
            ElseIf lEnvvar = "2" OrElse lEnvvar.ToLower() = "warning" Then
                mLevel = Level.Warning
            ElseIf lEnvvar = "1" OrElse lEnvvar.ToLower() = "error" Then
                mLevel = Level.Error
            ElseIf lValue = "4" OrElse lValue.ToLower() = "verbose" Then
                mLevel = Level.Verbose
            ElseIf lValue = "3" OrElse lValue.ToLower() = "info" Then
                mLevel = Level.Info
            ElseIf lValue = "2" OrElse lValue.ToLower() = "warning" Then
                mLevel = Level.Warning
            ElseIf lValue = "1" OrElse lValue.ToLower() = "error" Then
                mLevel = Level.Error
            Else
                mLevel = Level.None
            End If

        Else 'env var not set, check registry

            If lValue = "4" OrElse lValue.ToLower() = "verbose" Then
                mLevel = Level.Verbose
            ElseIf lValue = "3" OrElse lValue.ToLower() = "info" Then
                mLevel = Level.Info
            ElseIf lValue = "2" OrElse lValue.ToLower() = "warning" Then
                mLevel = Level.Warning
            ElseIf lValue = "1" OrElse lValue.ToLower() = "error" Then
                mLevel = Level.Error
            Else
                mLevel = Level.None
            End If

        End If

    End Sub

    ''' <summary>
    ''' Negative members mark assert, fail and exception entries. After OpenTrace, mLevel is between
    ''' 0 and 4, so a negative level always passes the check in Push. A negative level also triggers
    ''' the stack dump in WriteTraceToFile.
    ''' </summary>
    Enum Level
        Assert = -3
        Fail = -2
        Exception = -1
        None = 0
        [Error] = 1
        Warning = 2
        Info = 3
        Verbose = 4
    End Enum

    ''' <summary>
    ''' Frame 0 is this function and frame 1 is its caller, so iNumber counts how many calls up to
    ''' look. For example, 2 passed from Kill.Assert names the method that called Kill.Assert. With
    ''' lOnlyMethod set, only the method name comes back; otherwise the result reads
    ''' Namespace.Type.Method. An exception while reading the frame, such as a frame with no
    ''' declaring type, returns the "(exc)" text instead.
    ''' </summary>
    Private Shared Function GetCallingMethod(ByVal iNumber As Integer, Optional ByVal lOnlyMethod As Boolean = False) As String
        Try
            Dim lObjTrace As New System.Diagnostics.StackTrace

            Dim lMethodName As String = "N/A"
            Dim lName As String = "N/A"

            If lObjTrace IsNot Nothing Then
                If lObjTrace.FrameCount >= iNumber Then
                    lName = lObjTrace.GetFrame(iNumber).GetMethod.DeclaringType.Namespace & "." & lObjTrace.GetFrame(iNumber).GetMethod.DeclaringType.Name & "."
                    lMethodName = lObjTrace.GetFrame(iNumber).GetMethod.Name
                    If lOnlyMethod Then
                        Return lMethodName
                    Else
                        Return lName & lMethodName
                    End If
                Else
                    Return "unknown method calling (objTrace = Nothing)"
                End If
            Else
                Return "unknown method calling (objTrace = Nothing)"
            End If

        Catch exc As Exception
            Return "unknown method calling (exc)"
        End Try
    End Function 'GetCallingMethod

    ''' <summary>
    ''' Both string overloads log at Info, so their text appears only when mLevel is Info or
    ''' Verbose. The two-string form joins its parts with one space.
    ''' </summary>
    Public Shared Sub Push(ByVal lString As String)
        Push(Level.Info, lString)
    End Sub

    Public Shared Sub Push(ByVal lString1 As String, ByVal lString2 As String)
        Push(Level.Info, lString1 & " " & lString2)
    End Sub ' Push

    ''' <summary>
    ''' Setting this skips OpenTrace's parsing and accepts any Level value, including negative ones.
    ''' </summary>
    Public Shared Property TraceLevel() As Level
        Get
            Return mLevel
        End Get
        Set(ByVal Value As Level)
            mLevel = Value
        End Set
    End Property

    Public Shared Sub Push(ByVal lLevel As Level, ByVal lString As String, Optional ByVal ex As System.Exception = Nothing)
        ' Lower numbers are more severe. For example, with mLevel at Warning (2), Error and
        ' Warning entries are written, while Info (3) and Verbose (4) are dropped.
        If lLevel <= CInt(mLevel) Then
            Debug.WriteTraceToFile(lLevel, lString, ex)
        End If
    End Sub

    ''' <summary>
    ''' Each member logs first. In unit-test mode it then throws; otherwise it shows a popup titled
    ''' with "A-", "F-" or "E-" plus the upper-cased name of the calling method, and then kills the
    ''' current process, so no code after the call runs.
    ''' </summary>
    Public Class Kill
        Public Shared Sub Assert(ByVal iExpectedCondition As Boolean, _
                                    Optional ByVal iAdditionalInformation As String = "No information provided")
            If iExpectedCondition = False Then

                ' iExpectedCondition is always False at this point, so the entry reads "False - "
                ' followed by the information.
                Debug.WriteTraceToFile(Level.Assert, iExpectedCondition & " - " & _
                                        iAdditionalInformation)

                If Log.Trace.UnitTestsMode Then
                    Throw New Exception(iAdditionalInformation)
                End If
                ' SetExiting is called before the popup, and the kill only happens after Popup
                ' returns.
                BExMsg.BExAssertMessagePopup.SetExiting()
                BExMsg.BExAssertMessagePopup.Popup("A-" & GetCallingMethod(2, True).ToUpper, "", "")
                Process.GetCurrentProcess().Kill()
            End If
        End Sub
        Public Shared Sub Fail(ByVal iAdditionalInformation As String, _
                                Optional ByVal iDetailedMessage As String = "")
            If (iDetailedMessage <> "") Then
                ' The detailed message is appended after " - ". For example, "Load" with "timeout"
                ' becomes "Load - timeout".
                iAdditionalInformation += " - " & iDetailedMessage
            End If
            Debug.WriteTraceToFile(Level.Fail, iAdditionalInformation)
            If Log.Trace.UnitTestsMode Then
                Throw New Exception(iAdditionalInformation)
            End If

            BExMsg.BExAssertMessagePopup.SetExiting()
            BExMsg.BExAssertMessagePopup.Popup("F-" & GetCallingMethod(2, True).ToUpper, "", "")
            Process.GetCurrentProcess().Kill()
        End Sub 'Fail

        Public Shared Sub Exception(ByVal ex As Exception, _
                                    Optional ByVal iAdditionalInformation As String = Nothing)

            Debug.WriteTraceToFile(Level.Exception, iAdditionalInformation, ex)

            If Log.Trace.UnitTestsMode Then
                ' The thrown exception carries only the additional information, not ex; the
                ' original exception appears only in the trace entry.
                Throw New Exception(iAdditionalInformation)
            End If

            BExMsg.BExAssertMessagePopup.SetExiting()
            BExMsg.BExAssertMessagePopup.Popup("E-" & GetCallingMethod(2, True).ToUpper, ex.GetType.Name, ex.Message)
            Process.GetCurrentProcess().Kill()
        End Sub

    End Class

    ''' <summary>
    ''' Same flow as Kill, except the process keeps running after the popup and trace entries carry
    ''' a "TRACE" prefix.
    ''' </summary>
    Public Class Trace

        ''' <summary>
        ''' Read by Kill, Trace and Debug alike. When True, their Assert, Fail and Exception members
        ''' throw instead of showing a popup.
        ''' </summary>
        Private Shared mUnitTestMode As Boolean

        Public Shared Property UnitTestsMode() As [Boolean]
            Get
                Return mUnitTestMode
            End Get
            Set(ByVal value As [Boolean])
                mUnitTestMode = value
            End Set
        End Property

        Public Shared Sub Assert(ByVal iExpectedCondition As Boolean, _
                                    Optional ByVal iAdditionalInformation As String = "No information provided")
            If iExpectedCondition = False Then

                Debug.WriteTraceToFile(Level.Assert, "TRACE ASSERT " & iExpectedCondition & " - " & _
                                        iAdditionalInformation)

                If mUnitTestMode Then
                    Throw New Exception(iAdditionalInformation)
                End If
                BExMsg.BExAssertMessagePopup.Popup("A-" & GetCallingMethod(2, True).ToUpper, "", "")
            End If
        End Sub

        Public Shared Sub Fail(ByVal iAdditionalInformation As String, _
                                Optional ByVal iDetailedMessage As String = "")
            If (iDetailedMessage <> "") Then
                iAdditionalInformation += " - " & iDetailedMessage
            End If
            Debug.WriteTraceToFile(Level.Fail, "TRACE FAIL " & iAdditionalInformation)
            If mUnitTestMode Then
                Throw New Exception(iAdditionalInformation)
            End If
            BExMsg.BExAssertMessagePopup.Popup("F-" & GetCallingMethod(2, True).ToUpper, "", "")
        End Sub ' Fail

        Public Shared Sub Exception(ByVal ex As Exception, _
                                    Optional ByVal iAdditionalInformation As String = Nothing)

            Debug.WriteTraceToFile(Level.Exception, "TRACE EXCEPTION " & iAdditionalInformation, ex)

            If mUnitTestMode Then
                Throw New Exception(iAdditionalInformation)
            End If


            BExMsg.BExAssertMessagePopup.Popup("E-" & GetCallingMethod(2, True).ToUpper, ex.GetType.Name, ex.Message)
        End Sub

        ''' <summary>
        ''' Shared values that stay set until they are assigned again; nothing in this class reads
        ''' them.
        ''' </summary>
        Public Class Unit
            Private Shared mCache As String = ""
            Private Shared mSomethingToSay As String = ""

            Public Shared Property InputString() As String
                Get
                    Return mCache
                End Get
                Set(ByVal value As String)
                    mCache = value
                End Set
            End Property

            Public Shared Property SomethingToSay() As String
                Get
                    Return mSomethingToSay
                End Get
                Set(ByVal value As String)
                    ' The setter appends instead of replacing. Setting "a" and then "b", CRLF, "c"
                    ' leaves "a, b c, ". ResetSomethingToSay empties it.
                    mSomethingToSay = mSomethingToSay + value.Replace(vbCrLf, " ") + ", "
                End Set
            End Property

            Public Shared Sub ResetSomethingToSay()
                mSomethingToSay = ""
            End Sub

            Private Shared mRD_QueryInpurOfflineFolder As String = ""

            Public Shared Property RD_QueryInpurOfflineFolder() As String
                Get
                    Return mRD_QueryInpurOfflineFolder
                End Get
                Set(ByVal value As String)
                    mRD_QueryInpurOfflineFolder = value
                End Set
            End Property
        End Class


    End Class
    ''' <summary>
    ''' Same entry points as Trace, but a popup appears only when mShowDebugAsserts is set;
    ''' otherwise the call only logs and returns.
    ''' </summary>
    Public Class Debug

        Private Shared mShowDebugAsserts As Boolean = False
        Private Shared mWriteCallingMethods As Boolean = False

        ''' <summary>
        ''' Runs once before Debug is first used, so later changes to the environment variable or
        ''' the registry have no effect. A set BEX_WRITE_CALLING_ON wins: only "true" in any case
        ''' enables the flag, and any other non-empty value disables it. The registry value applies
        ''' only when the variable is unset.
        ''' </summary>
        Shared Sub New()
            mShowDebugAsserts = BExControls.BExSplashScreen.ShowDebugAsserts

            Dim lEnvvar As String = System.Environment.GetEnvironmentVariable("BEX_WRITE_CALLING_ON")

            Dim lValue As Boolean = BExRegistryServices.RegistryGetBool("RD", "BEX_WRITE_CALLING_ON", False)

            If lEnvvar <> String.Empty Then

                If lEnvvar.ToUpper = "TRUE" Then
                    mWriteCallingMethods = True
                Else
                    mWriteCallingMethods = False
                End If
            Else
                mWriteCallingMethods = lValue
            End If

        End Sub

        Public Shared Sub StopHere(Optional ByVal iAdditionalInformation As String = "No information provided")
            'intentionally left empty
        End Sub

        ''' <summary>
        ''' Unlike the other Assert members, this one writes nothing to the trace.
        ''' </summary>
        Public Shared Sub Assert(ByVal iExpectedCondition As Boolean, _
                                    Optional ByVal iAdditionalInformation As String = "No information provided", _
                                    Optional ByVal iDetailedMessage As String = "")
            If iExpectedCondition = False Then

                If (iDetailedMessage <> "") Then
                    iAdditionalInformation += " - " & iDetailedMessage
                End If

                If Log.Trace.UnitTestsMode Then
                    Throw New Exception(iAdditionalInformation)
                End If

                If mShowDebugAsserts Then
                    BExMsg.BExAssertMessagePopup.Popup("DBG-A-" & GetCallingMethod(2, True).ToUpper, "", "")
                End If
            End If
        End Sub

        Public Shared Sub Fail(ByVal iAdditionalInformation As String, _
                                Optional ByVal iDetailedMessage As String = "")

            If (iDetailedMessage <> "") Then
                iAdditionalInformation += " - " & iDetailedMessage
            End If

            WriteTraceToFile(Level.Fail, "DEBUG FAIL ### " & iAdditionalInformation)

            If Log.Trace.UnitTestsMode Then
                Throw New Exception(iAdditionalInformation)
            End If

            If mShowDebugAsserts Then
                BExMsg.BExAssertMessagePopup.Popup("DBG-F-" & GetCallingMethod(2, True).ToUpper, "", "")
            End If

        End Sub ' Fail

        Public Shared Sub Exception(ByVal ex As Exception, _
                            Optional ByVal iAdditionalInformation As String = Nothing)

            WriteTraceToFile(Level.Exception, "DEBUG EXCEPTION ### " & iAdditionalInformation, ex)

            If Log.Trace.UnitTestsMode Then
                ' The caught exception object itself is thrown, whereas Kill and Trace throw a new
                ' exception built from the text.
                Throw ex
            End If

            If mShowDebugAsserts Then
                BExMsg.BExAssertMessagePopup.Popup("DBG-E-" & GetCallingMethod(2, True).ToUpper, ex.GetType.Name, ex.Message)
            End If
        End Sub 'Exception

        Public Shared Sub Exception(ByVal iAdditionalInformation As String, ByVal ex As Exception)

            WriteTraceToFile(Level.Exception, "DEBUG EXCEPTION ### " & iAdditionalInformation, ex)

            If Log.Trace.UnitTestsMode Then
                Throw ex
            End If

            If mShowDebugAsserts Then
                BExMsg.BExAssertMessagePopup.Popup("DBG-E-" & GetCallingMethod(2, True).ToUpper, ex.GetType.Name, ex.Message)
            End If
        End Sub 'Exception

        ''' <summary>
        ''' Frame 3 is three calls above GetCallingMethod. For a direct call such as Kill.Fail
        ''' calling this method, that frame is the method that called Kill.Fail.
        ''' </summary>
        Friend Shared Sub WriteTraceToFile(ByVal lLevel As Level, ByVal lString As String, Optional ByVal ex As System.Exception = Nothing)
            Try
                ' Returning here also skips the Flush at the end.
                If lAllowTracing = "-1" Then
                    Exit Sub
                End If

                Dim lCallingMethod As String = GetCallingMethod(3, False)

                ' The milliseconds are not padded: 5 ms gives ".5", not ".005".
                Dim lCurrentTime As String = String.Concat(DateTime.Now.ToLongTimeString(), ".", CStr(DateTime.Now.Millisecond))

                ' Consecutive entries from the same method share one block. When the method
                ' changes, the previous block gets an END line and a new header starts.
                If lLastCallingMethod <> lCallingMethod Then

                    If lLastCallingMethod <> "-INIT-" Then
                        System.Diagnostics.Trace.WriteLine(lCurrentTime & " ########## END " & lLastCallingMethod & " ##########")
                        System.Diagnostics.Trace.WriteLine("")
                    End If
                    lLastCallingMethod = lCallingMethod

                    System.Diagnostics.Trace.WriteLine("-----------------------------------------------------------")
                    System.Diagnostics.Trace.WriteLine(lCurrentTime & " ########## --> " & lCallingMethod & " ##########")

                End If

                ' An exception block holds ex's own stack trace and also the stack at the point of
                ' logging.
                If ex IsNot Nothing Then
                    ' we got an exception, so write one block
                    System.Diagnostics.Trace.WriteLine("-EXCEPTION-START- " & lCurrentTime & ": " & lString & " ---")
                    System.Diagnostics.Trace.WriteLine("Exception Name: " & ex.GetType.Name)
                    System.Diagnostics.Trace.WriteLine("Exception Message: " & ex.Message)
                    System.Diagnostics.Trace.WriteLine("Exception " & ex.StackTrace)
                    Dim lTrace As New System.Diagnostics.StackTrace
                    If lTrace IsNot Nothing Then
                        System.Diagnostics.Trace.WriteLine("Full Stack:" & lTrace.ToString)
                    End If
                    System.Diagnostics.Trace.WriteLine("-EXCEPTION-END----")
                Else
                    System.Diagnostics.Trace.WriteLine(lCurrentTime & ": " & lString)
                End If

                'only write calling method in debug mode for check
                If lLevel < 0 OrElse (mLevel = Level.Verbose AndAlso mWriteCallingMethods = True) Then
                    System.Diagnostics.Trace.WriteLine("-CALLING-FROM- " & lCurrentTime & ": " & lString & " ---")
                    System.Diagnostics.Trace.WriteLine(New System.Diagnostics.StackTrace().ToString)
                End If

                System.Diagnostics.Trace.WriteLine("-----------------------------------------------------------")

            Catch exc As Exception
                ' If writing fails, the fallback prints the logged exception when there is one,
                ' and otherwise prints the failure itself.
                If ex IsNot Nothing Then
                    System.Diagnostics.Trace.WriteLine(ex.ToString)
                    System.Diagnostics.Trace.WriteLine(ex.Message)
                    System.Diagnostics.Trace.WriteLine(ex.StackTrace)
                Else
                    System.Diagnostics.Trace.WriteLine(exc.ToString)
                End If
            End Try

            ' Flushes after every entry that passed the permission check, including one whose
            ' write failed. This matters because Kill ends the process right after logging.
            System.Diagnostics.Trace.Flush()
        End Sub

    End Class

End Class 'Log

End Namespace 'EndNamespace com.sap.bi.et.common.appl
