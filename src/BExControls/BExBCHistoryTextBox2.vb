' Provides a combo box with autocomplete that keeps a short history of entered keys per registry
' key, stores its text in the registry, filters typed characters by a restriction mode and raises
' SelectedKeyChanged. On Enter, SetHistoryOn builds a BExHistoryEnabledSet for the app key and the
' value key plus "_HIST" and makes it oDatasource. The set's ListChanged event rebuilds the
' autocomplete entries through FillStringDataSource, and Leave saves the current key into the set.
' Text, selection and index pass through MyBase* wrapper properties, which buffer values until
' Attach runs and push them to the base combo from then on; Detach copies base state back when the
' handle is destroyed. The mSetByMe, mAttaching and oDataSourceSetByMe flags guard updates the
' control makes to itself, and isEventSupressed reads the first two.
#Region "Imports"

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports com.sap.bi.et.common.BExControls.BExBCTwoColumnDD
Imports com.sap.bi.presentation.bcextension
Imports Syncfusion.Windows.Forms.Tools

Imports System.ComponentModel

#End Region

Namespace BExControls
Public Class BExBCHistoryTextBox2

    Inherits ComboBoxAutoComplete


    Implements IBExBCRegSetGet

    Implements IBExBCRestriction

    Implements IBExBCHighlightControl

    ''' <summary>
    ''' Shared across all instances; while False every debug branch is skipped.
    ''' </summary>
    Shared smDebug As Boolean = False
    ''' <summary>
    ''' Used both as the base MaxDropDownItems and as HistoryLength of each history set built in
    ''' SetHistoryOn.
    ''' </summary>
    Const cHistoryLength As Integer = 10
    Shared sStringFormat As StringFormat = New StringFormat(StringFormatFlags.LineLimit)

    Public Enum BExBCTextBoxValidationMode As Integer
        Strict = 0
        Warn = 1
        Convert = 2
    End Enum

    ''' <summary>
    ''' Initial means the MyBase* wrapper properties read and write buffered fields only; Attached
    ''' means they also forward to the base combo.
    ''' </summary>
    Private Enum EnumMode As Integer
        Initial = 0
        Attached = 1
    End Enum

    ''' <summary>
    ''' The settings are wrapped in BeginInit/EndInit on the autocomplete component so they are
    ''' applied as one batch. AutoAddItem and AutoSerialize are off because entries are added by
    ''' FillStringDataSource and SetKey, and persistence is done by BExHistoryEnabledSet.
    ''' </summary>
    Public Sub New()
        CType(MyBase.AutoCompleteControl, System.ComponentModel.ISupportInitialize).BeginInit()
        MyBase.MaxDropDownItems = cHistoryLength
        MyBase.DrawMode = System.Windows.Forms.DrawMode.Normal
        MyBase.AutoCompleteControl.AccessibleDescription = Nothing
        MyBase.AutoCompleteControl.AccessibleName = Nothing
        MyBase.AutoCompleteControl.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        MyBase.AutoCompleteControl.AdjustHeightToItemCount = True
        MyBase.AutoCompleteControl.AutoAddItem = False
        MyBase.AutoCompleteControl.AutoSerialize = False
        ' SetHistoryOn replaces this category name with "<appkey>_<historykey>" on the first
        ' Enter.
        MyBase.AutoCompleteControl.CategoryName = "AAA"
        MyBase.AutoCompleteControl.ChangeDataManagerPosition = True
        MyBase.AutoCompleteControl.OverrideCombo = True
        MyBase.AutoCompleteControl.ParentForm = Me
        MyBase.AutoCompleteControl.PreferredHeight = 200
        ' Lets the user type text that is not in the list.
        MyBase.AllowNewText = True
        CType(MyBase.AutoCompleteControl, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

#Region "----- Reg Get Set -------------------------------------------------------"

    ''' <summary>
    ''' An empty or Nothing app key turns off both RegGetValue and RegSetValue, since both require a
    ''' length above zero.
    ''' </summary>
    Public mRegKeyAppKey As String = ""
    Dim mRegKeyValueKey As String = ""
    Dim mRegInit As Boolean = False
    ''' <summary>
    ''' With this default RegSetValue writes nothing, while RegGetValue still reads, because it
    ''' excludes only write_only.
    ''' </summary>
    Dim mRegMode As BExControlsConst.EnumRegMode = BExControlsConst.EnumRegMode.No_operation  'default Mode

    Public Property RegKeyAppKey() As String Implements IBExBCRegSetGet.RegKeyAppKey
        Get
            Return Me.mRegKeyAppKey
        End Get
        Set(ByVal Value As String)
            Me.mRegKeyAppKey = Value
        End Set
    End Property

    Public Property RegKeyValueKey() As String Implements IBExBCRegSetGet.RegKeyValueKey
        Get
            Return Me.mRegKeyValueKey
        End Get
        Set(ByVal Value As String)
            Me.mRegKeyValueKey = Value
        End Set
    End Property

    Public Property RegMode() As BExControlsConst.EnumRegMode Implements IBExBCRegSetGet.RegMode
        Get
            Return Me.mRegMode
        End Get
        Set(ByVal Value As BExControlsConst.EnumRegMode)
            Me.mRegMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the keys and mode, then reads at once; the mode defaults to read_And_Write, so a
    ''' later RegSetValue will also write.
    ''' </summary>
    Public Sub RegGetValue(ByVal imRegKeyAppKey As String, ByVal iRegKeyValue As String, Optional ByVal iRegMode As BExControlsConst.EnumRegMode = BExControlsConst.EnumRegMode.read_And_Write) Implements IBExBCRegSetGet.RegGetValue
        Me.mRegKeyAppKey = imRegKeyAppKey
        Me.mRegKeyValueKey = iRegKeyValue
        Me.RegMode = iRegMode
        Me.RegGetValue()
    End Sub

    ''' <summary>
    ''' mRegInit is set before the mode check, so it becomes True even when nothing is read. The
    ''' current Text is handed to RegistryGet together with the two keys, and the result replaces
    ''' Text.
    ''' </summary>
    Public Sub RegGetValue() Implements IBExBCRegSetGet.RegGetValue
        Me.mRegInit = True
        If (Me.RegMode <> BExControlsConst.EnumRegMode.write_only) Then
            If Not Me.mRegKeyAppKey Is Nothing AndAlso Me.mRegKeyAppKey.Length > 0 Then
                Me.Text = BExRegistryServices.RegistryGet(Me.mRegKeyAppKey, Me.mRegKeyValueKey, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes only when the mode is neither read_only nor No_operation, so a control left at the
    ''' default mode never writes.
    ''' </summary>
    Public Sub RegSetValue() Implements IBExBCRegSetGet.RegSetValue
        Me.mRegInit = True
        If (Me.RegMode <> BExControlsConst.EnumRegMode.read_only AndAlso Me.RegMode <> BExControlsConst.EnumRegMode.No_operation) Then
            If Not Me.mRegKeyAppKey Is Nothing AndAlso Me.mRegKeyAppKey.Length > 0 Then
                BExRegistryServices.RegistrySet(Me.mRegKeyAppKey, Me.mRegKeyValueKey, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assigning any value only triggers RegGetValue and ignores the assigned value; reading
    ''' returns the current text.
    ''' </summary>
    Public Property InitReg() As System.String
        'called by Parent if required via InitReg= 
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As System.String)
            RegGetValue()
        End Set
    End Property
    'called by *_ControlAdded in KEYFIGURES.CONCRETE
#End Region 'Reg Get Set
#Region "===== Restrictions ==========================================================================================="
#Region "--- Restriction ---------------------------------------------------------------------------------------"
    'Delegates to BExBCResctriction
    'Properties all with restricitonmode'

    Protected oRestrictionMode As IBExBCRestriction.BExBCRestrictionMode

    ''' <summary>
    ''' Each change recomputes mValidChars through BExBCRestriction.ValidChars, which gets the
    ''' previous character set as its last argument.
    ''' </summary>
    Public Property RestrictionMode() As IBExBCRestriction.BExBCRestrictionMode Implements IBExBCRestriction.RestrictionMode
        Get
            Return oRestrictionMode
        End Get
        Set(ByVal Value As IBExBCRestriction.BExBCRestrictionMode)
            oRestrictionMode = Value
            mValidChars = BExBCRestriction.ValidChars(CType(Me, ComboBox), Value, mValidChars)
        End Set
    End Property


    ''' <summary>
    ''' Character set that CleanseStr passes to BExBCRestriction along with the restriction mode.
    ''' </summary>
    Private mValidChars As String
    Private RegExChar As String
    Private RegExString As String

    Private Property Charlist() As String
        'not to be called by the Dataentry screen itself - disabled!! 'Conflicts with validchars property
        Get
            Return Me.mValidChars
        End Get
        Set(ByVal Value As String)
            Me.mValidChars = Value
        End Set
    End Property


    ''' <summary>
    ''' All filtering is delegated to BExBCRestriction with the current mode and valid characters.
    ''' </summary>
    Private Function CleanseStr(ByVal iStr As String) As String

        CleanseStr = BExBCRestriction.CleanseStr(iStr, Me.RestrictionMode, mValidChars)
    End Function


#End Region 'Restriction
#End Region 'Restrictions
#Region "Dim private variables"
    ''' <summary>
    ''' Fallback text read by TextSafe, MyBaseText and the DropDownStyle setter when the base text
    ''' is not used.
    ''' </summary>
    Dim mLastValidText As String
    Dim mLastValidSelectionStart As Integer
    'Don't use base.selecionStart stuff in retsriction - Else VB6 way is smoother
    Dim mSetByMe As Boolean = False

#End Region
#Region " Setbyme pattern -prvents successive calls during S<et_-sub"
    ''' <summary>
    ''' Raises mSetByMe around the write so isEventSupressed returns True while it runs. The
    ''' previous flag value is restored rather than cleared, so a call nested inside another guarded
    ''' section leaves the outer guard in place.
    ''' </summary>
    Public Sub SetTextForced(ByVal iText As String)
        Dim mTmp As Boolean = mSetByMe
        mSetByMe = True
        MyBase.Text = iText
        mSetByMe = mTmp
    End Sub
#End Region

    ''' <summary>
    ''' Splits the text at the caret, cleanses the part before and the part after separately, and
    ''' rejoins them. Example: text "ab#c" with the caret at 2 gives "ab" and "#c"; if CleanseStr
    ''' drops "#", the result is "abc" and the caret goes to 2, the length of the cleansed prefix.
    ''' </summary>
    Private Sub FixText()
        Dim mText As String = Me.Text()
        Dim mLength As Integer = mText.Length
        Dim mSelStart As Integer = Math.Min(MyBase.SelectionStart, mLength)
        Dim mSelLength As Integer = MyBase.SelectionLength
        mSelLength = Math.Min(mLength - mSelStart, mSelLength)
        Dim NewSelStart As Integer = mSelStart
        ' Empty text is left alone, and so are text and selection.
        If mText <> String.Empty Then
            Dim mstr1 As String
            ' With the caret at 0 the whole text counts as the prefix, the suffix stays empty, and
            ' the caret ends after the cleansed text.
            If mSelStart > 0 Then
                mstr1 = mText.Substring(0, mSelStart)
            Else
                mstr1 = mText
            End If
            Dim mFixed1 As String = CleanseStr(mstr1)
            If MyBase.SelectionStart > 0 AndAlso mstr1.Length <> mFixed1.Length Then
                NewSelStart = mFixed1.Length
            Else
                NewSelStart = mFixed1.Length
            End If
            Dim mstr2 As String = ""
            Dim mFixed2 As String = ""
            ' A suffix exists only when the caret lies strictly inside the text; with the caret at
            ' the end, the prefix already covers everything.
            If mSelStart > 0 AndAlso mSelStart < mText.Length Then
                mstr2 = mText.Substring(mSelStart)
                mFixed2 = CleanseStr(mstr2)
            End If
            If mSelLength > 0 Then
                ' When the suffix shrank, the selection length becomes the number of characters
                ' removed from it.
                If mstr2.Length <> mFixed2.Length Then mSelLength = mstr2.Length - mFixed2.Length
            End If
            Dim mFixed As String = mFixed1 + mFixed2
            ' Text and selection are written only when cleansing changed something, so valid input
            ' causes no extra text-change events.
            If mFixed <> mText Then
                ' The guard keeps the rewrite from being treated as a user change by
                ' isEventSupressed.
                mSetByMe = True
                Me.Text = mFixed
                mSetByMe = False
                If mSelStart > -1 Then
                    MyBase.SelectionStart = NewSelStart
                End If

                If mSelLength > -1 Then
                    MyBase.SelectionLength = mSelLength
                End If
            End If
        End If
    End Sub
    'delegates to BExBCHighlight
    'executes indisinctly
    Public Sub HighLight(ByVal iHighLightStyle As IBExBCHighlightControl.BExBCHighLightStyle) Implements IBExBCHighlightControl.Highlight

        ' The GUID is created once per instance and then reused, so repeated Highlight calls on
        ' one control pass the same id to BExBCHighLight.
        If mGUID Is Nothing OrElse mGUID = String.Empty Then
            mGUID = BExGUID.GetGuid25
        End If
        BExBCHighLight.Highlight(Me, iHighLightStyle, mGUID)

    End Sub
#Region "History for enter leave"
    Private mGUID As String
    ''' <summary>
    ''' mLeaving is set by Leave and makes the next Enter skip the history rebuild; mEnterCount lets
    ''' every fourth Enter clear it.
    ''' </summary>
    Dim mLeaving As Boolean = False
    Dim mEnterCount As Integer = 0
    ''' <summary>
    ''' Example: Enter 1 builds the history; after a Leave, Enters 2 and 3 are skipped and each
    ''' clears the flag. If a Leave is followed by Enter 4, 4 Mod 4 = 0 clears mLeaving first, so
    ''' the history is rebuilt anyway.
    ''' </summary>
    Private Sub ComboBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        mEnterCount += 1
        If mEnterCount Mod 4 = 0 Then
            mLeaving = False
        End If
        If mLeaving Then
            mLeaving = False
            If smDebug Then DebugOut("Skip Enter on Leave" & mEnterCount.ToString())
        Else
            ' History entries live under the value key plus "_HIST", apart from the plain text
            ' value that RegGetValue and RegSetValue use.
            Me.SetHistoryOn(Me.RegKeyAppKey, Me.RegKeyValueKey & "_HIST")
            mLeaving = False
        End If

    End Sub
    WithEvents mTimer As System.Windows.Forms.Timer
    Private mHistoryUseFilter As Boolean = False
    ''' <summary>
    ''' Saves the current key into the history; does nothing before the first Enter has created
    ''' mHistory.
    ''' </summary>
    Sub CommitKeyToHistory()
        If Not Me.mHistory Is Nothing Then
            Me.mHistory.HistorySaveHistoryValue(Me.Key)
        End If
    End Sub


    ''' <summary>
    ''' mLeaving is set first so an Enter that follows right away skips SetHistoryOn; the current
    ''' key is then saved to the history.
    ''' </summary>
    Private Sub ComboBox2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        mLeaving = True
        If smDebug Then
            DebugOut("Leave")
        End If
        If Not Me.mHistory Is Nothing Then
            If smDebug Then
                DebugOut("Leave:Save history" & Me.Key)
            End If
            mHistory.HistorySaveHistoryValue(Me.Key)

        End If
    End Sub

#End Region

#Region "More History stuff"

#Region "to be deprectaed routines"


    ''' <summary>
    ''' Any change in the history list rebuilds the autocomplete entries from oDatasource.
    ''' </summary>
    Private Sub mHistory_ListChanged(ByVal iSender As Object, ByVal iArgs As System.EventArgs) Handles mHistory.ListChanged
        FillStringDataSource()
    End Sub

#End Region

    ''' <summary>
    ''' Declared WithEvents so that replacing it in SetHistoryOn moves the ListChanged handler to
    ''' the new set.
    ''' </summary>
    Private WithEvents mHistory As BExHistoryEnabledSet
    ''' <summary>
    ''' Builds a new history set on each call, replacing the previous one. Example: app key "App"
    ''' and history key "Val_HIST" give the autocomplete category "App_Val_HIST". The old entries
    ''' are reset before the category is switched, and matching is made case-sensitive.
    ''' </summary>
    Public Sub SetHistoryOn(ByVal iAppKey As String, ByVal iHistoryRegKey As String)
        Dim lHistoryEnabledSet As BExHistoryEnabledSet = New BExHistoryEnabledSet()
        lHistoryEnabledSet.HistoryLength = cHistoryLength
        ' The old autocomplete entries are cleared before the category changes.
        MyBase.AutoCompleteControl.ResetHistory()
        MyBase.AutoCompleteControl.CaseSensitive = True
        MyBase.AutoCompleteControl.AutoSerialize = False
        MyBase.AutoCompleteControl.CategoryName = iAppKey & "_" & iHistoryRegKey
        lHistoryEnabledSet.HistoryInit(iAppKey, iHistoryRegKey, Nothing)
        If smDebug Then
            DebugOut("Set New History: ")
        End If
        Me.mHistory = lHistoryEnabledSet
        ' Also overwrites the registry app key, so later RegGetValue and RegSetValue calls use the
        ' same key as the history.
        Me.mRegKeyAppKey = iAppKey
        Dim mTmp As Boolean = Me.oDataSourceSetByMe
        ' The history becomes oDatasource, which FillStringDataSource, GetIndexForKey and
        ' DataSourceAdd read; from here on isOperational returns True.
        Me.oDataSourceSetByMe = True
        MyBaseDatasource = Nothing
        oDatasource = Me.mHistory
        If smDebug Then
            DebugOut("Merge oDataSource with mHistory! ")
        End If
        Me.oDataSourceSetByMe = mTmp
        Me.mHistory.HistoryActive = True
        ' Loading runs last, after oDatasource points to the new set, so a ListChanged raised
        ' while loading is handled with the new source.
        Me.mHistory.HistoryLoadMerge()
    End Sub

    Private Sub setProperDataSource()
        'actually nothing to do in HTB
    End Sub

    ''' <summary>
    ''' Rebuilds the autocomplete entries with mSetByMe raised, so any text change during the
    ''' rebuild does not raise SelectedKeyChanged.
    ''' </summary>
    Private Sub ReSetProperDataSource()
        Dim mTmp As Boolean = False
        mTmp = mSetByMe
        mSetByMe = True
        Me.FillStringDataSource()
        mSetByMe = mTmp
    End Sub


    Protected oDataSourceSetByMe As Boolean = False
    Private oDatasource As System.Collections.IList
    ''' <summary>
    ''' Clears the autocomplete entries and adds one per oDatasource item: the key for
    ''' IBExCBItemKeyText items, ToString for anything else. With no oDatasource the list is left
    ''' empty.
    ''' </summary>
    Private Sub FillStringDataSource()
        Dim mTmp As Boolean = False
        mTmp = Me.oDataSourceSetByMe
        Me.oDataSourceSetByMe = True 'prevent ListChanged reentrance
        Me.oDataSourceSetByMe = mTmp


        Dim mSelStart As Integer = MyBase.SelectionStart
        If smDebug Then DebugOut("FillString ClearItems: " & Me.TextSafe & " selstart " & mSelStart.ToString)
        ' The text is captured before the reset and written back only if the rebuild changed it,
        ' so typed text survives.
        Dim lText As String = MyBase.Text
        MyBase.AutoCompleteControl.ResetHistory()
        If Not oDatasource Is Nothing Then
            Dim mindex As Integer = 0
            For Each obj As Object In oDatasource
                If smDebug Then DebugOut("Fill DS " & mindex.ToString(), obj)
                mindex += 1

                If TypeOf obj Is IBExCBItemKeyText Then
                    MyBase.AutoCompleteControl.AddHistoryItem(CType(obj, IBExCBItemKeyText).getKey)
                Else
                    MyBase.AutoCompleteControl.AddHistoryItem(obj.ToString)
                End If

            Next
            If smDebug Then
                DebugOut("FillSTring " & Me.TextSafe)
            End If
        End If
        If MyBase.Text <> lText Then MyBase.Text = lText
    End Sub

    ''' <summary>
    ''' With no items in the list the last valid text is returned instead of the base text.
    ''' </summary>
    Private ReadOnly Property TextSafe() As String
        Get
            If Me.Items.Count = 0 Then
                TextSafe = mLastValidText
            Else
                TextSafe = MyBase.Text
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads False while no history set exists.
    ''' </summary>
    Public Property HistoryActive() As Boolean
        Get
            If Me.mHistory Is Nothing Then
                Return False
            Else
                Return Me.mHistory.HistoryActive
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Not Me.mHistory Is Nothing Then
                Me.mHistory.HistoryActive = Value
            Else
                ' Without a history set, assigning False is silently ignored, while assigning True
                ' fails the assertion.
                Trace.Assert(Not (Me.mHistory Is Nothing And Value), "Attempt to activate history without mHistory set!")
            End If
        End Set
    End Property
    ''' <summary>
    ''' True only once oDatasource is assigned, which here happens only in SetHistoryOn; until then
    ''' isEventSupressed blocks SelectedKeyChanged.
    ''' </summary>
    Private Function isOperational() As Boolean
        isOperational = (oDatasource IsNot Nothing)
    End Function
#End Region 'history
#Region "E Mode Buffered properties in Attach/Detach stuff"
    ''' <summary>
    ''' Starts at Initial, the enum's zero value, until Attach switches it.
    ''' </summary>
    Private mMyBaseMode As EnumMode
    Private mMyBaseDatasource As System.Collections.IList
    ''' <summary>
    ''' Only stores the list and never forwards it to the base combo, whatever the mode.
    ''' </summary>
    Private Property MyBaseDatasource() As System.Collections.IList
        Get
            MyBaseDatasource = mMyBaseDatasource
        End Get
        Set(ByVal Value As System.Collections.IList)
            mMyBaseDatasource = Value
        End Set
    End Property
    Private mMyBaseSelectionStart As Integer = 0
    Private mMyBaseSelectionLength As Integer = 0
    ''' <summary>
    ''' While attached, reads and writes go to the base combo; before that, writes are buffered for
    ''' later reads.
    ''' </summary>
    Private Property MyBaseSelectionStart() As Integer
        Get
            If mMyBaseMode = EnumMode.Attached Then
                Return MyBase.SelectionStart
            Else
                Return mMyBaseSelectionStart
            End If
        End Get
        Set(ByVal Value As Integer)
            mMyBaseSelectionStart = Value
            If mMyBaseMode = EnumMode.Attached Then
                MyBase.SelectionStart = mMyBaseSelectionStart
            End If
        End Set
    End Property
    Private Property MyBaseSelectionLength() As Integer
        Get
            If mMyBaseMode = EnumMode.Attached Then
                Return MyBase.SelectionLength
            Else
                Return mMyBaseSelectionLength
            End If
        End Get
        Set(ByVal Value As Integer)
            mMyBaseSelectionLength = Value
            If mMyBaseMode = EnumMode.Attached Then
                MyBase.SelectionLength = mMyBaseSelectionLength
            End If
        End Set
    End Property
    ''' <summary>
    ''' Updates both buffered values even when attached, so they stay current if the control later
    ''' detaches.
    ''' </summary>
    Private Sub MyBaseSelect(ByVal iStart As Integer, ByVal iLength As Integer)
        mMyBaseSelectionStart = iStart
        mMyBaseSelectionLength = iLength
        If mMyBaseMode = EnumMode.Attached Then
            MyBase.Select(iStart, iLength)
        End If
    End Sub
    Private mMyBaseDroppedDown As Boolean = False
    Private Property MyBaseDroppedDown() As Boolean
        Get
            If mMyBaseMode = EnumMode.Attached Then
                Return MyBase.DroppedDown
            Else
                Return mMyBaseDroppedDown
            End If
        End Get
        Set(ByVal Value As Boolean)
            mMyBaseDroppedDown = Value
            If mMyBaseMode = EnumMode.Attached Then
                MyBase.DroppedDown = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Not buffered: always reads and writes the style of the base ComboBox directly.
    ''' </summary>
    Private Property MyBaseDropDownStyle() As ComboBoxStyle
        Get
            Return CType(Me, ComboBox).DropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)
            CType(Me, ComboBox).DropDownStyle = Value
        End Set
    End Property
    Private mMyBaseText As String = ""
    ''' <summary>
    ''' While attached and the list has no items although an index above -1 is reported, the last
    ''' valid text is returned instead of the base text.
    ''' </summary>
    Private Property MyBaseText() As String
        Get
            If mMyBaseMode = EnumMode.Attached Then
                If Me.Items.Count = 0 AndAlso MyBase.SelectedIndex > -1 Then
                    Return mLastValidText
                Else
                    Return MyBase.Text
                End If
            Else
                Return mMyBaseText
            End If
        End Get
        Set(ByVal Value As String)
            ' The buffer is always updated, so the value survives until Attach writes it to the
            ' base combo.
            mMyBaseText = Value
            If mMyBaseMode = EnumMode.Attached Then
                If smDebug Then
                    DebugOut("MyBaseText:Set ", Value)
                End If
                MyBase.Text = Value
            End If
        End Set
    End Property
    Private mMyBaseItems As System.Collections.IList
    ''' <summary>
    ''' Default for the buffered value only; the constructor sets the base combo to cHistoryLength
    ''' separately.
    ''' </summary>
    Private mMyBaseMaxDropDownItems As Integer = 8
    Private Property MyBaseMaxDropDownItems() As Integer
        Get
            If mMyBaseMode = EnumMode.Attached Then
                Return MyBase.MaxDropDownItems
            Else
                Return mMyBaseMaxDropDownItems
            End If
        End Get
        Set(ByVal Value As Integer)
            mMyBaseMaxDropDownItems = Value
            If mMyBaseMode = EnumMode.Attached Then
                MyBase.MaxDropDownItems = Value
            End If
        End Set
    End Property
    Private mMyBaseSelectedItem As Object
    Private Property MyBaseSelectedItem() As Object
        Get
            If mMyBaseMode = EnumMode.Attached Then
                ' In the editable styles, DropDown and Simple, the current text stands for the
                ' selected item; in DropDownList the base item is cached and returned.
                If Me.DropDownStyle = ComboBoxStyle.DropDown Or Me.DropDownStyle = ComboBoxStyle.Simple Then
                    Return MyBase.Text
                Else
                    mMyBaseSelectedItem = MyBase.SelectedItem
                    Return mMyBaseSelectedItem
                End If
            Else
                Return mMyBaseSelectedItem
            End If
        End Get
        Set(ByVal Value As Object)
            mMyBaseSelectedItem = Value
            If mMyBaseMode = EnumMode.Attached Then
                MyBase.SelectedItem = Value
            End If
        End Set
    End Property
    Dim mMyBaseSelectedIndex As Integer = -1
    Private Property MyBaseSelectedIndex() As Integer
        Get
            If Me.mMyBaseMode = EnumMode.Attached Then
                ' Each attached read refreshes the cached index, which Attach uses later.
                mMyBaseSelectedIndex = MyBase.SelectedIndex
                Return MyBase.SelectedIndex
            Else
                Return mMyBaseSelectedIndex
            End If
        End Get
        Set(ByVal Value As Integer)
            mMyBaseSelectedIndex = Value
            If Me.mMyBaseMode = EnumMode.Attached Then
                MyBase.SelectedIndex = Value
            End If
        End Set
    End Property
