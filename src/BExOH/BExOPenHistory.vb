Option Strict On
Option Explicit On 

Imports System.Xml

Imports com.sap.bi.et.common.BExTextServices
Imports com.sap.bi.et.common.BExRegistryServices
Imports com.sap.bi.et.common.BExFileServices
Imports com.sap.bi.et.common.BExObjects

Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports com.sap.bi.et.Communication


Namespace BExOH

    '-----------------------------------------------
    '<summary>
    'Represents the Class <c>BExOpenHistory
    '</summary>
    '-----------------------------------------------
    Public Class BExOpenHistory

        Private Const cHISTORYOH As String = "HISTORY"
        ''' <summary>
        ''' Always the dtaBExOH table of msdts. Both are replaced together in LoadHistory.
        ''' </summary>
        Private Shared msdtaBExOH As BExOHdtsOpenHistory.dtaBExOHDataTable

        Private Shared mOnce As Boolean = False
        ''' <summary>
        ''' Used only in the trace message of SaveHistory. The history itself is kept in the
        ''' registry.
        ''' </summary>
        Private Const cFileNameOH As String = "BExOH.bin"

        Private Shared msdts As BExOHdtsOpenHistory

        Private Sub New()
        End Sub

        Shared Sub New()
            Init()
        End Sub

        Public Shared Sub Init()
            ' Guards against loading twice and registering the handler twice. The shared
            ' constructor already calls Init, so later calls do nothing.
            If Not mOnce Then
                mOnce = True
                LoadHistory()
                AddHandler CommunicationFactory.MainConnectionChanged, AddressOf CommunicationFactory_MainConnectionChanged
            End If
        End Sub

        Public Shared Sub Terminate()
            ' If no connection exists at this point, saving fails and is only traced.
            SaveHistory()
        End Sub

        '-----------------------------------------------
        '<summary>
        'ResetHistory : 
        'Resets the History 
        '</summary>
        '<returns>Void</returns>
        '<remarks></remarks>
        '-----------------------------------------------
        Public Shared Sub ResetHistory()
            ' Clears rows of every log system; the menus and list views are rebuilt and the empty
            ' table is saved.
            msdtaBExOH.Clear()
            AlignMenuOH()
        End Sub

        '-----------------------------------------------
        '<summary>
        'SaveHiststory : 
        'Saves the current history by  accessing the registry bExLogSys. 
        '</summary>
        '<returns>Void</returns>
        '<remarks></remarks>
        '-----------------------------------------------
        Private Shared Sub SaveHistory()
            Try
                Dim f As New StringStream
                msdts.WriteXml(f, System.Data.XmlWriteMode.WriteSchema)
                ' The whole table is written with its schema, including rows of other log systems,
                ' under the value named after the current connection's log system. With no
                ' connection this throws and is only traced.
                RegistrySet(BExTrace.APPPrefix & "\" & cHISTORYOH, CommunicationFactory.SAPConnection.BWLogSystemName, f.GetString)

            Catch ex As Exception
                BExTrace.WriteException("Saving of History to" & ResolveFilename(cFileNameOH), ex)
            End Try
        End Sub

        '-----------------------------------------------
        '<summary>
        'LoadHistory : 
        'Loads the History by accessing the registry bExLogSys. 
        '</summary>
        '<returns>Void</returns>
        '<remarks></remarks>
        '-----------------------------------------------
        Private Shared Sub LoadHistory()
            msdts = New BExOHdtsOpenHistory

            ' Without a connection there is no value name to read, so the history starts empty.
            ' A connection change and TestAction ReInit load it again.
            If CommunicationFactory.SAPConnection Is Nothing Then
                'This happens, if no active connection exists. This is the case, when a BEx/BW Workbench is opened, but 
                'the BW connection is not yet activated.
                msdts = New BExOHdtsOpenHistory
                msdtaBExOH = msdts.dtaBExOH
                Exit Sub
            End If

            'Incorrect XML structure in the registry may qause serious problems in BEx products. 
            'Therefore we need very flexible error handling here, although this looks ugly.

            'if the XML is not valid, than error handling behaves as below. XML data will be discarded and regenerated.
            Try
                ' The history is one registry value per log system under APPPrefix\HISTORY, named
                ' after the log system of the active connection.
                msdts.ReadXml(New StringStream(RegistryGet(BExTrace.APPPrefix & "\" & cHISTORYOH, CommunicationFactory.SAPConnection.BWLogSystemName, "")))
            Catch exXml As Xml.XmlException
                'xml is invalid
                BExTrace.WriteException("Nonfatal: Exception ", exXml)

                Try
                    ' Overwriting the stored value discards the data that failed to load, so the
                    ' next load does not meet it again.
                    RegistrySet(BExTrace.APPPrefix & "\" & cHISTORYOH, CommunicationFactory.SAPConnection.BWLogSystemName, "")
                Catch ex As Exception
                End Try
                ' ReadXml may have loaded some rows before failing, so a fresh data set is used
                ' instead of the partly filled one.
                msdts = New BExOHdtsOpenHistory
            Catch exXml As Runtime.Serialization.SerializationException
                'xml is invalid
                BExTrace.WriteException("Nonfatal: Exception ", exXml)

                Try
                    RegistrySet(BExTrace.APPPrefix & "\" & cHISTORYOH, CommunicationFactory.SAPConnection.BWLogSystemName, "")
                Catch ex As Exception
                    BExTrace.WriteException("Nonfatal: Exception on Discard BExOH.bin", exXml)
                End Try
                msdts = New BExOHdtsOpenHistory
            Catch exXml As System.Reflection.TargetInvocationException
                'xml is invalid
                BExTrace.WriteException("Nonfatal: Exception ", exXml)

                Try
                    RegistrySet(BExTrace.APPPrefix & "\" & cHISTORYOH, CommunicationFactory.SAPConnection.BWLogSystemName, "")
                Catch ex As Exception
                    BExTrace.WriteException("Nonfatal: Exception on Discard BExOH.bin", exXml)
                End Try
                msdts = New BExOHdtsOpenHistory
            Catch exXml As FormatException
                'e.g. DateTime format error
                BExTrace.WriteException("Nonfatal: Exception ", exXml)

                Try
                    RegistrySet(BExTrace.APPPrefix & "\" & cHISTORYOH, CommunicationFactory.SAPConnection.BWLogSystemName, "")
                Catch ex As Exception
                    BExTrace.WriteException("Nonfatal: Exception on Discard BExOH.bin", exXml)
                End Try
                msdts = New BExOHdtsOpenHistory
            End Try

            ' Every branch above may replace msdts, so the table reference is taken only here. Set
            ' earlier, it would keep pointing at a data set that has been discarded.
            msdtaBExOH = msdts.dtaBExOH
        End Sub

        '-----------------------------------------------------
        '<summary>
        'Event raised if an Menu Entry in the Menu 'History' is selected, </summary>Resubmits the Query
        '</summary>
        '----------------------------------------------------
        Public Shared Event SelectOpenEntry(ByVal iOpenObject As BExOpenHistoryEventArgs)
        ''' <summary>
        ''' Lets other code raise SelectOpenEntry for a row, the same way a menu click does.
        ''' </summary>
        Public Shared Sub RaiseSelectOpenEntry(ByVal lr As BExOHdtsOpenHistory.dtaBExOHRow)
            RaiseEvent SelectOpenEntry(New BExOpenHistoryEventArgs(lr))
        End Sub
        Public Class BExOpenHistoryEventArgs

            Public mOpenedRow As BExOHdtsOpenHistory.dtaBExOHRow

            Friend Sub New(ByVal iOpenRow As BExOHdtsOpenHistory.dtaBExOHRow)
                mOpenedRow = iOpenRow
            End Sub

            Public ReadOnly Property Techname() As String
                Get
                    Return mOpenedRow.TECHNAME
                End Get
            End Property

            Public ReadOnly Property Objecttype() As BExObjectType
                Get
                    ' OBJTYPE is stored as an integer and cast back to the enum.
                    Return CType(mOpenedRow.OBJTYPE, BExObjectType)
                End Get
            End Property
        End Class

        '-----------------------------------------------
        '<summary>
        'SetMenueOH : 
        'Sets the Menu and returns the Menu 
        '</summary>
        '<param name="iMenu">Menu Object</param>
        '<param name="iManager">MainFrameBarManager Object, 
        'this Menu will be added to</param>
        '<returns>Menu Object</returns>
        '<remarks></remarks>
        '-----------------------------------------------
        Private Shared msMnuOHNet As MenuItem
        Private Shared msMnuOHSync As ParentBarItem
        Private Shared msManager As MainFrameBarManager
        ''' <summary>
        ''' Maps a menu position to its history row. It is filled in the same order as the menu
        ''' items are added.
        ''' </summary>
        Private Shared msMnuOHIndex2Row As ArrayList

        '-----------------------------------------------------
        '<summary>
        'Sets the Menu of the Open History and determines the Index of the Open History Menu</summary>
        '</summary>
        '----------------------------------------------------
        Public Shared Function SetMenuOH(ByRef iMenu As MenuItem) As MenuItem
            ' Only one menu kind is active at a time, because both kinds rebuild the single
            ' msMnuOHIndex2Row list. Setting one clears the other.
            msMnuOHNet = iMenu
            msMnuOHSync = Nothing
            msManager = Nothing
            ' The view must exist before aligning, since the align routines dereference msdtvmnuOH
            ' once a menu is set.
            InitDataViewMenuOH()
            AlignMenuOH()
            Return iMenu
        End Function

        '-----------------------------------------------------
        '<summary>
        'Sets the Menu of the Open History and determines the Index of the Open History Menu</summary>
        '</summary>
        '----------------------------------------------------
        Public Shared Function SetMenuOH(ByVal iMenu As ParentBarItem, ByVal iManager As MainFrameBarManager) As ParentBarItem
            ' Same rule as the classic overload: the classic menu is dropped so only the toolbar
            ' menu fills msMnuOHIndex2Row.
            msMnuOHSync = iMenu
            msManager = iManager
            msMnuOHNet = Nothing
            InitDataViewMenuOH()
            AlignMenuOH()
            Return iMenu
        End Function

        '-----------------------------------------------------
        '<summary>
        'returns the current List of Entries in Open History, filtered for the system.
        '</summary>
        '<remarks></remarks>
        '----------------------------------------------------
        Public Shared Function GetCurrentList() As BExOHdtsOpenHistory.dtaBExOHDataTable
            ' Returns copies in a new table, so changes to the returned rows do not reach the
            ' history. The view is rebuilt first so it exists even when no menu has been set.
            Dim dt As New BExOHdtsOpenHistory.dtaBExOHDataTable
            Dim r As BExOHdtsOpenHistory.dtaBExOHRow
            InitDataViewMenuOH()
            For Each rv As Data.DataRowView In msdtvmnuOH
                r = CType(rv.Row, BExOHdtsOpenHistory.dtaBExOHRow)
                If r.LOGSYSTEMNAME = CurrentLogSystemName Then
                    dt.AdddtaBExOHRow(r.LOGSYSTEMNAME, r.DESCRIPTION, r.TECHNAME, r.SEL, r.TMSTMP, r.ISOPEN, r.OBJTYPE)
                End If
            Next rv
            Return dt
        End Function

        '-----------------------------------------------
        '<summary>
        'Records the Open Document into the Open History
        'in case the Open History Menu exist, it will be aligned.
        '</summary>
        '<param name="iTechName">The Techname of the Document to be recorded</param>
        '<param name="iText">The Description of the Document to be recorded</param>
        '<remarks>
        'If the Documemnt already exists in Open History, the Timestamp will be modified
        '</remarks>
        '-----------------------------------------------
        Public Shared Sub RecordDocumentOpen(ByVal iTechName As String, ByVal iText As String, ByVal iObjectType As BExObjectType)
            ' Offline, CurrentLogSystemName yields the fixed fallback name, so the entry is stored
            ' under that name.
            RecordDocumentOpen(iTechName, iText, iObjectType, CurrentLogSystemName)
        End Sub


        '-----------------------------------------------
        '<summary>
        'Records the Open Document into the Open History
        'in case the Open History Menu exist, it will be aligned.
        '</summary>
        '<param name="iTechName">The Techname of the Document to be recorded</param>
        '<param name="iText">The Description of the Document to be recorded</param>
        '<remarks>
        'If the Documemnt already exists in Open History, the Timestamp will be modified
        '</remarks>
        '-----------------------------------------------
        Private Shared Sub RecordDocumentOpen(ByVal iTechName As String, ByVal iText As String, ByVal iObjectType As BExObjectType, ByVal iLogSystemName As String)
            Dim lOpenhistorydt As BExOHdtsOpenHistory.dtaBExOHRow

            For Each lOpenhistorydt In msdtaBExOH.Rows
                ' An entry is unique by techname, log system and object type. The same techname on
                ' another system gets its own row.
                If lOpenhistorydt.TECHNAME = iTechName AndAlso lOpenhistorydt.LOGSYSTEMNAME = iLogSystemName AndAlso lOpenhistorydt.OBJTYPE = CInt(iObjectType) Then
                    'EXIT if we find the Row, in case the Document already exists
                    lOpenhistorydt.TMSTMP = Date.Now
                    lOpenhistorydt.ISOPEN = True
                    lOpenhistorydt.AcceptChanges()
                    AlignMenuOH()
                    Exit Sub
                End If
            Next lOpenhistorydt

            'Otherwise, we add the pOpenDocument to the Open History. 
            lOpenhistorydt = msdtaBExOH.NewdtaBExOHRow
            lOpenhistorydt.DESCRIPTION = iText
            lOpenhistorydt.TECHNAME = iTechName
            lOpenhistorydt.TMSTMP = Date.Now
            lOpenhistorydt.OBJTYPE = CInt(iObjectType)
            lOpenhistorydt.SEL = False
            lOpenhistorydt.ISOPEN = True
            lOpenhistorydt.LOGSYSTEMNAME = iLogSystemName
            msdtaBExOH.AdddtaBExOHRow(lOpenhistorydt)
            AlignMenuOH()

        End Sub

        '------------------------------------------------------------
        '<summary>
        'Marks the entry as closed in the open history
        '</summary>
        '<param name="iTechName">The techname of the element that was closed</param>
        '<param name="iObjecttype">The object type of the element that was closed</param>
        '<param name="iText">The technical name answer str</param>
        '<returns>The technical name answer str</returns>
        '<remarks></remarks>
        '------------------------------------------------------------
        Public Shared Sub RecordDocumentClose(ByVal iTechName As String, ByVal iObjecttype As BExObjectType, Optional ByVal iText As String = "")
            Dim lOpenhistorydt As BExOHdtsOpenHistory.dtaBExOHRow
            Dim lCSys As BExSAPConnection = CommunicationFactory.SAPConnection
            ' With no connection nothing is marked closed and the menus are not rebuilt.
            If lCSys Is Nothing Then
                Exit Sub
            End If

            For Each lOpenhistorydt In msdtaBExOH.Rows
                ' Matching ignores language, since IsSystem compares only the log system name.
                ' Every matching row is marked, not just the first.
                If iTechName = lOpenhistorydt.TECHNAME AndAlso iObjecttype = CType(lOpenhistorydt.OBJTYPE, BExObjectType) AndAlso IsSystem(lOpenhistorydt, lCSys.BWLogSystemName, lCSys.BWLanguage) Then
                    lOpenhistorydt.ISOPEN = False
                End If
            Next lOpenhistorydt
            AlignMenuOH()
        End Sub

        '-----------------------------------------------
        '<summary>
        'Deletes all elements with the given techname and the given objecttype
        'from the open history
        '</summary>
        '<param name="iTechName">The technique name of the elements that will be deleted</param>
        '<param name="iObjecttype">The object type of the elements that will be deleted</param>
        '<remarks></remarks>
        '-----------------------------------------------
        Public Shared Sub RecordDocumentDelete(ByVal iTechName As String, ByVal iObjecttype As BExObjectType)
            Dim lOpenhistorydt As BExOHdtsOpenHistory.dtaBExOHRow
            Dim lRemList As New ArrayList

            For Each lOpenhistorydt In msdtaBExOH.Rows
                If iTechName = lOpenhistorydt.TECHNAME AndAlso iObjecttype = CType(lOpenhistorydt.OBJTYPE, BExObjectType) Then
                    'collect the Row and remove it after the loop
                    ' Matching here ignores the log system, so rows of every system are removed.
                    lRemList.Add(lOpenhistorydt)
                End If
            Next lOpenhistorydt

            'remove the found entries
            For Each lOpenhistorydt In lRemList
                ' Rows are removed after the loop, so the Rows collection is not changed while it
                ' is being enumerated.
                msdtaBExOH.Rows.Remove(lOpenhistorydt)
            Next lOpenhistorydt
            AlignMenuOH()
        End Sub

        '-----------------------------------------------
        '<summary>
        'Renames the entry with the oldTechName in the Open History 
        'to the NewTechName
        '</summary>
        '<param name="iOldTechname">The old technique name</param>
        '<param name="iNewTechName">The new technique name</param>
        '<param name="iObjecttype">The objecttype of the RENAMED element</param>
        '<param name="iNewText">The NEW </param>
        '<remarks></remarks>
        '-----------------------------------------------
        Public Shared Sub RecordDocumentRename(ByVal iOldTechname As String, ByVal iNewTechName As String, ByVal iObjecttype As BExObjectType, Optional ByVal iNewText As String = "")
            Dim lOpenhistorydt As BExOHdtsOpenHistory.dtaBExOHRow
            Dim lNewOpenhistorydt As BExOHdtsOpenHistory.dtaBExOHRow

            msdtaBExOH.BeginInit()

            For Each lOpenhistorydt In msdtaBExOH.Rows
                If (iOldTechname = lOpenhistorydt.TECHNAME AndAlso iObjecttype = CType(lOpenhistorydt.OBJTYPE, BExObjectType)) Then
                    'EXIT if we find an existing Row and add it with the new Query Name
                    lNewOpenhistorydt = msdtaBExOH.NewdtaBExOHRow
                    ' When iNewText is empty, the old description is carried over.
                    If iNewText <> String.Empty Then
                        lNewOpenhistorydt.DESCRIPTION = iNewText
                    Else
                        lNewOpenhistorydt.DESCRIPTION = lOpenhistorydt.DESCRIPTION
                    End If
                    lNewOpenhistorydt.TECHNAME = iNewTechName
                    lNewOpenhistorydt.TMSTMP = Date.Now
                    lNewOpenhistorydt.OBJTYPE = lOpenhistorydt.OBJTYPE
                    lNewOpenhistorydt.SEL = lOpenhistorydt.SEL
                    lNewOpenhistorydt.ISOPEN = lOpenhistorydt.ISOPEN
                    lNewOpenhistorydt.LOGSYSTEMNAME = lOpenhistorydt.LOGSYSTEMNAME
                    msdtaBExOH.AdddtaBExOHRow(lNewOpenhistorydt)
                    lNewOpenhistorydt.AcceptChanges()
                    ' The new row replaces the old one. Only the first matching row is renamed,
                    ' whichever log system it belongs to.
                    msdtaBExOH.Rows.Remove(lOpenhistorydt)
                    Exit For
                End If
            Next lOpenhistorydt
            msdtaBExOH.EndInit()
            AlignMenuOH()
        End Sub

