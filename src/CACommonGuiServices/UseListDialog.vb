Imports System.Runtime.InteropServices

Imports com.sap.bi.et.common.CACommonGuiServices

Namespace CACommonGuiServices


''' <summary>
''' COM-registered entry point for the where-used dialog, reachable through its ProgId.
''' </summary>
<ProgId("UseListDialog_NET.UseListDialog")> Public Class UseListDialog
    '''<summary>
    '''    Displays the dialog window for the Where-Used list
    '''</summary>
    ''' 
    ''' <remarks>
    '''    Private members
    '''</remarks>

    Private mForm As frmUseList
    Private mGlobalData As BExGlobal
    Private mUseList As Object

    Private gObjType As String
    Private gObjText As String
    Private gObjNameID As String
    Private gSelectedObjID As String
    Private gSelectedObjText As String


    '''<summary>
    '''Holds a reference to BExGlobal.
    '''</summary>
    ''' 
    ''' <remarks> Sets BExGlobal object.  </remarks>
    ''' <param name="Data"></param>

    Public WriteOnly Property GlobalData() As BExGlobal
        Set(ByVal Data As BExGlobal)
            mGlobalData = Data
        End Set
    End Property
    '''<summary>
    '''Holds the ADO Recordset that represents the where used list
    '''</summary>
    ''' 
    ''' <remarks> Sets UseList object.  </remarks>
    ''' <param name="Data"></param>

    Public WriteOnly Property UseList() As Object
        Set(ByVal Data As Object)
            mUseList = Data
        End Set
    End Property

    ' Supplies information about the object to be investigated (type, text, ID)
    Public Sub SetObjectInfo(ByVal iType As String, ByVal iText As String, ByVal iNameID As String)
            gObjType = iType
            gObjText = iText
            gObjNameID = iNameID
        End Sub


    '''<summary>
    '''Starts the Where-Used list as a dialog
    '''</summary>
    ''' 
    ''' <remarks> Shows the dialog form.  </remarks>
    ''' 
    Public Sub Run()
        ' Display dialog
        mForm = New frmUseList
        ' Every Run builds a new form, so no tree content carries over between calls.
        With mForm
            .SetObjectInfo(gObjType, gObjText, gObjNameID)
            .GlobalData = mGlobalData
            ' UseList must be assigned before Init, otherwise Init leaves the tree empty.
            .UseList = mUseList
            .Init()                                 ' Initialize
            ' The object info must be set before ShowDialog, because the Load event builds the
            ' heading from it.
            .ShowDialog()
        End With

        ' Closing after ShowDialog returns releases the form that the Close button only hid.
        mForm.Close()
    End Sub
End Class
End Namespace
