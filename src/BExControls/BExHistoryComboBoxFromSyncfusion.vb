' Syncfusion autocomplete combo box whose history behaviour is set entirely in the constructor.
' Users may type free text, which is added to the drop-down list automatically. The autocomplete
' control serializes that list itself, keeps it unsorted in insertion order, and matches it
' case-sensitively.
Imports Syncfusion.Windows.Forms.Tools

Namespace BExControls
''' <summary>
'''  Summary description For BExHistoryComboBoxFromSyncfusion.
''' </summary>
Public Class BExHistoryComboBoxFromSyncfusion
    Inherits ComboBoxAutoComplete

    Public Sub New()
        MyBase.New()

        'Combo
        AllowDrop = True
        AllowNewText = True

        'AutocompleteControls
        Me.AutoCompleteControl.AccessibleDescription = Nothing
        Me.AutoCompleteControl.AccessibleName = Nothing
        Me.AutoCompleteControl.AccessibleRole = Nothing
        Me.AutoCompleteControl.AdjustHeightToItemCount = True
        ' Entries can be deleted from the drop-down list, and AutoAddItem below adds each newly
        ' typed entry.
        Me.AutoCompleteControl.AllowListDelete = True
        Me.AutoCompleteControl.AutoAddItem = True

        Me.AutoCompleteControl.AutoSerialize = True
        Me.AutoCompleteControl.AutoSortList = False
        ' CaseSensitive True together with IgnoreCase False makes matching distinguish letter
        ' case.
        Me.AutoCompleteControl.CaseSensitive = True
        Me.AutoCompleteControl.CategoryName = ""
        Me.AutoCompleteControl.ChangeDataManagerPosition = True
        Me.AutoCompleteControl.IgnoreCase = False

        Me.AutoCompleteControl.ParentForm = Me
        Me.AutoCompleteControl.PreferredHeight = 200
        DropDownWidth = 200
        ItemHeight = 13
        Location = New System.Drawing.Point(35, 45)
        ' Typed text is limited to 40 characters.
        MaxLength = 40
        Name = "HistoryCombo"
        ParentForm = Me
        Size = New System.Drawing.Size(200, 21)
        TabIndex = 0

    End Sub


    Protected Overrides Sub RefreshItem(ByVal index As Integer)

    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As Global.System.Collections.IList)

    End Sub


End Class

End Namespace