#Region " Alignment of Menu "


        Public Shared Property FilterByCurrentSystem() As Boolean
            Get
                Return smFilterByCurrentSystem
            End Get
            Set(ByVal Value As Boolean)
                smFilterByCurrentSystem = Value
            End Set
        End Property

        Private Shared smFilterByCurrentSystem As Boolean = True

#Region " OH Menu Click Handler"

        '-----------------------------------------------
        '<summary>
        'Raises the event to deal with the selection by the user
        '</summary>
        '<param name="iMnu">The MenuItem that is clicked</param>
        '-----------------------------------------------
        Private Shared Sub MenuOHClicked(ByVal iSender As Object, ByVal iMnu As EventArgs)
            Dim iLine As BExOHdtsOpenHistory.dtaBExOHRow

            ' Toolbar items carry their list position in Tag, set by AlignMenuOHSync.
            If TypeOf iSender Is System.Windows.Forms.MenuItem Then
                ' Index is the item's position in the history menu. It matches the list position
                ' only because the menu is cleared and refilled in the same order as
                ' msMnuOHIndex2Row.
                iLine = DirectCast(msMnuOHIndex2Row(DirectCast(iSender, MenuItem).Index), BExOHdtsOpenHistory.dtaBExOHRow)
            Else
                'do it in Syncfusion way
                iLine = DirectCast(msMnuOHIndex2Row(CInt(DirectCast(iSender, Syncfusion.Windows.Forms.Tools.XPMenus.BarItem).Tag)), BExOHdtsOpenHistory.dtaBExOHRow)

            End If

            RaiseEvent SelectOpenEntry(New BExOpenHistoryEventArgs(iLine))
        End Sub

