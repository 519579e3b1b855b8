' Shows a modal dialog for browsing and editing a server-held pool of keyed, per-language texts,
' and for picking one key to return. MaintainBExTextpool drives it: it fetches the texts and the
' change and delete permissions, fills a new dialog through SetTexts, shows it, and returns the
' key of the current grid row on OK or an empty string otherwise. In edit mode the grid is
' writable. Saving validates keys and languages, normalizes each edited row and sends added,
' modified and deleted rows to the server in one call. A lazily loaded shared copy of the texts is
' exposed through DTABEXTexts and reloaded after each dialog run, while WADR3Text supplies the
' captions from a server text report.
Namespace BExTextsServices
Public Class BExdlgTextpoolMaintenance

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Helper "
    ''' <summary>
    ''' Holds the key handed back by MaintainBExTextpool: filled from the grid's current row on OK
    ''' and set to empty on cancel or on discarded edits.
    ''' </summary>
    Public Property SelectedKey() As String
        Get
            Return mKey
        End Get
        Set(ByVal Value As String)
            mKey = Value
        End Set
    End Property
    Private Sub SetSelectedRowKey()
        ' CurrentRowIndex is -1 when the grid has no current row, which the range check below
        ' treats as no selection.
        Dim idx As Integer = dtgTextpool.CurrentRowIndex

        ' With no current row, or no row there, the selected key becomes empty.
        If idx >= 0 AndAlso idx < dtvTexts.Count Then
            ' The row is looked up through the dtvTexts view at the grid's index, then cast to the
            ' typed row to read KEY.
            Dim vRow As DataRowView = dtvTexts(idx)
            mKey = CType(vRow.Row, com.sap.bi.et.common.BExTextsServices.dtsBExTextPoolTexts.DTABEXTEXTPOOLRow).KEY
        Else
            mKey = String.Empty
        End If
    End Sub
#End Region