#End Region
#Region "Lifetime states - Creation and Destruction in B"
#Region "-- Parented State Pattern"
    ''' <summary>
    ''' True during Attach and Detach; isEventSupressed reads it to suppress SelectedKeyChanged.
    ''' </summary>
    Private mAttaching As Boolean = False
    Private Sub Attach()
        ' Attaching needs a created handle, parent and assigned parent, and runs only once while
        ' in Initial mode. No other line in this class changes mLoaded, so that part of the
        ' condition is always met.
        If Me.mLoaded AndAlso Me.mCreated AndAlso Me.mCreated AndAlso Me.mParented AndAlso Me.mParentAssigned AndAlso Me.mMyBaseMode <> EnumMode.Attached Then
            ' While unpainted, nothing happens; OnPaint or OnPaintBackground calls Attach again
            ' after setting mPainted.
            If mPainted = False Then
                If smDebug Then
                    DebugOut("not painted")
                End If
            Else
                MyBase.CreateControl()
                mAttaching = True
                Me.Text = Me.MyBaseText

                ' BeginUpdate and EndUpdate bracket the restore so the combo redraws once;
                ' DoEvents lets pending window messages run first.
                MyBase.BeginUpdate()
                If smDebug Then
                    DebugOut("Attaching " & Me.mMyBaseMode.ToString)
                End If
                If mMyBaseDatasource Is Nothing Then
                    If smDebug Then
                        DebugOut("No Datasource set ")
                    End If
                End If

                MyBase.Refresh()
                Application.DoEvents()

                ' A buffered index takes precedence over buffered text. Setting an index that is
                ' out of range throws, and the empty Catch lets attaching finish anyway.
                If mMyBaseSelectedIndex <> -1 Then
                    If smDebug Then
                        DebugOut("Attaching: Set Index:", mMyBaseSelectedIndex)
                    End If
                    Try
                        MyBase.SelectedIndex = mMyBaseSelectedIndex
                    Catch ex As Exception

                    End Try
                Else
                    If smDebug Then
                        DebugOut("Attach: Set Text ", mMyBaseText)
                    End If
                    MyBase.Text = mMyBaseText
                End If

                MyBase.EndUpdate()
                ' Only from here on do the MyBase* wrapper properties forward to the base combo.
                Me.mMyBaseMode = EnumMode.Attached
                mAttaching = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies data source, text, index and item from the base combo into the buffers while the mode
    ''' is still Attached, so MyBaseText reads the live text. Switching to Initial afterwards makes
    ''' the wrappers serve the buffers until the next Attach.
    ''' </summary>
    Private Sub Detach()
        mAttaching = True
        If smDebug Then DebugOut("Detach")
        mMyBaseDatasource = CType(CType(Me, ComboBox).DataSource, System.Collections.IList)
        mMyBaseText = Me.MyBaseText
        mMyBaseSelectedIndex = MyBase.SelectedIndex
        MyBaseSelectedItem = MyBase.SelectedItem
        Me.mMyBaseMode = EnumMode.Initial
        mAttaching = False
    End Sub
    ''' <summary>
    ''' Errors during Detach are logged with BExTrace instead of being thrown out of the
    ''' handle-destroyed event.
    ''' </summary>
    Private Sub BExBCHistoryTextBox_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
        Try
            Detach()
        Catch ex As Exception
            BExTrace.WriteException("BExBCHIstoryTextBox2:Error in Handle Destroyed", ex)
        End Try
    End Sub
