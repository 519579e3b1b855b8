Imports System.IO
Imports com.sap.bi.et.Common.BExTextsServices

Public Class TextPoolTests

    ''' <summary>
    ''' Three tab-separated records of five fields each, joined by line feeds with no feed after the
    ''' last; two records share the BEX BEX prefix and one is under REP SALES.
    ''' </summary>
    Private Const cPool As String = "BEX" & vbTab & "BEX" & vbTab & "HELLO" & vbTab & "EN" & vbTab & "Hello" & vbLf & _
                                    "BEX" & vbTab & "BEX" & vbTab & "BYE" & vbTab & "EN" & vbTab & "Bye" & vbLf & _
                                    "REP" & vbTab & "SALES" & vbTab & "T1" & vbTab & "EN" & vbTab & "Sales"

    ''' <summary>
    ''' Reads textpool.txt from the folder, sorts the lines so the order the dialog writes them in
    ''' does not matter, joins them with "|" and turns tabs into spaces; lines "B&lt;tab&gt;x" and
    ''' "A&lt;tab&gt;y" give "A y|B x".
    ''' </summary>
    Private Shared Function Pool(ByVal iFolder As String) As String
        Dim lLines As String() = File.ReadAllLines(Path.Combine(iFolder, "textpool.txt"))
        Array.Sort(lLines)
        Return String.Join("|", lLines).Replace(vbTab, " ")
    End Function

    ' An added, a changed and a deleted text reach the server; OK returns the selected key.
    <Fact>
    Public Sub EditedTextsReachTheServerAndOKReturnsTheKey()
        ' The folder returned is the one whose textpool.txt is checked at the end and whose
        ' system.txt is moved away below.
        Dim lFolder As String = LogOnTo("textpool.txt", cPool)
        Dim lKey As String = Drive(Function() BExdlgTextpoolMaintenance.MaintainBExTextpool(Nothing), _
            Sub(f)
                Dim lDialog As BExdlgTextpoolMaintenance = CType(f, BExdlgTextpoolMaintenance)
                Dim lTexts As dtsBExTextPoolTexts.DTABEXTEXTPOOLDataTable = lDialog.dtsTexts.DTABEXTEXTPOOL
                ' The first click switches the dialog into edit mode, so the grid must become
                ' writable.
                lDialog.btnEditSave.PerformClick()
                Assert.False(lDialog.dtgTextpool.ReadOnly)
                ' The rows are copied into an ArrayList first, so a Delete inside the loop cannot
                ' disturb the collection being walked.
                For Each lRow As dtsBExTextPoolTexts.DTABEXTEXTPOOLRow In New ArrayList(lTexts.Rows)
                    If lRow.KEY = "HELLO" Then lRow.TEXT = "Hello again"
                    If lRow.KEY = "BYE" Then lRow.Delete()
                Next
                Dim lNew As dtsBExTextPoolTexts.DTABEXTEXTPOOLRow = lTexts.NewDTABEXTEXTPOOLRow
                ' The assertion at the end expects this key in the pool as WELCOME, so the key
                ' entered is normalised before it is stored.
                lNew.KEY = "wel-come"
                lNew.TEXT = "Welcome"
                lNew.LANGU = "EN"
                lTexts.AddDTABEXTEXTPOOLRow(lNew)
                ' A save that fails at the server keeps the changes in edit mode.
                Dim lSystem As String = Path.Combine(lFolder, "system.txt")
                ' With system.txt renamed, the second click's save fails; moving it back lets the
                ' third click save for real.
                File.Move(lSystem, lSystem & ".off")
                lDialog.btnEditSave.PerformClick()
                Assert.False(lDialog.dtgTextpool.ReadOnly)
                File.Move(lSystem & ".off", lSystem)
                lDialog.btnEditSave.PerformClick()
                ' Row 0 holds HELLO, which is the key OK must hand back.
                lDialog.dtgTextpool.CurrentRowIndex = 0
                lDialog.btnOK.PerformClick()
            End Sub, Sub(f) f.Close())
        ' HELLO carries its new text, BYE is gone, WELCOME is added under BEX BEX, and the REP
        ' record is untouched.
        Assert.Equal("BEX BEX HELLO EN Hello again|BEX BEX WELCOME EN Welcome|REP SALES T1 EN Sales", Pool(lFolder))
        Assert.Equal("HELLO", lKey)
    End Sub

    ' Cancel returns no key and changes nothing; without change rights the grid stays read-only; OK on an empty list returns no key.
    <Fact>
    Public Sub CancelChangesNothingAndRightsAreKept()
        Dim lFolder As String = LogOnTo("textpool.txt", cPool)
        ' Adding TEXTS_NO_CHANGE to the system file takes away the right to change texts for this
        ' log-on.
        File.AppendAllText(Path.Combine(lFolder, "system.txt"), "TEXTS_NO_CHANGE" & vbTab & "X" & vbLf)
        Dim lEditable As Boolean = True
        Dim lKey As String = Drive(Function() BExdlgTextpoolMaintenance.MaintainBExTextpool(Nothing), _
            Sub(f)
                Dim lDialog As BExdlgTextpoolMaintenance = CType(f, BExdlgTextpoolMaintenance)
                ' True if either the edit button is usable or the grid is writable, so the
                ' assertion below needs both to be blocked.
                lEditable = lDialog.btnEditSave.Enabled OrElse Not lDialog.dtgTextpool.ReadOnly
                ' An unsaved change in the dataset that Cancel must throw away.
                lDialog.dtsTexts.DTABEXTEXTPOOL(0).TEXT = "changed"
                lDialog.btnCancel.PerformClick()
            End Sub)
        Assert.Equal("", lKey)
        Assert.False(lEditable)
        ' The pool still holds all three original records, in sorted order.
        Assert.Equal(Pool(lFolder), "BEX BEX BYE EN Bye|BEX BEX HELLO EN Hello|REP SALES T1 EN Sales")
        ' Logs on again with a pool that holds only the REP record, so the dialog opens with
        ' nothing to select.
        LogOnTo("textpool.txt", "REP" & vbTab & "SALES" & vbTab & "T1" & vbTab & "EN" & vbTab & "Sales")
        lKey = Drive(Function() BExdlgTextpoolMaintenance.MaintainBExTextpool(Nothing), _
                     Sub(f) CType(f, BExdlgTextpoolMaintenance).btnOK.PerformClick())
        Assert.Equal("", lKey)
    End Sub

End Class
