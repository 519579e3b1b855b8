Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.BExControls
Imports com.sap.bi.et.Communication

Public Class SystemTests

    ''' <summary>
    ''' Returns the text of the first control with that name at any depth; an absent name throws on
    ''' the index.
    ''' </summary>
    Private Shared Function Field(ByVal iForm As Form, ByVal iName As String) As String
        Return iForm.Controls.Find(iName, True)(0).Text
    End Function

    Private Shared Sub Press(ByVal iForm As Form, ByVal iName As String)
        CType(iForm.Controls.Find(iName, True)(0), Button).PerformClick()
    End Sub

    ' The tabbed dialog of the connection; log off and on from it; the technical names window.
    <Fact>
    Public Sub SystemInformationShowsTheConnectionAndLogsOffAndOn()
        LogOnTo()
        Dim lUsers As New List(Of String)
        Dim lSysInfo As String = ""
        ' There are two actions: the first handles the system information dialog, the second the
        ' window that btnTechnicalNames opens.
        Drive(Sub() BExSystemProperties.ShowSystemInformation(True), _
              Sub(f)
                  lUsers.Add(Field(f, "txtUserName"))
                  ' Disconnecting clears the user name and turns the button into "Connect"; the
                  ' second press connects again and fills the system ID.
                  Press(f, "btnDisconnect")
                  lUsers.Add(Field(f, "txtUserName"))
                  lUsers.Add(Field(f, "btnDisconnect"))
                  Press(f, "btnDisconnect")
                  lUsers.Add(Field(f, "txtSystemID"))
                  Press(f, "btnTechnicalNames")
                  ' cmdOk is pressed after the technical names window has been handled and closed.
                  Press(f, "cmdOk")
              End Sub, _
              Sub(f)
                  lSysInfo = Field(f, "TextBox1")
                  f.Close()
              End Sub)
        Assert.Equal(New String() {"TESTER", "", "Connect", "Q7B"}, lUsers.ToArray)
        Assert.Contains("System Q7B, client 100, user TESTER", lSysInfo)
        Assert.True(CommunicationFactory.Connected)
    End Sub

    ' With the transport dialog active and no GUI attached, the user is asked to log on again with it.
    <Fact>
    Public Sub CheckCTOAndGuiAttachedLogsOnAgainWithTheGui()
        Dim lFolder As String = LogOnTo()
        ' CTODlgActive is added after the first logon, so a second LogOn is needed to read it.
        IO.File.AppendAllText(IO.Path.Combine(lFolder, "system.txt"), "CTODlgActive" & vbTab & "X" & vbLf)
        CommunicationFactory.LogOn(Nothing, False, BExSAPConnection.BExDebugLevel.None)
        Assert.False(CommunicationFactory.SAPConnection.IsGUIAttached)
        ' Answering Yes logs on again with the GUI attached, and the call returns True.
        Assert.True(Drive(Function() BExSystemProperties.CheckCTOAndGuiAttached(Nothing), Click("Yes")))
        Assert.True(CommunicationFactory.SAPConnection.IsGUIAttached)
        CommunicationFactory.LogOff()
        ' This call runs without Drive, so once logged off it must return False without opening
        ' any window.
        Assert.False(BExSystemProperties.CheckCTOAndGuiAttached(Nothing))
    End Sub

End Class