#End Region
#Region "-- Creation -Painging"
    ''' <summary>
    ''' Sets mParented on every parent change, even when the parent becomes Nothing; Attach also
    ''' requires mParentAssigned.
    ''' </summary>
    Private Sub InnerCB_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        mParented = True
        Attach()
    End Sub


#End Region

#End Region
#Region "Events inner cb and h"

    Friend mParented As Boolean = False
    Friend mCreated As Boolean = False

    ''' <summary>
    ''' The base method runs first so the handle exists before mCreated is set and Attach is tried.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        mCreated = True
        Attach()
    End Sub

    Dim mLoaded As Boolean = True

    Private mParentAssigned As Boolean = False

    ''' <summary>
    ''' Both ParentChanged handlers call Attach, so their order does not matter. If the other
    ''' handler runs first while mParentAssigned is still False, its Attach returns, and this call
    ''' then finds both flags set.
    ''' </summary>
    Private Sub BExBCTwoColumnDetachedDropDown_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ParentChanged
        mParentAssigned = MyBase.Parent IsNot Nothing
        If smDebug Then
            DebugOut("Assigning Parent " & Me.mParentAssigned.ToString)
        End If

        Attach()
    End Sub

    Private mLogTextBOx As TextBox
    ''' <summary>
    ''' Optional text box; when set, logText appends each message to it followed by a new line.
    ''' </summary>
    Public Property logTextBox() As TextBox
        Get
            logTextBox = mLogTextBOx
        End Get
        Set(ByVal Value As TextBox)
            mLogTextBOx = Value
        End Set
    End Property

    Private Sub DebugOut(ByVal iSTr As String, ByVal iobj As Object)

    End Sub

    Private Sub DebugOut(ByVal iSTr As String)
    End Sub

    Private Sub logText(ByVal iText As String)
        If mLogTextBOx IsNot Nothing Then
            mLogTextBOx.Text &= iText & vbNewLine
        End If
    End Sub

