' Builds a modal dialog that collects transport requests, or a package and request, for a set of
' transportable objects and writes the answers back onto the objects themselves. A caller fills or
' replaces TransportableObjects, then calls either AskForRequests or AskForPackageAndRequest. Each
' of those switches to its own panel, shows the dialog, and on OK copies the input into every
' BExObjectPackageInfo in Content. The OK and Cancel buttons set DialogResult, which both Ask
' methods read after ShowDialog returns.
Imports com.sap.bi.et.common.appl

Namespace trans
Public Class BExTransportDialog


    Private mTransportableObjects As New BExTransportableObjects

    Public Property TransportableObjects() As BExTransportableObjects
        Get
            Return mTransportableObjects
        End Get
        Set(ByVal Value As BExTransportableObjects)
            mTransportableObjects = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows one editable entry per distinct transport layer rather than per object, then spreads
    ''' each entry's request to all objects in that layer.
    ''' </summary>
    Public Function AskForRequests() As DialogResult
        pnlOneContent.Visible = False
        pnlList.Visible = True

        Dim htClients As New Hashtable

        For Each packageinfo As BExObjectPackageInfo In mTransportableObjects.Content
            ' Only the first package of each layer gets an entry. Later packages with the same
            ' layer are skipped, so duplicates share one row.
            If Not htClients.ContainsKey(packageinfo.TransportLayer) Then
                Dim objEntry As New BExTransportEntry
                objEntry.PackageInfo = packageinfo
                objEntry.Dock = DockStyle.Top
                pnlList.Controls.Add(objEntry)
                ' Moving each new Top-docked entry to child index 0 makes it dock last, so the
                ' rows appear top to bottom in Content order.
                pnlList.Controls.SetChildIndex(objEntry, 0)
                htClients.Add(packageinfo.TransportLayer, objEntry)
            End If
        Next

        ' The form grows or shrinks with the number of layers: 5 layers add (5-2)*32 = 96 pixels,
        ' and 1 layer subtracts 32.
        Height += (htClients.Count - 2) * 32
        ShowDialog()

        If DialogResult = DialogResult.OK Then
            'save it back to BExTransportableObjects
            For Each ent As BExTransportEntry In htClients.Values
                For Each packageinfo As BExObjectPackageInfo In mTransportableObjects.Content
                    ' Every object of the entry's transport layer gets the entry's request.
                    If packageinfo.TransportLayer = ent.PackageInfo.TransportLayer Then
                        ' The entry holds the same PackageInfo object as the first package of its
                        ' layer, so this copies the request typed there to the other packages in
                        ' that layer.
                        packageinfo.Request = ent.PackageInfo.Request
                    End If
                Next
            Next

            For Each ob As BExObjectPackageInfo In mTransportableObjects.Content
                Log.Trace.Assert(ob.ObjectID IsNot String.Empty, "Object ID Empty")
                Log.Trace.Assert(ob.ObjectTlogo IsNot String.Empty, "Object Tlogo Empty")
                Log.Trace.Assert(ob.PackageName IsNot String.Empty, "Package Empty")
                Log.Trace.Assert(ob.Request IsNot String.Empty, "Request Empty")
            Next

            Return DialogResult.OK

        ElseIf DialogResult = DialogResult.Cancel Then

            Return DialogResult.Cancel

        Else
            ' Reaching this branch falls off the end of the function, which returns the default
            ' DialogResult.None.
            Log.Trace.Fail("how comes?", "")
        End If

    End Function

    ''' <summary>
    ''' Pre-fills the fields from the first object only. On OK, every object receives the same
    ''' package and request.
    ''' </summary>
    Public Function AskForPackageAndRequest() As DialogResult
        pnlOneContent.Visible = True
        pnlList.Visible = False

        Dim packageinfo As BExObjectPackageInfo = Nothing
        If mTransportableObjects.Content.Count = 0 Then
            ' With empty Content, the text boxes keep their previous values and the dialog is
            ' still shown.
            Log.Trace.Fail("one object should be there!", "")
        Else
            packageinfo = CType(mTransportableObjects.Content(0), BExObjectPackageInfo)
            txtOnePackage.Text = packageinfo.PackageName
            txtOneRequest.Text = packageinfo.Request
        End If

        ShowDialog()

        If DialogResult = DialogResult.OK Then
            For Each packageinfo In mTransportableObjects.Content
                packageinfo.PackageName = txtOnePackage.Text
                packageinfo.Request = txtOneRequest.Text
            Next

            For Each ob As BExObjectPackageInfo In mTransportableObjects.Content
                Log.Trace.Assert(ob.ObjectID IsNot String.Empty, "Object ID Empty")
                Log.Trace.Assert(ob.ObjectTlogo IsNot String.Empty, "Object Tlogo Empty")
                Log.Trace.Assert(ob.PackageName IsNot String.Empty, "Package Empty")
                Log.Trace.Assert(ob.Request IsNot String.Empty, "Request Empty")
            Next

            Return DialogResult.OK

        ElseIf DialogResult = DialogResult.Cancel Then

            Return DialogResult.Cancel

        Else
            Log.Trace.Fail("how comes?", "")
        End If

    End Function

    Private Function CheckUserInput() As Boolean
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK closes the dialog only when CheckUserInput returns True, and otherwise leaves it
        ' open.
        If CheckUserInput() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub


End Class
End Namespace
