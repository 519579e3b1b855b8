' Stand-in for Syncfusion's ComboBoxAutoComplete and its AutoComplete component
' (Syncfusion.Windows.Forms.Tools), which need a paid licence: a ComboBox whose drop-down and
' auto-completion list is a history of entered texts; with AutoSerialize the history is kept in the
' registry (HKCU\Software\ComboBoxAutoComplete\<category or control name>).
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace Syncfusion.Windows.Forms.Tools

    Public Class AutoCompleteControl
        Implements ISupportInitialize

        Private mCombo As ComboBoxAutoComplete
        Private mHistory As New List(Of String)
        Private mLoaded As Boolean
        Public Property AccessibleDescription As String
        Public Property AccessibleName As String
        Public Property AccessibleRole As AccessibleRole
        Public Property AdjustHeightToItemCount As Boolean
        Public Property AllowListDelete As Boolean
        Public Property AutoAddItem As Boolean
        Public Property AutoSerialize As Boolean
        ''' <summary>
        ''' AutoSortList is stored but never read, so history items stay in the order they were
        ''' added; Syncfusion's AutoComplete sorts its list when AutoSortList is set.
        ''' </summary>
        Public Property AutoSortList As Boolean
        Public Property CaseSensitive As Boolean
        Public Property CategoryName As String = ""
        Public Property DataSource As IList
        Public Property ChangeDataManagerPosition As Boolean
        Public Property IgnoreCase As Boolean
        Public Property OverrideCombo As Boolean
        Public Property ParentForm As Control
        Public Property PreferredHeight As Integer

        Friend Sub New(ByVal iCombo As ComboBoxAutoComplete)
            mCombo = iCombo
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Adds a text to the history and the drop-down, unless it is there already.</summary>
        Public Sub AddHistoryItem(ByVal iText As String)
            If String.IsNullOrEmpty(iText) OrElse IndexOf(iText) >= 0 Then Exit Sub
            mHistory.Add(iText)
            mCombo.Items.Add(iText)
            If AutoSerialize Then Save()
        End Sub

        Public Sub ResetHistory()
            For Each lText As String In mHistory
                mCombo.Items.Remove(lText)
            Next
            mHistory.Clear()
        End Sub

        Private Function IndexOf(ByVal iText As String) As Integer
            Dim lComparison As StringComparison = If(CaseSensitive AndAlso Not IgnoreCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Return mHistory.FindIndex(Function(s) String.Equals(s, iText, lComparison))
        End Function

        Private ReadOnly Property RegistryPath() As String
            Get
                Return "Software\ComboBoxAutoComplete\" & If(CategoryName <> "", CategoryName, mCombo.Name)
            End Get
        End Property

        Friend Sub Load()
            If mLoaded OrElse Not AutoSerialize Then Exit Sub
            mLoaded = True
            Using lKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryPath)
                If lKey Is Nothing Then Exit Sub
                Dim lItems As String() = TryCast(lKey.GetValue("History"), String())
                If lItems Is Nothing Then Exit Sub
                For Each lText As String In lItems
                    AddHistoryItem(lText)
                Next
            End Using
        End Sub

        Private Sub Save()
            Using lKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryPath)
                lKey.SetValue("History", mHistory.ToArray, RegistryValueKind.MultiString)
            End Using
        End Sub

        Friend Sub TextCommitted(ByVal iText As String)
            If AutoAddItem Then AddHistoryItem(iText)
        End Sub
    End Class

    Public Class ComboBoxAutoComplete
        Inherits ComboBox

        Private mAutoComplete As AutoCompleteControl
        ''' <summary>
        ''' AllowNewText is stored but never read, so any typed text is accepted; in Syncfusion's
        ''' ComboBoxAutoComplete, setting it to False limits the entry to texts already in the list.
        ''' </summary>
        Public Property AllowNewText As Boolean = True
        Public Property ParentForm As Control

        Public Sub New()
            mAutoComplete = New AutoCompleteControl(Me)
            AutoCompleteMode = Global.System.Windows.Forms.AutoCompleteMode.SuggestAppend
            AutoCompleteSource = Global.System.Windows.Forms.AutoCompleteSource.ListItems
        End Sub

        ''' <summary>Taken for owner-drawn rows only: normally drawn rows keep their font's height, as a .NET ComboBox does.</summary>
        Public Shadows Property ItemHeight() As Integer
            Get
                Return MyBase.ItemHeight
            End Get
            Set(ByVal value As Integer)
                If DrawMode <> DrawMode.Normal Then MyBase.ItemHeight = value
            End Set
        End Property

        Public ReadOnly Property AutoCompleteControl() As AutoCompleteControl
            Get
                Return mAutoComplete
            End Get
        End Property

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            mAutoComplete.Load()
        End Sub

        ''' <summary>A text entered and left (or confirmed with Enter) goes into the history when AutoAddItem is set.</summary>
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            mAutoComplete.TextCommitted(Text)
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then mAutoComplete.TextCommitted(Text)
            MyBase.OnKeyDown(e)
        End Sub
    End Class

End Namespace
