' Builds a list of recently opened objects of one object type, one clickable row per matching
' open-history entry. Init filters the current history list by type, clears the panel but keeps
' its header, and stacks a MyLinkLabel row for each match. Each row keeps its history row in Tag.
' A click on a row's link passes that row to BExOpenHistory.RaiseSelectOpenEntry. The
' parameterless Init only works after ObjType has been set.
Imports com.sap.bi.et.common.BExObjects


Namespace BExOH
Public Class BExOHLinkListView
#Region "New"
    ''' <summary>
    ''' Holds the type that the list is filtered by. Unknown means no type has been chosen yet, and
    ''' the parameterless Init asserts against that.
    ''' </summary>
    Private smObjType As BExObjectType = BExObjectType.Unknown
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

    Friend Property ObjType() As BExObjectType
        Get
            Return smObjType
        End Get
        Set(ByVal Value As BExObjectType)
            smObjType = Value
        End Set
    End Property


#Region "Init"
    Public Sub Init()
        ' Rebuilds the list for the type already stored, so ObjType or Init(type) must have been
        ' called first.
        Trace.Assert(smObjType <> BExObjectType.Unknown, "Attempt to use BExOHLinkListView uninitialized!")
        Init(smObjType)
    End Sub

    Public Sub Init(ByVal iObjType As BExObjectType)
        ' Stores the type so that a later parameterless Init reloads the same filter.
        smObjType = iObjType
        ClearPanel()
        ' Es wird immer die ganze LIste gefiltert, dieser MoDialog machts richtig
        Dim dtCurrHist As BExOHdtsOpenHistory.dtaBExOHDataTable = BExOpenHistory.GetCurrentList()
        ' Counts only the matching rows, so the alternating row colours stay even across skipped
        ' entries.
        Dim i As Integer = 0
        For Each lrIt As BExOHdtsOpenHistory.dtaBExOHRow In dtCurrHist
            ' OBJTYPE is stored as an integer, so the enum is converted before the comparison.
            If lrIt.OBJTYPE = CType(iObjType, Integer) Then
                Dim NewLinkLabel As Panel = New MyLinkLabel(lrIt, i)
                pnlHistory.Controls.Add(NewLinkLabel)
                ' Each new row goes in at index 1 and pushes the earlier rows to higher indexes.
                ' Top-docked controls lay out from the highest index, so the rows appear under the
                ' header in table order.
                pnlHistory.Controls.SetChildIndex(NewLinkLabel, 1)
                i += 1
            End If
        Next lrIt
    End Sub
#End Region

#Region "Private methods"

    Private Sub ClearPanel()
        ' Only the child at index 0 survives, with the header added back last so that it docks on
        ' top. Init relies on both when it inserts rows at index 1.
        While pnlHistory.Controls.Count > 1
            Dim lOld As Control = pnlHistory.Controls(1)
            pnlHistory.Controls.RemoveAt(1)
            ' The header is removed but not disposed, because ClearPanel adds it back.
            If lOld IsNot pnlHeaderLIne Then lOld.Dispose()
        End While
        pnlHistory.Controls.Add(pnlHeaderLIne)
    End Sub

    Private Sub WADfrmMDIInitialSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblName.Text = "   " & Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "I01", "Name")
        lblTime.Text = Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "I02", "Last accessed")
    End Sub

    Private Shared Sub StartTemplate(ByVal lr As BExOHdtsOpenHistory.dtaBExOHRow)
        BExOpenHistory.RaiseSelectOpenEntry(lr)
    End Sub

#End Region

#Region "MyLinkLabel"
    Private Class MyLinkLabel
        Inherits Panel

        Private lblLinkName As Windows.Forms.LinkLabel
        Private lblLinkTime As Windows.Forms.Label

        ''' <summary>
        ''' iCnt only selects the background colour. For example, counts 0, 1, 2 give White,
        ''' Lavender, White.
        ''' </summary>
        Sub New(ByVal lr As BExOHdtsOpenHistory.dtaBExOHRow, ByVal iCnt As Integer)
            MyBase.New()
            lblLinkName = New LinkLabel
            lblLinkTime = New Label

            ' 
            ' lblLinkTime
            ' 
            lblLinkTime.BackColor = System.Drawing.Color.Transparent
            lblLinkTime.Dock = System.Windows.Forms.DockStyle.Right
            lblLinkTime.Location = New System.Drawing.Point(534, 0)
            lblLinkTime.Name = "lblLinkTime"
            lblLinkTime.Size = New System.Drawing.Size(189, 22)
            lblLinkTime.TabIndex = 8
            ' Shows the row's timestamp as text relative to the current day.
            lblLinkTime.Text = BExCAServices.BExCATextServices.NiceDeltaDayString(lr.TMSTMP)
            lblLinkTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            ' 
            ' lblLinkName
            ' 
            lblLinkName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)

            lblLinkName.BackColor = System.Drawing.Color.Transparent
            lblLinkName.Location = New System.Drawing.Point(10, 0)
            lblLinkName.Name = "lblLinkName"
            lblLinkName.Size = New System.Drawing.Size(708, 20)
            lblLinkName.TabIndex = 7
            lblLinkName.TabStop = True
            lblLinkName.Text = BExTextServices.DisplayText(lr.TECHNAME, lr.DESCRIPTION)
            lblLinkName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            ' 
            ' pnlLinkLabel
            ' 
            If iCnt Mod 2 = 0 Then
                Me.BackColor = System.Drawing.Color.White
            Else
                Me.BackColor = System.Drawing.Color.Lavender
            End If
            Me.Controls.Add(lblLinkTime)
            Me.Controls.Add(lblLinkName)
            Me.Dock = System.Windows.Forms.DockStyle.Top
            Me.Location = New System.Drawing.Point(0, 22)
            Me.Name = "pnlLinkLabel"
            Me.Size = New System.Drawing.Size(723, 22)
            Me.TabIndex = 11
            ' The click handler reads the history row back from here through the link's Parent.
            Me.Tag = lr
            ' The handler is shared, so one method serves every row and finds its row through the
            ' sender.
            AddHandler lblLinkName.LinkClicked, AddressOf lblLinkName_LinkClicked

        End Sub

    End Class

    Private Shared Sub lblLinkName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLinkName.LinkClicked
        ' The sender is the LinkLabel; its parent is the MyLinkLabel panel, whose Tag holds the
        ' row.
        StartTemplate(CType(CType(sender, LinkLabel).Parent.Tag, BExOHdtsOpenHistory.dtaBExOHRow))
    End Sub

#End Region


End Class
End Namespace