#End Region

    Dim mCommitedIndex As Integer = -1
    Private mFilterOff As Boolean = True
    Private Sub BExBCTwoColumnDropDown_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectionChangeCommitted
        If smDebug Then
            DebugOut("SetFilter off: Committed " & mHistory.Filter)
        End If
    End Sub

    ''' <summary>
    ''' Any index change, from the user or from code, sets mFilterOff.
    ''' </summary>
    Private Sub BExBCHistoryTextBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        mFilterOff = True
        If smDebug Then
            DebugOut("Selindexchanged: Filter Off " & mHistory.Filter)
        End If
    End Sub

#Region "overriding Paint functions for late binding"
    ''' <summary>
    ''' Starts True, so Attach does not wait for painting by default. If it is set to False, the
    ''' first OnPaint or OnPaintBackground sets it back, attaches and repaints.
    ''' </summary>
    Friend mPainted As Boolean = True
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not mPainted Then
            mPainted = True
            Attach()
            Me.Refresh()
        End If
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        If Not mPainted Then
            mPainted = True
            Attach()
            Me.Refresh()
        End If
        MyBase.OnPaintBackground(pevent)
    End Sub
#End Region

    ''' <summary>
    ''' Runs once: the timer stops, the style switches to Simple through the DropDownStyle setter,
    ''' which carries the last key across, and the reference is dropped. Assigning Nothing to a
    ''' WithEvents field also removes its Tick handler.
    ''' </summary>
    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        mTimer.Stop()
        If smDebug Then
            DebugOut("TIMER STOP SIMPLE START")
        End If
        Me.DropDownStyle = ComboBoxStyle.Simple
        If smDebug Then
            DebugOut("TIMER STOP")
        End If
        mLeaving = False
        mTimer = Nothing
    End Sub

