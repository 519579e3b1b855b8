Namespace BExControls

    Public Class BExControlsConst
        ''' <summary>How a control's value is kept in the registry.</summary>
        Public Enum EnumRegMode As Integer
            No_operation = 0
            read_And_Write = 1
            write_only = 2
            read_only = 3
        End Enum
    End Class

    ''' <summary>A control whose value is read from and written to the registry.</summary>
    Public Interface IBExBCRegSetGet
        Property RegKeyAppKey() As String
        Property RegKeyValueKey() As String
        Property RegMode() As BExControlsConst.EnumRegMode
        Sub RegGetValue(ByVal iRegKeyAppKey As String, ByVal iRegKeyValue As String, Optional ByVal iRegMode As BExControlsConst.EnumRegMode = BExControlsConst.EnumRegMode.read_And_Write)
        Sub RegGetValue()
        Sub RegSetValue()
    End Interface

    ''' <summary>A control that only takes the characters its restriction mode allows.</summary>
    Public Interface IBExBCRestriction
        Enum BExBCRestrictionMode As Integer
            None = 0
            ''' <summary>Upper-case letters, digits and the underscore.</summary>
            TechnicalName = 1
        End Enum
        Property RestrictionMode() As BExBCRestrictionMode
    End Interface

    Public Class BExBCRestriction

        Private Const cTechnicalNameChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789_"

        ''' <summary>The characters a mode allows; Nothing (all) for None, the given list kept otherwise.</summary>
        Public Shared Function ValidChars(ByVal iControl As Control, ByVal iMode As IBExBCRestriction.BExBCRestrictionMode, ByVal iCurrent As String) As String
            If iMode = IBExBCRestriction.BExBCRestrictionMode.TechnicalName Then Return cTechnicalNameChars
            Return iCurrent
        End Function

        ''' <summary>The string without the characters that the mode (or, when given, the list) does not allow.</summary>
        Public Shared Function CleanseStr(ByVal iStr As String, ByVal iMode As IBExBCRestriction.BExBCRestrictionMode, ByVal iValidChars As String) As String
            If iValidChars Is Nothing Then iValidChars = ValidChars(Nothing, iMode, Nothing)
            If iStr Is Nothing OrElse iValidChars Is Nothing Then Return iStr
            Dim lResult As New System.Text.StringBuilder
            For Each lChar As Char In iStr
                If iValidChars.IndexOf(lChar) >= 0 Then lResult.Append(lChar)
            Next
            Return lResult.ToString
        End Function

    End Class

    ''' <summary>A control that can be highlighted, e.g. to mark a wrong entry.</summary>
    Public Interface IBExBCHighlightControl
        Enum BExBCHighLightStyle As Integer
            None = 0
            [Error] = 1
            Warning = 2
        End Enum
        Sub Highlight(ByVal iHighLightStyle As BExBCHighLightStyle)
    End Interface

    Public Class BExBCHighLight

        Private Shared mOriginalColors As New Dictionary(Of String, Color)

        ''' <summary>Colours the control's background for the style; None gives back its own colour (kept under the id).</summary>
        Public Shared Sub Highlight(ByVal iControl As Control, ByVal iStyle As IBExBCHighlightControl.BExBCHighLightStyle, ByVal iID As String)
            If Not mOriginalColors.ContainsKey(iID) Then mOriginalColors(iID) = iControl.BackColor
            Select Case iStyle
                Case IBExBCHighlightControl.BExBCHighLightStyle.Error
                    iControl.BackColor = Color.MistyRose
                Case IBExBCHighlightControl.BExBCHighLightStyle.Warning
                    iControl.BackColor = Color.LightYellow
                Case Else
                    iControl.BackColor = mOriginalColors(iID)
            End Select
        End Sub

    End Class

    Public Class BExGUID
        ''' <summary>A new unique id of 25 characters.</summary>
        Public Shared Function GetGuid25() As String
            Return Guid.NewGuid.ToString("N").Substring(0, 25).ToUpperInvariant
        End Function
    End Class

    ''' <summary>A drop-down item with a key and a text.</summary>
    Public Interface IBExCBItemKeyText
        Function getKey() As String
    End Interface

    Public Class BExKeyValue
        Implements IBExCBItemKeyText

        Private mKey As String
        Private mValue As String
        Private mValueValid As Boolean

        Public Sub New(ByVal iKey As String, ByVal iValue As String, ByVal iValueValid As Boolean)
            mKey = iKey
            mValue = iValue
            mValueValid = iValueValid
        End Sub

        Public Function getKey() As String Implements IBExCBItemKeyText.getKey
            Return mKey
        End Function

        Public Overrides Function ToString() As String
            Return mKey
        End Function
    End Class

    Public Class BExBCTwoColumnDropDown
        Public Enum EnumDDKeyValueMode As Integer
            FirstKey = 0
        End Enum
    End Class

    ''' <summary>
    ''' The recent keys of a control, newest first, at most HistoryLength of them, kept in the
    ''' registry (section = application key, value = history key) while the history is active.
    ''' </summary>
    Public Class BExHistoryEnabledSet
        Inherits ArrayList

        Private mAppKey As String = ""
        Private mHistoryKey As String = ""
        Public HistoryLength As Integer = 10
        Public HistoryActive As Boolean
        ''' <summary>Kept for the drop-down; the history itself is not filtered.</summary>
        Public Filter As String = ""

        Public Event ListChanged(ByVal iSender As Object, ByVal iArgs As EventArgs)

        Public Sub HistoryInit(ByVal iAppKey As String, ByVal iHistoryKey As String, ByVal iInitialItems As IList)
            mAppKey = iAppKey
            mHistoryKey = iHistoryKey
            Clear()
            If iInitialItems IsNot Nothing Then AddRange(iInitialItems)
        End Sub

        ''' <summary>Adds the keys stored in the registry that are not in the list yet.</summary>
        Public Sub HistoryLoadMerge()
            If Not HistoryActive OrElse mAppKey = "" Then Exit Sub
            For Each lKey As String In BExRegistryServices.RegistryGet(mAppKey, mHistoryKey, "").Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                If IListGetKeyEntry(Me, lKey) Is Nothing AndAlso Count < HistoryLength Then MyBase.Add(New BExKeyValue(lKey, lKey, True))
            Next
            RaiseEvent ListChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Puts the key first in the history and saves it.</summary>
        Public Sub HistorySaveHistoryValue(ByVal iKey As String)
            If iKey = "" Then Exit Sub
            AddToHistory(New BExKeyValue(iKey, iKey, True))
        End Sub

        Public Sub AddToHistory(ByVal iItem As IBExCBItemKeyText)
            Dim lOld As Object = IListGetKeyEntry(Me, iItem.getKey)
            If lOld IsNot Nothing Then Remove(lOld)
            Insert(0, iItem)
            While Count > HistoryLength
                RemoveAt(Count - 1)
            End While
            If HistoryActive AndAlso mAppKey <> "" Then
                Dim lKeys As New List(Of String)
                For Each lEntry As Object In Me
                    lKeys.Add(getKey(lEntry))
                Next
                BExRegistryServices.RegistrySet(mAppKey, mHistoryKey, String.Join(ControlChars.Lf, lKeys.ToArray))
            End If
            RaiseEvent ListChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The key of a drop-down entry: a key/text item's key, else its text.</summary>
        Public Shared Function getKey(ByVal iEntry As Object) As String
            If TypeOf iEntry Is IBExCBItemKeyText Then Return CType(iEntry, IBExCBItemKeyText).getKey
            If iEntry Is Nothing Then Return ""
            Return iEntry.ToString
        End Function

        ''' <summary>The entry of a list with the key, or Nothing.</summary>
        Public Shared Function IListGetKeyEntry(ByVal iList As IList, ByVal iKey As String) As Object
            For Each lEntry As Object In iList
                If getKey(lEntry) = iKey Then Return lEntry
            Next
            Return Nothing
        End Function

    End Class

End Namespace
