' Helpers of the tests: a stand-in server folder, and driving modal windows as a user would.
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestHelpers

    ''' <summary>A new stand-in server folder with the given files (name, content), set as BEX_SERVER_DIR.</summary>
    Public Function MakeServer(ByVal ParamArray iFiles As String()) As String
        Dim lFolder As String = Path.Combine(Path.GetTempPath(), "bexserver_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(lFolder)
        File.WriteAllText(Path.Combine(lFolder, "system.txt"), "BWSystem" & vbTab & "Q7B" & vbLf & "BWClient" & vbTab & "100" & vbLf & _
            "BWUser" & vbTab & "TESTER" & vbLf & "BWLanguage" & vbTab & "EN" & vbLf & "BWLogSystemName" & vbTab & "Q7BCLNT100" & vbLf & _
            "BWHost" & vbTab & "localhost" & vbLf & "ServerVersion" & vbTab & "750" & vbLf)
        For i As Integer = 0 To iFiles.Length - 2 Step 2
            Dim lPath As String = Path.Combine(lFolder, iFiles(i))
            Directory.CreateDirectory(Path.GetDirectoryName(lPath))
            File.WriteAllText(lPath, iFiles(i + 1))
        Next
        Environment.SetEnvironmentVariable("BEX_SERVER_DIR", lFolder)
        Return lFolder
    End Function

    ''' <summary>Logs on to a new stand-in server folder with the given files.</summary>
    Public Function LogOnTo(ByVal ParamArray iFiles As String()) As String
        Communication.CommunicationFactory.LogOff()
        Dim lFolder As String = MakeServer(iFiles)
        Communication.CommunicationFactory.LogOn(Nothing, False, Communication.BExSAPConnection.BExDebugLevel.None)
        Return lFolder
    End Function

    ''' <summary>
    ''' Runs iAct on each window that opens while iShow runs (the newest open form), one at a time,
    ''' as a user answering them would; returns what iShow returns.
    ''' </summary>
    Public Function Drive(Of T)(ByVal iShow As Func(Of T), ByVal ParamArray iActs As Action(Of Form)()) As T
        Dim lQueue As New Queue(Of Action(Of Form))(iActs)
        Dim lSeen As New List(Of Form)
        Dim lError As Exception = Nothing
        Dim lTimer As New Timer
        lTimer.Interval = 100
        Dim lGiveUp As Date = Now.AddSeconds(30)
        AddHandler lTimer.Tick, Sub()
                                    ' A window that no action closes would hang the run: close it and fail.
                                    If Now > lGiveUp Then
                                        For Each lOpenForm As Form In New ArrayList(Application.OpenForms)
                                            If Not lOpenForm.Modal Then Continue For
                                            If lError Is Nothing Then lError = New TimeoutException("A window stayed open: " & lOpenForm.Text)
                                            lOpenForm.Close()
                                        Next
                                    End If
                                    If lQueue.Count = 0 Then Exit Sub
                                    Dim lOpen As FormCollection = Application.OpenForms
                                    If lOpen.Count = 0 Then Exit Sub
                                    Dim lForm As Form = lOpen(lOpen.Count - 1)
                                    If lSeen.Contains(lForm) OrElse Not lForm.Visible Then Exit Sub
                                    lSeen.Add(lForm)
                                    Dim lAct As Action(Of Form) = lQueue.Dequeue()
                                    ' Run outside the tick, so that a window the action opens gets its turn.
                                    lForm.BeginInvoke(New Action(Sub()
                                                                     Try
                                                                         lAct(lForm)
                                                                     Catch ex As Exception
                                                                         lError = ex
                                                                         lForm.Close()
                                                                     End Try
                                                                 End Sub))
                                End Sub
        lTimer.Start()
        Dim lResult As T
        Try
            lResult = iShow()
        Finally
            lTimer.Stop()
        End Try
        If lError IsNot Nothing Then Throw New Exception("A window's action failed", lError)
        Return lResult
    End Function

    Public Sub Drive(ByVal iShow As Action, ByVal ParamArray iActs As Action(Of Form)())
        Drive(Function()
                  iShow()
                  Return 0
              End Function, iActs)
    End Sub

    ''' <summary>Clicks the button of the window whose text is iText.</summary>
    Public Function Click(ByVal iText As String) As Action(Of Form)
        Return Sub(f) FindButton(f, iText).PerformClick()
    End Function

    Public Function FindButton(ByVal iParent As Control, ByVal iText As String) As Button
        For Each lControl As Control In iParent.Controls
            If TypeOf lControl Is Button AndAlso lControl.Text.Replace("&", "") = iText Then Return CType(lControl, Button)
            Dim lFound As Button = FindButton(lControl, iText)
            If lFound IsNot Nothing Then Return lFound
        Next
        Return Nothing
    End Function


    ''' <summary>Raises a control's event as its input would, through its protected On... method.</summary>
    Public Sub Raise(ByVal iControl As Control, ByVal iMethod As String, ByVal iArgs As EventArgs)
        iControl.GetType.GetMethod(iMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, _
                                   New Type() {iArgs.GetType}, Nothing).Invoke(iControl, New Object() {iArgs})
    End Sub

    ''' <summary>A shown form holding the controls, top to bottom.</summary>
    Public Function Host(ByVal ParamArray iControls As Control()) As Form
        Dim lForm As New Form
        lForm.Size = New Size(500, 400)
        For i As Integer = iControls.Length - 1 To 0 Step -1
            iControls(i).Dock = DockStyle.Top
            iControls(i).TabIndex = i
            lForm.Controls.Add(iControls(i))
        Next
        lForm.Show()
        Application.DoEvents()
        Return lForm
    End Function

End Module