#End Region

        '-----------------------------------------------------
        '<summary>
        'Handles the changing of the main connection to another system
        '( no switch )
        '</summary>
        '-----------------------------------------------------
        Private Shared Sub CommunicationFactory_MainConnectionChanged(ByVal iArgs As BExCommunicationEventArgs)
            ' The history of the new connection's log system is loaded, then the menus are
            ' rebuilt with its filter.
            LoadHistory()
            InitDataViewMenuOH()
            AlignMenuOH()
        End Sub

        '------------------------------------------------------------
        '<summary>
        'Executes the action to Test the Module BExOpenHistory
        '</summary>
        '<param name="iAction">The action to be executed</param>
        '<returns>Integer value</returns>
        '<remarks></remarks>
        '------------------------------------------------------------
        Public Enum BExOHTestCalls
            ReInit = 1
            ReSetCtrl = 2
            REdo = 3
        End Enum
        ''' <summary>
        ''' Only ReInit does anything. The function has no Return and so always yields 0.
        ''' </summary>
        Public Shared Function TestAction(ByVal iAction As BExOHTestCalls) As Integer
            Select Case iAction
                Case BExOHTestCalls.ReInit
                    LoadHistory()
            End Select
        End Function

        Private Shared Sub AlignMenu(ByVal sender As Object, ByVal iArgs As ComponentModel.ListChangedEventArgs)
            AlignMenuOH()
        End Sub

#Region "OHLinkListView handling"
        Private Shared sOHLinkListViewList As ArrayList

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Register the BExOHLinkListView for update
        ''' </summary>
        ''' <param name="iListView">weak ref to the BExOHLinkListView</param>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub RegisterListView(ByVal iListView As BExOHLinkListView)
            If sOHLinkListViewList Is Nothing Then
                sOHLinkListViewList = New ArrayList(3)
            End If
            ' Weak references let list views be collected without unregistering. Dead entries are
            ' skipped in AlignMenuOH but stay in the list.
            sOHLinkListViewList.Add(New WeakReference(iListView))
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Remove the BExOHLinkListView from the updating as weak ref to the BExOHLinkListView
        ''' is no longer needed
        ''' </summary>
        ''' <param name="iListView">the BExOHLinkListView</param>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub UnRegisterListView(ByVal iListView As BExOHLinkListView)
            For Each lWeakRef As WeakReference In sOHLinkListViewList
                If lWeakRef.Target Is iListView Then
                    ' Exit Sub follows right after Remove, so the list is not enumerated again
                    ' after being changed.
                    sOHLinkListViewList.Remove(lWeakRef)
                    lWeakRef.Target = Nothing
                    Exit Sub
                End If
            Next
        End Sub