#Region "All events - Doubledispatches to classic events or SelectedbdaKeyChanged"


    Private mSplitWidth As Integer = -1

    ' DropDownstyle is DropDown or DropDownlist...for combo or valueonly..valuentry

    Private mDDKeyValueMode As BExBCTwoColumnDropDown.EnumDDKeyValueMode = BExBCTwoColumnDropDown.EnumDDKeyValueMode.FirstKey

#Region "--- Properties to access append to inner cb"
    ' Issues
    ' both modes can apply and can both be accessed
    ' ddstyle and keyValuemode have to be switched in sync though
    'to consolidate inner DropDownMode

    Private mAlteringDDStyle As Boolean = False

    ''' <summary>
    ''' The starting value differs from an empty key, so the first
    ''' RaiseSelectedKeyChangedIfDifferent raises the event even when Key is empty.
    ''' </summary>
    Private mLastKey As String = "-/--\-"

    ''' <summary>
    ''' Only stores the mode, which defaults to FirstKey.
    ''' </summary>
    Private Property KeyValueMode() As BExBCTwoColumnDropDown.EnumDDKeyValueMode
        Get
            Return Me.mDDKeyValueMode
        End Get
        Set(ByVal Value As BExBCTwoColumnDropDown.EnumDDKeyValueMode)
            Me.mDDKeyValueMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads through MyBaseText, so before attaching it returns the buffered text. Assigning goes
    ''' through SetKey, which also adds the key to the autocomplete entries.
    ''' </summary>
    Public Shadows Property Key() As String
        Get
            Return Me.MyBaseText
        End Get
        Set(ByVal Value As String)
            Me.SetKey(Value)
        End Set
    End Property
    ''' <summary>
    ''' Hides the inherited Text inside this class, so every Me.Text write is buffered until Attach;
    ''' MyBase.Text bypasses the buffer.
    ''' </summary>
    Private Shadows Property Text() As String
        Get
            Return Me.MyBaseText
        End Get
        Set(ByVal Value As String)
            Me.MyBaseText = Value
        End Set
    End Property

    ''' <summary>
    ''' Public entry to SetKeyValueInternal with the value marked valid and adding enabled.
    ''' </summary>
    Public Sub xxSetKeyValue(ByVal iKey As String, ByVal iValue As String)
        SetKeyValueInternal(iKey, iValue, True, True)
    End Sub

    ''' <summary>
    ''' Writes the key to the base text, then searches Items for it by getKey for IBExCBItemKeyText
    ''' items or by string equality. Other item types are counted but never match. Example: items
    ''' "A", another object, "B" with key "B" select index 2. On a match the index is selected and
    ''' the method returns.
    ''' </summary>
    Private Sub SetKeyValueInternal(ByVal iKey As String, ByVal iValue As String, ByVal iValueValid As Boolean, ByVal iAdding As Boolean)
        MyBase.Text = iKey
        If Me.DropDownStyle = ComboBoxStyle.DropDownList Then 'onlykey valuestring- search in items first item
            Dim lObj As Object
            Dim lIndex As Integer = 0
            For Each lObj In Me.Items
                If TypeOf lObj Is IBExCBItemKeyText Then
                    If CType(lObj, IBExCBItemKeyText).getKey <> iKey Then
                        lIndex += 1
                    Else
                        Me.MyBaseSelectedIndex = lIndex
                        Return
                    End If
                ElseIf TypeOf lObj Is String Then
                    If CType(lObj, String) <> iKey Then
                        lIndex += 1
                    Else
                        Me.MyBaseSelectedIndex = lIndex
                        Return
                    End If
                Else
                    lIndex += 1
                End If
            Next
            ' In DropDownList style a key that is not found is added as a new BExKeyValue, which
            ' DataSourceAdd also selects.
            DataSourceAdd(New BExKeyValue(iKey, iValue, True)) 'newKV
        Else
            Dim lObj As Object
            Dim lIndex As Integer = 0
            For Each lObj In Me.Items
                If TypeOf lObj Is IBExCBItemKeyText Then
                    If CType(lObj, IBExCBItemKeyText).getKey <> iKey Then
                        lIndex += 1
                    Else
                        Me.MyBaseSelectedIndex = lIndex
                        Return
                    End If
                ElseIf TypeOf lObj Is String Then
                    If CType(lObj, String) <> iKey Then
                        lIndex += 1
                    Else
                        Me.MyBaseSelectedIndex = lIndex
                        Return
                    End If
                Else
                    lIndex += 1
                End If
            Next
            ' In editable styles a key that is not found just becomes the text.
            Me.Text = iKey

        End If
    End Sub

    ''' <summary>
    ''' Adds the key to the autocomplete entries before it becomes the text, so it appears among
    ''' later suggestions.
    ''' </summary>
    Public Shadows Sub SetKey(ByVal iKey As String)
        'Conceptual call outside control
        Me.AutoCompleteControl.AddHistoryItem(iKey)
        Me.Text = iKey
    End Sub


    ''' <summary>
    ''' With no oDatasource the item goes straight into Items. With a history, it is added to the
    ''' history and then looked up by key, giving -1 if it is absent. Without a history it is
    ''' appended to oDatasource. Both bound paths then rebuild the autocomplete entries, and any
    ''' index other than -1 is selected.
    ''' </summary>
    Private Function DataSourceAdd(ByVal iBEXKeyValue As IBExCBItemKeyText) As Integer


        Dim lIndex As Integer
        'workaround to avoid expensive datakspure copy to Itme array per add
        'While DropSource<> bound, use Direct MyBaseItems add

        If Me.oDatasource Is Nothing Then
            lIndex = MyBase.Items.Add(iBEXKeyValue)

        Else 'dropsource is bound
            If Not Me.mHistory Is Nothing Then
                Me.mHistory.AddToHistory(iBEXKeyValue) 'Make sure even so hsitory is saved even when value is not confirmed
                lIndex = Me.GetIndexForKey(iBEXKeyValue.getKey)
            Else
                lIndex = Me.oDatasource.Add(iBEXKeyValue)
            End If
            Me.ReSetProperDataSource()
        End If
        If lIndex <> -1 Then
            Me.MyBaseSelectedIndex = lIndex
        End If


    End Function
    ''' <summary>
    ''' The position counts every entry. Example: entries "A", a key-text item with key "B", "C"
    ''' give index 1 for key "B". Entries of other types trip Trace.Fail but are still counted; with
    ''' no oDatasource the result is -1.
    ''' </summary>
    Private Function GetIndexForKey(ByVal iKey As String) As Integer
        Dim lIndex As Integer
        If Not (Me.oDatasource Is Nothing) Then
            Dim lObj As Object
            For Each lObj In oDatasource
                If TypeOf lObj Is IBExCBItemKeyText Then
                    If CType(lObj, IBExCBItemKeyText).getKey = iKey Then
                        Return lIndex
                    End If
                ElseIf TypeOf lObj Is String Then
                    If CType(lObj, String) = iKey Then
                        Return lIndex
                    End If
                Else
                    Trace.Fail("Strange type in datasource")
                End If
                lIndex += 1
            Next
            Return -1
        Else
            Trace.Fail("Datasource not yet set")
            Return -1
        End If
    End Function

    Private Property DropDownStyle() As ComboBoxStyle
        Get
            Return Me.MyBaseDropDownStyle
        End Get
        Set(ByVal Value As ComboBoxStyle)

            ' Does nothing when the style is unchanged; otherwise mAlteringDDStyle stays True
            ' until the new style is applied.
            If Value <> Me.MyBaseDropDownStyle Then
                mAlteringDDStyle = True
                ' This local hides the mLastKey field, so a style change never touches the key
                ' RaiseSelectedKeyChangedIfDifferent compares against.
                Dim mLastKey As String = ""

                Dim mHasLastKey As Boolean = False
                ' Leaving DropDownList keeps the key of the selected item, taken through
                ' BExHistoryEnabledSet.getKey.
                If Me.MyBaseDropDownStyle = ComboBoxStyle.DropDownList Then
                    If Not Me.MyBaseSelectedItem Is Nothing Then
                        mLastKey = BExHistoryEnabledSet.getKey(Me.MyBaseSelectedItem)
                        mHasLastKey = True
                    End If
                End If
                If Me.MyBaseDropDownStyle = ComboBoxStyle.DropDown Then
                    ' Example: in DropDown with SelectedIndex 2, or with an empty list, the key
                    ' comes from mLastValidText; only with no selection in a filled list is the
                    ' typed base text used. Leaving DropDown also clears the history filter.
                    If Me.SelectedIndex >= 0 OrElse Me.Items.Count = 0 Then 'an item was selected or no item at all maybe manually entered in combo style, so safest 
                        mLastKey = Me.mLastValidText
                        If smDebug Then
                            DebugOut("Stylechange, got text lastvalid: " & mLastKey)
                        End If
                    Else
                        mLastKey = MyBase.Text
                        If smDebug Then
                            DebugOut("Stylechange, got text: " & mLastKey)
                        End If
                    End If
                    mHasLastKey = True
                    'reset Filter after leaving in DD style
                    If Not Me.mHistory Is Nothing Then
                        Me.mHistory.Filter = ""
                        If smDebug Then
                            DebugOut("DropDownStyle: Reset Filter ")
                        End If
                    End If
                End If
                If smDebug Then
                    DebugOut(" CHange DD 1" & Me.MyBaseDropDownStyle.ToString & " ->" & Value.ToString & " : " & Me.MyBaseText)
                End If
                Me.MyBaseDropDownStyle = Value
                If smDebug Then
                    DebugOut(" CHange DD 2" & Me.MyBaseDropDownStyle.ToString & " ->" & Value.ToString & " : " & Me.MyBaseText)
                End If
                ' A switch to Simple stores the key as last valid text, buffer and base text, and
                ' returns before the autocomplete rebuild.
                If Value = ComboBoxStyle.Simple Then

                    'Do I have to set this - why is it not kept as with others?

                    If smDebug Then
                        DebugOut("SET in Dropdown: " & mLastKey)
                    End If
                    Me.mLastValidText = mLastKey
                    Me.mMyBaseText = mLastKey
                    MyBase.Text = mLastKey

                    Me.mAlteringDDStyle = False
                    Return
                End If
                ' For the other target styles the autocomplete entries are rebuilt before the key
                ' is restored: as text in DropDown, and as the matching entry in DropDownList when
                ' one is found.
                Me.ReSetProperDataSource()


                If mHasLastKey = True Then
                    If Me.MyBaseDropDownStyle = ComboBoxStyle.DropDown Then
                        Me.MyBaseText = mLastKey
                    End If
                    If Me.MyBaseDropDownStyle = ComboBoxStyle.DropDownList Then
                        If Not Me.oDatasource Is Nothing Then  'check not needed

                            Dim lObject As Object = BExHistoryEnabledSet.IListGetKeyEntry(Me.oDatasource, mLastKey)
                            If Not lObject Is Nothing Then
                                Me.MyBaseSelectedItem = lObject
                            End If
                        End If
                    End If
                End If
                If smDebug Then
                    DebugOut(" CHange DD 3" & Me.MyBaseDropDownStyle.ToString & " ->" & Value.ToString & " : " & Me.MyBaseText)
                End If
                mAlteringDDStyle = False
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Needs the history to be set up, as the assertion checks. The key is recorded after the
    ''' event, so the stored value reflects any change the handlers made.
    ''' </summary>
    Public Sub RaiseSelectedKeyChanged()

        Trace.Assert(Me.isOperational())
        RaiseEvent SelectedKeyChanged(Me, New System.EventArgs())
        Me.mLastKey = Me.Key
    End Sub

    ''' <summary>
    ''' Does nothing during Attach or Detach, before history setup, or under mSetByMe. Otherwise it
    ''' raises only on a real change: if Key is "X" and "X" was last raised, nothing happens.
    ''' </summary>
    Public Sub RaiseSelectedKeyChangedIfDifferent()

        If isEventSupressed() = True Then Return
        If Me.Key <> Me.mLastKey Then
            RaiseSelectedKeyChanged()
        End If
    End Sub

    Private Function isEventSupressed() As Boolean
        Return Me.mAttaching = True OrElse Me.isOperational() = False OrElse Me.mSetByMe = True
    End Function

    Public Event SelectedKeyChanged(ByVal eSender As Object, ByVal eArgs As System.EventArgs)

    ''' <summary>
    ''' Reads the data source of the base ComboBox but writes to the data source of the autocomplete
    ''' control.
    ''' </summary>
    Private Property DataSource() As System.Collections.IList
        Get
            Return CType(CType(Me, ComboBox).DataSource, System.Collections.IList)
        End Get
        Set(ByVal Value As System.Collections.IList)
            MyBase.AutoCompleteControl.DataSource = Value
        End Set
    End Property



    ''' <summary>
    ''' Requires mHistory to be set, which SetHistoryOn does on Enter. An index inside the history
    ''' takes that entry, casts it to IBExCBItemKeyText, writes its key to the text and raises
    ''' SelectedKeyChanged if the key changed. An index beyond the history only sets mFilterOff.
    ''' </summary>
    Private Sub InnerCB_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectionChangeCommitted
        If smDebug Then DebugOut("SelChangeCommit: " & Me.MyBaseText & "- " & (Me.MyBaseSelectedItem IsNot Nothing))
        If smDebug Then
            DebugOut("Selchangecommited: ", Me.MyBaseSelectedItem)
        End If
        If smDebug Then
            DebugOut("SelchangecommittedIndex: ", Me.MyBaseSelectedIndex)
        End If
        ' Important set it the very first time

        If Me.MyBaseSelectedIndex >= 0 AndAlso Me.MyBaseSelectedIndex < Me.mHistory.Count Then
            mFilterOff = True
            If smDebug Then DebugOut("Commit SetFIlter Off" & Me.mHistory.Filter)
            'Reset Filter after a new item isselected
            Dim lObject As Object = Me.mHistory(Me.MyBaseSelectedIndex)
            If smDebug Then
                DebugOut("TheOne: ", lObject)
            End If

            Me.MyBaseSelectedItem = lObject
            MyBase.Text = (CType(lObject, IBExCBItemKeyText)).getKey
            Me.RaiseSelectedKeyChangedIfDifferent()
        Else
            If Me.MyBaseSelectedIndex >= 0 Then
                mFilterOff = True
                If smDebug Then DebugOut("Commit SetFilter Off(2) " & Me.mHistory.Filter)
            End If
        End If
    End Sub
#End Region
End Class

End Namespace