#Region " private Members "
    ''' <summary>
    ''' Used both as the text type filter when reading and as REPORTNAME and TXTTYPE on every row
    ''' sent back, so reads and writes address the same set of texts.
    ''' </summary>
    Private Const cTXTTYPEBEX As String = "BEX"
    ''' <summary>
    ''' Sent as the ENTRY of a row to mark that key and language for deletion on the server.
    ''' </summary>
    Private Const cTEXTDELETEMARKER As String = "%DELETE%"
    ''' <summary>
    ''' Limit enforced by KeysUnique; the save step later cuts keys further to 8 characters.
    ''' </summary>
    Private Const cMAXKEYLENGTH As Integer = 10
    ''' <summary>
    ''' Cache behind DTABEXTexts, shared by all callers and created on first access.
    ''' </summary>
    Private Shared sDTSTexts As dtsBExTextPoolTexts
    Private mKey As String = ""
    ''' <summary>
    ''' Both flags start True, so editing stays blocked until RetrieveBExTexts has reported the
    ''' permissions; being Shared, the last retrieval sets them for every dialog.
    ''' </summary>
    Private Shared l_no_change As Boolean = True
    Private Shared l_no_delete As Boolean = True

    ''' <summary>
    ''' The exact codes LanguageValid accepts; the bracketed list in its error message is written
    ''' out separately, so both must be changed together.
    ''' </summary>
    Private Languages As String() = {"SR", "ZH", "TH", "KO", "RO", "SL", _
        "HR", "MS", "UK", "ET", "AR", "HE", "CS", "DE", "EN", "FR", "EL", _
        "HU", "IT", "JA", "DA", "PL", "ZF", "NL", "NO", "PT", "SK", "RU", _
        "ES", "TR", "FI", "SV", "BG", "LT", "LV", "Z1", "AF", "IS", "CA", "SH", "ID"}

#End Region

#Region " Events "
    Private Sub BExTextMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnEditSave.Text = WADR3Text.WADText("M20", "Edit Mode")
        btnOK.Text = WADR3Text.cOK
        btnCancel.Text = WADR3Text.cCANCEL
        dcoKey.HeaderText = WADR3Text.WADText("233", "Key")
        dcoText.HeaderText = WADR3Text.WADText("234", "Text")
        Me.Text = WADR3Text.WADText("230", "BEx Texts Maintenance")
        txtTopName.Text = WADR3Text.WADText("240", "Select the Text Key")
        ' Called with Nothing so the columns get their widths once before any real resize happens.
        dtgTextpool_Resize(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Checks every non-deleted row for a unique KEY and LANGU pair, shortening too-long keys in
    ''' place first and reporting the first duplicate found.
    ''' </summary>
    Private Function KeysUnique() As Boolean
        Dim lRow As com.sap.bi.et.common.BExTextsServices.dtsBExTextPoolTexts.DTABEXTEXTPOOLRow

        ' Pairs are stored as KEY & " " & LANGU, e.g. "HEADER" and "EN" become "HEADER EN"; only
        ' the key's presence matters, the "1" value is never read.
        Dim lKeyList As New Collections.Hashtable()

        For Each lRow In Me.dtsTexts.DTABEXTEXTPOOL.Rows
            If lRow.RowState <> DataRowState.Deleted Then
                If lRow.KEY.Length > cMAXKEYLENGTH Then
                    Dim l_old As String

                    l_old = lRow.KEY
                    ' This changes the row itself, so an Unchanged row becomes Modified and is
                    ' sent on save; e.g. "ABCDEFGHIJK" (11 chars) becomes "ABCDEFGHIJ".
                    lRow.KEY = lRow.KEY.Substring(0, cMAXKEYLENGTH)
                    MsgBox(WADR3Text.WADText("231", "Key &1 truncated to &2 (&3 chars).", l_old, lRow.KEY, cMAXKEYLENGTH.ToString))
                End If
                If lKeyList.ContainsKey(lRow.KEY & " " & lRow.LANGU) Then
                    MsgBox(WADR3Text.WADText("232", "Key &1 is not unique.", lRow.KEY & " " & lRow.LANGU))
                    Return False
                Else
                    lKeyList.Add(lRow.KEY & " " & lRow.LANGU, "1")
                End If
            End If
        Next
        Return True
    End Function

    Private Function LanguageValid() As Boolean
        Dim lRow As com.sap.bi.et.common.BExTextsServices.dtsBExTextPoolTexts.DTABEXTEXTPOOLRow

        Dim lKeyList As New Collections.Hashtable()

        ' Stops at the first row whose language is not in Languages and reports it with its key.
        For Each lRow In Me.dtsTexts.DTABEXTEXTPOOL.Rows
            If lRow.RowState <> DataRowState.Deleted Then
                Dim lValid As Boolean = False
                ' The comparison is exact and case-sensitive, so "en" is rejected while "EN"
                ' passes.
                ' An empty language passes; the save fills in the logon language.
                For Each l As String In Me.Languages
                    If l = lRow.LANGU OrElse lRow.LANGU = String.Empty Then
                        lValid = True
                        Exit For
                    End If
                Next
                If lValid = False Then
                    MsgBox(WADR3Text.WADText("X44", _
                       "Language '&1' in Key '&2' is not allowed. Use one of supported lanuguages.", _
                        lRow.LANGU, lRow.KEY) & ControlChars.NewLine & _
                        "[SR; ZH; TH; KO; RO; SL; HR; MS; UK; ET; AR; HE; CS; DE; EN; FR; EL; HU; IT; JA; DA; PL; ZF; NL; NO; PT; SK; RU; ES; TR; FI; SV; BG; LT; LV; Z1; AF; IS; CA; SH; ID]")
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Toggles between two modes: outside edit mode it unlocks the grid if both permissions allow
    ''' it, and in edit mode it validates, normalizes and saves all pending row changes.
    ''' </summary>
    Private Sub btnEditSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSave.Click
        Dim lTextFieldTable As com.sap.bi.et.Communication.RSWAD.RSZW_X_TEXTRESOURCETable
        Dim iTextTable As com.sap.bi.et.Communication.RSWAD.RSZW_X_TEXTTable
        Dim cTtext As Communication.RSWAD.RSZW_X_TEXT
        Dim lRow As com.sap.bi.et.common.BExTextsServices.dtsBExTextPoolTexts.DTABEXTEXTPOOLRow

        Dim lProd As String
        Dim lWorkb As String
        Dim lRepname As String
        Dim lReturn As com.sap.bi.et.Communication.RSWAD.BICS_PROV_T_MESSAGE
        Dim lSubrc As Integer

        If Me.mIsEditing = True Then
            ' AndAlso means the language check runs only when the keys are unique, so at most one
            ' error box appears.
            If KeysUnique() AndAlso LanguageValid() Then
                iTextTable = New com.sap.bi.et.Communication.RSWAD.RSZW_X_TEXTTable
                cTtext = New com.sap.bi.et.Communication.RSWAD.RSZW_X_TEXT
                For Each lRow In Me.dtsTexts.DTABEXTEXTPOOL.Rows
                    ' Fields of Deleted rows cannot be read through the current version, so
                    ' normalization skips them; they are handled below from their original values.
                    If lRow.RowState <> DataRowState.Deleted AndAlso lRow.RowState <> DataRowState.Detached Then
                        ' because of the key validation on the server side and easy problem management
                        ' and improved user fridendlyness we force the clause to access upper case letters here
                        If lRow.KEY <> com.sap.bi.et.common.BExControls.BExBCRestriction.CleanseStr(lRow.KEY.ToUpper, com.sap.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.TechnicalName, Nothing) Then
                            lRow.KEY = com.sap.bi.et.common.BExControls.BExBCRestriction.CleanseStr(lRow.KEY.ToUpper, com.sap.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.TechnicalName, Nothing)
                        End If

                        ' Example: a cleansed key "ABCDEFGHIJ" is stored as "ABCDEFGH"; editing an
                        ' Unchanged row here turns it Modified, so it is sent to the server.
                        If lRow.KEY.Length > 8 Then
                            lRow.KEY = lRow.KEY.Substring(0, 8)
                        End If
                        If lRow.LANGU = String.Empty Then
                            lRow.LANGU = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWLanguage
                        End If

                        If lRow.IsTEXTNull Then
                            'don't allow null for text fields
                            lRow.TEXT = "?"
                        End If

                        ' Added rows are not Modified, so for them KEY_N_TEXT is rebuilt here only
                        ' when it is null or empty.
                        If lRow.RowState = DataRowState.Modified OrElse lRow.IsKEY_N_TEXTNull OrElse lRow.KEY_N_TEXT = String.Empty Then
                            'support of translation report RSTXPEDIT translation: code, text , target language
                            lRow.KEY_N_TEXT = lRow.KEY & ":" & lRow.TEXT
                        End If
                    End If

                    ' The row state chooses the payload: Deleted rows are sent with the delete
                    ' marker, Added and Modified rows with their text, and Unchanged rows are not
                    ' sent.
                    If lRow.RowState = DataRowState.Deleted Then
                        Me.CTTextAddRowDELETED(iTextTable, lRow)
                    ElseIf lRow.RowState = DataRowState.Modified Then
                        Me.CTTextAddRow(iTextTable, lRow)

                    ElseIf lRow.RowState = DataRowState.Added Then
                        Me.CTTextAddRow(iTextTable, lRow)
                    End If
                Next
                ' Checked again because uppercasing, cleansing and cutting keys to 8 characters
                ' can turn distinct keys into duplicates, e.g. "ABCDEFGH1" and "ABCDEFGH2" both
                ' become "ABCDEFGH".
                If KeysUnique() Then
                    ' Edit mode ends and the grid becomes read-only before the server call; a
                    ' failing call turns edit mode on again, so the changes can be saved again.
                    Me.mIsEditing = False
                    dtgTextpool.ReadOnly = True
                    lTextFieldTable = Nothing
                    lProd = "" : lWorkb = "" : lRepname = ""
                    lReturn = New com.sap.bi.et.Communication.RSWAD.BICS_PROV_T_MESSAGE
                    Try
                        ' All changes go to the server in this single call; no text field table is
                        ' passed.
                        com.sap.bi.et.Communication.CommunicationFactory.RSWAD.RSBEX_TEXTS_SET(lProd, lRepname, lWorkb, lSubrc, iTextTable, lTextFieldTable, lReturn)
                    Catch ex As Exception
                        Me.mIsEditing = True
                        dtgTextpool.ReadOnly = False
                        MsgBox(ex.Message, MsgBoxStyle.Critical, WADR3Text.WADText("230", "BEx Texts Maintenance"))
                        Exit Sub
                    End Try
                    ' Server messages and the return code are passed on for handling after the
                    ' call returned without an exception.
                    BExCATerminalIllness.processFatalMessages(lReturn, lSubrc, lRepname, "RSBEX_TEXTS_SET")
                    btnEditSave.Text = WADR3Text.WADText("M20", "Edit Mode")
                End If
            End If
        Else
            Me.mIsEditing = True
            ' Either missing permission blocks editing: the grid stays read-only and the button
            ' caption is not changed.
            If l_no_change Or l_no_delete Then
                MsgBox(WADR3Text.WADText("M21", "You are not allowed to change the texts in this system."), MsgBoxStyle.Information, WADR3Text.WADText("230", "BEx Texts Maintenance"))
                Exit Sub
            End If
            dtgTextpool.ReadOnly = False
            btnEditSave.Text = WADR3Text.WADText("235", "Save changes")
        End If
    End Sub
    ''' <summary>
    ''' Appends one server text row carrying the row's current text, language and key.
    ''' </summary>
    Private Sub CTTextAddRow(ByVal cTtext As Communication.RSWAD.RSZW_X_TEXTTable, ByVal lr As dtsBExTextPoolTexts.DTABEXTEXTPOOLRow)
        Dim lcTRow As Communication.RSWAD.RSZW_X_TEXT

        lcTRow = CType(cTtext.CreateNewRow, Communication.RSWAD.RSZW_X_TEXT)
        lcTRow.ENTRY = lr.TEXT
        lcTRow.REPORTNAME = cTXTTYPEBEX
        lcTRow.LANG2 = lr.LANGU
        lcTRow.TXTKEY = lr.KEY
        lcTRow.TXTTYPE = cTXTTYPEBEX
        cTtext.Add(lcTRow)
    End Sub
    ''' <summary>
    ''' Deleted rows only allow reading their Original version, so the key and language come from
    ''' there; the entry is the delete marker instead of a text.
    ''' </summary>
    Private Sub CTTextAddRowDELETED(ByVal cTtext As Communication.RSWAD.RSZW_X_TEXTTable, ByVal lr As dtsBExTextPoolTexts.DTABEXTEXTPOOLRow)
        Dim lcTRow As Communication.RSWAD.RSZW_X_TEXT

        lcTRow = CType(cTtext.CreateNewRow, Communication.RSWAD.RSZW_X_TEXT)
        lcTRow.ENTRY = cTEXTDELETEMARKER
        lcTRow.REPORTNAME = cTXTTYPEBEX
        lcTRow.LANG2 = CStr(lr("LANGU", DataRowVersion.Original))
        lcTRow.TXTKEY = CStr(lr("KEY", DataRowVersion.Original))
        lcTRow.TXTTYPE = cTXTTYPEBEX
        cTtext.Add(lcTRow)
    End Sub