#End Region

        ''' <summary>
        ''' This runs after every open, close, delete and rename and on a connection change, so each
        ''' of these rewrites the registry value.
        ''' </summary>
        Private Shared Sub AlignMenuOH()
            AlignMenuOHNet()
            AlignMenuOHSync()

            If Not sOHLinkListViewList Is Nothing Then
                For Each lWeakRef As WeakReference In sOHLinkListViewList
                    If lWeakRef.IsAlive Then
                        DirectCast(lWeakRef.Target, BExOHLinkListView).Init()
                    End If
                Next
            End If

            'Save the History in regular frames
            SaveHistory()
        End Sub

        Private Shared Sub AlignMenuOHSync()
            Dim ix As Integer
            Dim lHistoryEntry As BExOHdtsOpenHistory.dtaBExOHRow
            If Not msMnuOHSync Is Nothing Then
                ClearMenuOHSync()
                AlignDataViewMenuOH()
                ix = 0
                For Each lrv As Data.DataRowView In msdtvmnuOH
                    lHistoryEntry = CType(lrv.Row, BExOHdtsOpenHistory.dtaBExOHRow)

                    'Add New Menu Itemm to the View.
                    Dim lir As New BarItem
                    lir.Text = (ix + 1).ToString() & " " & DisplayText(lHistoryEntry.TECHNAME, lHistoryEntry.DESCRIPTION)
                    ' A failure here leaves the item's default Checked and Enabled state, and the
                    ' entry is still added.
                    Try
                        lir.Checked = lHistoryEntry.ISOPEN
                        ' With a log system name such as "X1", every listed entry of X1 is enabled
                        ' whether open or not. With an empty name, only entries that are not open
                        ' are enabled.
                        lir.Enabled = (Not CBool(lHistoryEntry.ISOPEN) AndAlso CurrentLogSystemName = String.Empty) OrElse _
                                       (CurrentLogSystemName <> String.Empty AndAlso lHistoryEntry.LOGSYSTEMNAME = CurrentLogSystemName)
                    Catch
                    End Try


                    'Link the View to the Row in the DataViewer
                    msMnuOHIndex2Row.Add(lHistoryEntry)
                    ' Tag must equal the position just added to msMnuOHIndex2Row, since
                    ' MenuOHClicked uses it as the index. The third entry gets Tag 2 and a text
                    ' starting with "3 ".
                    lir.Tag = ix
                    ix += 1                ' Set the Tag Value of the arrived MEnu entry
                    msMnuOHSync.Items.Add(lir)

                    If Not msManager Is Nothing Then
                        ' The item is also added to the manager's items. ClearMenuOHSync removes
                        ' it from the manager again.
                        msManager.Items.Add(lir)
                    End If
                    AddHandler lir.Click, New System.EventHandler(AddressOf MenuOHClicked)
                Next lrv
            End If
        End Sub

        Private Shared Sub AlignMenuOHNet()
            Dim ix As Integer
            Dim lHistoryEntry As BExOHdtsOpenHistory.dtaBExOHRow
            If Not msMnuOHNet Is Nothing Then
                ClearMenuOHNet()
                AlignDataViewMenuOH()
                ' ix is a local and starts at 0 on every call, so numbering restarts at 1.
                For Each lrv As Data.DataRowView In msdtvmnuOH
                    lHistoryEntry = CType(lrv.Row, BExOHdtsOpenHistory.dtaBExOHRow)

                    'Add New Menu Itemm to the View.
                    Dim lir As New MenuItem
                    lir.Text = (ix + 1).ToString() & " " & DisplayText(lHistoryEntry.TECHNAME, lHistoryEntry.DESCRIPTION)
                    ' As in AlignMenuOHSync, a failure leaves the default state and the entry is
                    ' still added.
                    Try
                        lir.Checked = lHistoryEntry.ISOPEN
                        lir.Enabled = (Not CBool(lHistoryEntry.ISOPEN) AndAlso CurrentLogSystemName = String.Empty) OrElse _
                                       (CurrentLogSystemName <> String.Empty AndAlso lHistoryEntry.LOGSYSTEMNAME = CurrentLogSystemName)
                    Catch
                    End Try


                    'Link the View to the Row in the DataViewer
                    msMnuOHIndex2Row.Add(lHistoryEntry)
                    ' ix only numbers the text here. A classic MenuItem needs no Tag because its
                    ' Index already gives the position.
                    ix += 1                ' Set the Tag Value of the arrived MEnu entry
                    msMnuOHNet.MenuItems.Add(lir)
                    AddHandler lir.Click, New System.EventHandler(AddressOf MenuOHClicked)
                Next lrv
            End If

        End Sub

        '-----------------------------------------------
        '<summary>
        'InitDataViewMenuOH : 
        'Define an DataView object on the history table
        '</summary>
        '-----------------------------------------------
        Private Shared WithEvents msdtvmnuOH As Data.DataView
        Private Shared Sub InitDataViewMenuOH()
            msdtvmnuOH = New System.Data.DataView(msdtaBExOH)
            AlignDataViewMenuOH()
        End Sub

        Private Shared Sub AlignDataViewMenuOH()
            Dim lfs As String

            'Align the DataView with an new filter
            msdtvmnuOH.BeginInit()
            lfs = FilterStringCurrentSystFS()
            ' Quotes in the name are doubled for the filter expression: a name O'X gives
            ' LOGSYSTEMNAME='O''X'. BeginInit and EndInit apply filter and sort together.
            msdtvmnuOH.RowFilter = lfs
            ' Newest first, so menu number 1 is the most recently opened entry.
            msdtvmnuOH.Sort = "TMSTMP DESC"
            msdtvmnuOH.EndInit()

        End Sub

        Private Shared Sub ClearMenuOHNet()
            If Not msMnuOHNet Is Nothing Then
                If Not msMnuOHNet.MenuItems Is Nothing Then
                    For Each iMnu As MenuItem In msMnuOHNet.MenuItems
                        RemoveHandler iMnu.Click, AddressOf MenuOHClicked
                    Next iMnu
                End If
                msMnuOHNet.MenuItems.Clear()
                If msMnuOHIndex2Row Is Nothing Then
                    msMnuOHIndex2Row = New ArrayList
                Else
                    msMnuOHIndex2Row.Clear()
                End If
            End If
        End Sub

        Private Shared Sub ClearMenuOHSync()
            If Not msMnuOHSync.Items Is Nothing Then
                For Each iMnu As BarItem In CType(msMnuOHSync.Items, ArrayList)
                    If Not msManager Is Nothing Then
                        ' Items were added to the manager in AlignMenuOHSync and are taken out
                        ' again here.
                        msManager.Items.Remove(iMnu)
                    End If
                    RemoveHandler iMnu.Click, AddressOf MenuOHClicked
                Next iMnu
            End If
            msMnuOHSync.Items.Clear()
            If msMnuOHIndex2Row Is Nothing Then
                msMnuOHIndex2Row = New ArrayList
            Else
                msMnuOHIndex2Row.Clear()
            End If
        End Sub

        Private Shared Function MakeSystLang(ByVal iSys As String, ByVal iLang As String) As String
            ' MakeSystLang("X1", "EN") returns "X1/EN".
            Return iSys & "/" & iLang
        End Function
        Private Shared Function IsSystem(ByVal iRow As BExOHdtsOpenHistory.dtaBExOHRow, ByVal iSys As String, ByVal iLang As String) As Boolean
            ' iLang is not compared, so rows match on the log system name alone.
            Return (iRow.LOGSYSTEMNAME = iSys)
        End Function

#Region "Functio to return the RowFilter"

        '-----------------------------------------------
        '<summary>
        'Function to return the RowFilter of the DataView to the History; 
        'considers the Preferences 
        'CurrentSystemOnly and CurrentSystemAndLanguageOnly
        '</summary>
        '<returns>RowFilter as String</returns>
        '<remarks></remarks>   
        '-----------------------------------------------
        Private Shared Function FilterStringCurrentSystFS() As String
            Return "LOGSYSTEMNAME='" & Replace(CurrentLogSystemName, "'", "''") & "'"
        End Function

        '-----------------------------------------------
        '<summary>
        'Gets the System Name 
        '</summary>
        '<returns>LogicalSystem Name as String</returns>
        '<remarks></remarks>
        '-----------------------------------------------
        Private Shared ReadOnly Property CurrentLogSystemName() As String
            Get
                If Not CommunicationFactory.Connected Then
                    ' Without a connection a fixed name is used, so entries recorded offline are
                    ' filtered under it and shown only while no connection exists.
                    CurrentLogSystemName = "DEFAULT101"
                Else
                    CurrentLogSystemName = CommunicationFactory.SAPConnection.BWLogSystemName
                End If
            End Get
        End Property

#End Region

#End Region

    End Class

End Namespace
