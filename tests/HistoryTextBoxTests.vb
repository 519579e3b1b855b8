Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.BExControls

Public Class HistoryTextBoxTests

    ' The value is read from and written to the registry as RegMode says.
    <Fact>
    Public Sub ValueFollowsTheRegistryModes()
        ' A fresh application key per run keeps values from other runs out of the registry reads.
        Dim lApp As String = "HTB" & Guid.NewGuid.ToString("N")
        BExRegistryServices.RegistrySet(lApp, "QUERY", "ZSALES")
        Dim lBox As New BExBCHistoryTextBox2
        Dim lForm As Form = Host(lBox)
        Try
            lBox.RegGetValue(lApp, "QUERY", BExControlsConst.EnumRegMode.read_only)
            Assert.Equal("ZSALES", lBox.Key)
            lBox.Key = "ZCOSTS"
            ' In read_only mode RegSetValue writes nothing, so the registry still holds ZSALES.
            lBox.RegSetValue()
            Assert.Equal("ZSALES", BExRegistryServices.RegistryGet(lApp, "QUERY", ""))
            lBox.RegMode = BExControlsConst.EnumRegMode.read_And_Write
            lBox.RegSetValue()
            Assert.Equal("ZCOSTS", BExRegistryServices.RegistryGet(lApp, "QUERY", ""))
            ' In write_only mode RegGetValue leaves Key alone, so it stays ZOTHER.
            lBox.RegMode = BExControlsConst.EnumRegMode.write_only
            lBox.Key = "ZOTHER"
            lBox.RegGetValue()
            Assert.Equal("ZOTHER", lBox.Key)
        Finally
            lForm.Close()
        End Try
    End Sub

    ' Keys committed to the history come back, newest first, in the drop-down of a new box.
    <Fact>
    Public Sub CommittedKeysComeBackInANewBox()
        Dim lApp As String = "HTB" & Guid.NewGuid.ToString("N")
        Dim lBox As New BExBCHistoryTextBox2
        Dim lForm As Form = Host(lBox)
        lBox.RegKeyAppKey = lApp
        lBox.RegKeyValueKey = "QUERY"
        lBox.SetHistoryOn(lApp, "QUERY_HIST")
        ' Each key is committed newest first, and a repeated key moves up instead of appearing
        ' twice. Trace: ZFIRST, then ZSECOND ZFIRST, then ZFIRST ZSECOND, then ZTHIRD ZFIRST
        ' ZSECOND.
        For Each lKey As String In New String() {"ZFIRST", "ZSECOND", "ZFIRST", "ZTHIRD"}
            lBox.SetKey(lKey)
            lBox.CommitKeyToHistory()
        Next
        ' The drop-down of the same box follows the history, and a picked row gives its own key.
        Assert.Equal(New Object() {"ZTHIRD", "ZFIRST", "ZSECOND"}, New ArrayList(lBox.Items).ToArray)
        Assert.Equal("ZTHIRD", lBox.Text)
        lBox.SelectedIndex = 1
        ' Raising SelectionChangeCommitted after picking row 1 sets Key to that row, ZFIRST.
        Raise(lBox, "OnSelectionChangeCommitted", EventArgs.Empty)
        Assert.Equal("ZFIRST", lBox.Key)
        lForm.Close()
        ' After the form closes, the history is stored as one registry value with the keys joined
        ' by line feeds.
        Assert.Equal("ZTHIRD" & vbLf & "ZFIRST" & vbLf & "ZSECOND", BExRegistryServices.RegistryGet(lApp, "QUERY_HIST", ""))
        Dim lAgain As New BExBCHistoryTextBox2
        lForm = Host(lAgain)
        ' A new box reading the same value lists the keys in the same order.
        lAgain.SetHistoryOn(lApp, "QUERY_HIST")
        Assert.Equal(New Object() {"ZTHIRD", "ZFIRST", "ZSECOND"}, New ArrayList(lAgain.Items).ToArray)
        lForm.Close()
    End Sub

End Class