#End Region

#Region " Persistency "

    ''' <summary>
    ''' Fills the dialog's own dataset from the server rows, sets the grid read-only, shows the
    ''' permission state and refreshes the shared cache from the same rows.
    ''' </summary>
    Private Sub SetTexts(ByVal it_text As Communication.RSWAD.RSZW_X_TEXTTable, ByVal iNotAllowChange As Boolean, ByVal iNotAllowDelete As Boolean)
        Dim lRow As Communication.RSWAD.RSZW_X_TEXT

        Dim lChangeIT, lDeleteIT As String

        ' AcceptChanges after the load marks the loaded rows Unchanged, so a save sends only the
        ' edits, and a deleted row stays in the table as Deleted.
        dtsTexts.Clear()
        dtsTexts.BeginInit()
        For Each lRow In it_text
            ' KEY_N_TEXT is built as key & ":" & text, the same form the save step produces for
            ' new or modified rows.
            dtsTexts.DTABEXTEXTPOOL.AddDTABEXTEXTPOOLRow(lRow.LANG2, lRow.TXTKEY, lRow.ENTRY, lRow.TXTKEY & ":" & lRow.ENTRY)
        Next
        dtsTexts.EndInit()
        dtsTexts.AcceptChanges()

        dtgTextpool.ReadOnly = True
        lChangeIT = "N/A" : lDeleteIT = "N/A"
        If iNotAllowChange Then
            lChangeIT = WADR3Text.WADText("242", "Not Allowed")
        Else
            lChangeIT = WADR3Text.WADText("241", "Allowed")
        End If
        If iNotAllowDelete Then
            lDeleteIT = WADR3Text.WADText("242", "Not Allowed")
        Else
            lDeleteIT = WADR3Text.WADText("241", "Allowed")
        End If
        ' Edit mode can only be entered when both change and delete are allowed.
        btnEditSave.Enabled = Not (iNotAllowChange Or iNotAllowDelete)

        txtTopdescription.Text = WADR3Text.WADText("236", "You can select here the text key that should be used.") & " " & _
            WADR3Text.WADText("237", "You can also add new, edit or delete existing texts if you have required autorisations for it.") & " " & _
            WADR3Text.WADText("238", "Your authorisation for change: '&1'.", lChangeIT) & " " & _
            WADR3Text.WADText("239", "Your authorisation for delete: '&1'.", lDeleteIT)
        SetSharedTexts(it_text)
    End Sub
    ''' <summary>
    ''' Rebuilds the shared table from the given rows; a Nothing table just leaves it empty.
    ''' </summary>
    Private Shared Sub SetSharedTexts(ByVal it_text As Communication.RSWAD.RSZW_X_TEXTTable)
        Dim lRow As Communication.RSWAD.RSZW_X_TEXT

        ' Reading DTABEXTexts here may create the cache; that is safe because the getter assigns
        ' sDTSTexts before calling back into this method.
        DTABEXTexts.Clear()
        If it_text IsNot Nothing Then
            DTABEXTexts.BeginInit()
            For Each lRow In it_text
                DTABEXTexts.AddDTABEXTEXTPOOLRow(lRow.LANG2, lRow.TXTKEY, lRow.ENTRY, lRow.TXTKEY & ":" & lRow.ENTRY)
            Next
            DTABEXTexts.EndInit()
        End If
    End Sub
    Private Shared Sub SetSharedTexts()
        ' Literal False arguments for ByRef parameters are passed as temporaries, so the returned
        ' permissions are discarded and the shared flags stay untouched.
        SetSharedTexts(RetrieveBExTexts(False, False))
    End Sub
    Public Shared ReadOnly Property DTABEXTexts() As dtsBExTextPoolTexts.DTABEXTEXTPOOLDataTable
        Get
            ' sDTSTexts must be assigned before SetSharedTexts runs, otherwise the nested access
            ' to this property would enter this branch again.
            If sDTSTexts Is Nothing Then
                sDTSTexts = New dtsBExTextPoolTexts
                SetSharedTexts()
            End If
            Return sDTSTexts.DTABEXTEXTPOOL
        End Get
    End Property
#End Region

#Region " Shared Functions "
    ''' <summary>
    ''' Fetches all texts of type cTXTTYPEBEX in one server call and reports the permissions through
    ''' the ByRef flags.
    ''' </summary>
    Private Shared Function RetrieveBExTexts(ByRef e_no_change As Boolean, ByRef e_no_delete As Boolean) As Communication.RSWAD.RSZW_X_TEXTTable
        Dim rTextTable As New Communication.RSWAD.RSZW_X_TEXTTable
        com.sap.bi.et.common.appl.Log.Trace.Assert(com.sap.bi.et.Communication.CommunicationFactory.Connected, "No information provided")

        Dim lTextFieldTable As New Communication.RSWAD.RSZW_X_TEXTRESOURCETable
        Dim lTextField As Communication.RSWAD.RSZW_X_TEXTRESOURCE

        ' A single request row selects the text type whose texts are returned.
        lTextField = CType(lTextFieldTable.CreateNewRow, Communication.RSWAD.RSZW_X_TEXTRESOURCE)
        lTextField.TXTTYPE = cTXTTYPEBEX
        lTextFieldTable.Add(lTextField)

        Dim lInfo As String = ""
        Dim lProd As String = ""
        Dim lWorkb As String = ""
        Dim lRepname As String = ""

        Dim lReturn As New com.sap.bi.et.Communication.RSWAD.BICS_PROV_T_MESSAGE
        Dim lSubrc As Integer
        com.sap.bi.et.Communication.CommunicationFactory.RSWAD.RSBEX_TEXTS_GET(lProd, lWorkb, lRepname, lInfo, lSubrc, rTextTable, lTextFieldTable, lReturn)
        BExCATerminalIllness.processFatalMessages(lReturn, 0, lRepname, "RSBEX_TEXTS_GET")

        ' A non-empty lProd blocks changes and a non-empty lWorkb blocks deletion, as this code
        ' reads those outputs.
        e_no_change = (lProd <> String.Empty)
        e_no_delete = (lWorkb <> String.Empty)

        Return rTextTable
    End Function
    ' A reference to the ActiveKey in the DataGrid
    Public Shared Function MaintainBExTextpool(ByVal iParentForm As System.Windows.Forms.Form) As String
        ' The retrieval also sets the shared permission flags that SetTexts and the edit button
        ' rely on.
        Dim l_cta As Communication.RSWAD.RSZW_X_TEXTTable = RetrieveBExTexts(l_no_change, l_no_delete)

        Dim lCTTextMaintenance As New BExdlgTextpoolMaintenance
        lCTTextMaintenance.SetTexts(l_cta, l_no_change, l_no_delete)


        Dim lResult As String = String.Empty

        ' Only OK yields a key; any other result, including discarded edits, returns an empty
        ' string.
        If lCTTextMaintenance.ShowDialog(iParentForm) = DialogResult.OK Then
            lResult = lCTTextMaintenance.SelectedKey
        End If
        lCTTextMaintenance.Dispose()

        ' Reloads the shared cache from the server, so texts saved in the dialog show up for other
        ' users of DTABEXTexts.
        SetSharedTexts()
        Return lResult
    End Function
#End Region

#Region " User Interaktion "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim clickedbutton As MsgBoxResult

        ' While editing, OK does not select anything: it offers to discard the edits, and Yes
        ' closes with Cancel and an empty key.
        If Me.mIsEditing = True Then
            clickedbutton = MsgBox(WADR3Text.WADText("", "You edited the texts. Do you want to discard your changes?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, WADR3Text.WADText("230", "BEx Texts Maintenance"))
            If clickedbutton = MsgBoxResult.Yes Then
                mKey = String.Empty
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                Exit Sub
            End If
        Else
            ' Outside edit mode the key of the current grid row becomes the result, or empty when
            ' no row is current.
            Me.SetSelectedRowKey()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim clickedbutton As MsgBoxResult

        ' Same discard prompt as OK; No keeps the dialog open with the edits intact.
        If Me.mIsEditing = True Then
            clickedbutton = MsgBox(WADR3Text.WADText("", "You edited the texts. Do you want to discard your changes?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, WADR3Text.WADText("230", "BEx Texts Maintenance"))
            If clickedbutton = MsgBoxResult.Yes Then
                mKey = String.Empty
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                Exit Sub
            End If
        Else
            mKey = String.Empty
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Set when edit mode is entered and cleared just before the server save; decides whether OK
    ''' and Cancel ask before discarding.
    ''' </summary>
    Private mIsEditing As Boolean = False

#End Region

#Region " Formatting "
    Private Sub dtgTextpool_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgTextpool.Resize
        dcoKey.Width = 80
        dcoLangu.Width = 40
        ' The text column takes the remaining width after the fixed columns and a 60-pixel margin,
        ' e.g. a 500-pixel grid gives 500 - 80 - 40 - 60 = 320.
        dcoText.Width = Me.dtgTextpool.Width - Me.dcoKey.Width - Me.dcoLangu.Width - 60
    End Sub
#End Region

#Region " Wad Text Management "
    ''' <summary>
    ''' Resolves captions and messages through the server text report cWADTextReport, passing a
    ''' numbered key, a default English text and values for the &amp;1, &amp;2 and so on markers.
    ''' </summary>
    Friend Class WADR3Text

#Region " Texte Variability "
        ''' <summary>
        ''' Name of the text report every WADText overload reads from.
        ''' </summary>
        Friend Shared cWADTextReport As String = "RSWADWADTEXTS"


        Friend Shared ReadOnly Property cOK() As String
            Get
                Return WADText(txt.cOK, "OK")
            End Get
        End Property
        Friend Shared ReadOnly Property cCANCEL() As String
            Get
                Return WADText(txt.cCANCEL, "Cancel")
            End Get
        End Property
        Friend Shared ReadOnly Property cNEXT() As String
            Get
                Return WADText(txt.cNEXT, "Next")
            End Get
        End Property
        Friend Shared ReadOnly Property cBACK() As String
            Get
                Return WADText(txt.cBACK, "Back")
            End Get
        End Property

        Friend Shared ReadOnly Property cHELP() As String
            Get
                Return WADText(txt.cHelp, "Help")
            End Get
        End Property

        Friend Shared ReadOnly Property cAPPLY() As String
            Get
                Return WADText(txt.cAPPLY, "Apply")
            End Get
        End Property

        Friend Shared ReadOnly Property cCLOSE() As String
            Get
                Return WADText(txt.cCLOSE, "Close")
            End Get
        End Property

        Friend Shared ReadOnly Property cCLOSETooltip() As String
            Get
                Return WADText(txt.cCloseTooltip, "Close dialog")
            End Get
        End Property

        Friend Shared ReadOnly Property cAPPLYTooltip() As String
            Get
                Return WADText(txt.cAPPLYTooltip, "Apply Changes without closing dialog")
            End Get
        End Property

        Friend Shared ReadOnly Property cExit() As String
            Get
                Return WADText(txt.cEXIT, "Exit")
            End Get
        End Property

        Friend Shared ReadOnly Property cEXITTooltip() As String
            Get
                Return WADText(txt.cEXITTooltip, "Exit dialog")
            End Get
        End Property

        Friend Shared ReadOnly Property cIMPOSSIBLENOTCON() As String
            Get
                Return WADText(txt.cIMPOSSIBLENOTCON, "Impossible, not connected")
            End Get
        End Property

        Friend Shared ReadOnly Property cSAVE() As String
            Get
                Return WADText(txt.cSAVE, "Save")
            End Get
        End Property


        Friend Shared ReadOnly Property cSAVEAsDDD() As String
            Get
                Return WADText(txt.cSAVEAsDDD, "Save as ...")
            End Get
        End Property

        ''' <summary>
        ''' Maps each common caption to its key in the text report.
        ''' </summary>
        Private Class txt
            Friend Shared cOK As String = "001"
            Friend Shared cCANCEL As String = "002"
            Friend Shared cNEXT As String = "003"
            Friend Shared cBACK As String = "004"
            Friend Shared cHelp As String = "005"
            Friend Shared cAPPLY As String = "006"
            Friend Shared cAPPLYTooltip As String = "007"
            Friend Shared cEXIT As String = "008"
            Friend Shared cEXITTooltip As String = "009"
            Friend Shared cCLOSE As String = "010"
            Friend Shared cCloseTooltip As String = "011"
            Friend Shared cIMPOSSIBLENOTCON As String = "012"

            Friend Shared cCUT As String = "013"
            Friend Shared cCOPY As String = "014"
            Friend Shared cPASTE As String = "015"

            Friend Shared cDELETE As String = "016"
            Friend Shared cSAVE As String = "017"
            Friend Shared cSAVEAsDDD As String = "018"

            Friend Shared cDEFAULT As String = "090"
        End Class
#End Region

#Region " Implementation "
        ''' <summary>
        ''' Each overload only differs in how many substitution values it packs into the array
        ''' passed on.
        ''' </summary>
        Friend Shared Overloads Function WADText(ByVal iKey As String, ByVal iDefault As String, _
           ByVal iSubs1 As String, ByVal iSubs2 As String, ByVal iSubs3 As String, ByVal iSubs4 As String, ByVal iSubs5 As String) As String

            Return com.sap.bi.et.Communication.BExTextPool.BWTextReport(cWADTextReport, iKey, iDefault, New String() {iSubs1, iSubs2, iSubs3, iSubs4, iSubs5})
        End Function
        Friend Shared Overloads Function WADText(ByVal iKey As String, ByVal iDefault As String, _
            ByVal iSubs1 As String, ByVal iSubs2 As String, ByVal iSubs3 As String) As String

            Return com.sap.bi.et.Communication.BExTextPool.BWTextReport(cWADTextReport, iKey, iDefault, New String() {iSubs1, iSubs2, iSubs3})
        End Function
        Friend Shared Overloads Function WADText(ByVal iKey As String, ByVal iDefault As String, _
            ByVal iSubs1 As String, ByVal iSubs2 As String) As String

            Return com.sap.bi.et.Communication.BExTextPool.BWTextReport(cWADTextReport, iKey, iDefault, New String() {iSubs1, iSubs2})
        End Function
        Friend Shared Overloads Function WADText(ByVal iKey As String, ByVal iDefault As String) As String
            ' Passes a zero-length array so the call matches the other overloads when there is
            ' nothing to substitute.
            Return com.sap.bi.et.Communication.BExTextPool.BWTextReport(cWADTextReport, iKey, iDefault, New String(-1) {})

        End Function
        Friend Shared Overloads Function WADText(ByVal iKey As String, ByVal iDefault As String, ByVal iSubs1 As String) As String

            Return com.sap.bi.et.Communication.BExTextPool.BWTextReport(cWADTextReport, iKey, iDefault, New String() {iSubs1})
        End Function
#End Region
    End Class
#End Region
End Class
End Namespace
