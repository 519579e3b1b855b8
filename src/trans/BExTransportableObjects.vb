Imports com.sap.bi.et.common.appl
Imports com.sap.bi.et.common.trans
Namespace trans
''' <summary>
''' Container for objekts that will be transported
''' </summary>
Public Class BExTransportableObjects

    ''' <summary>
    ''' Values start at 1, so the enum default of 0 matches no member. RunValidation returns 0 when
    ''' no branch assigns a result, and INCORRECT when the check rejects objects or fails.
    ''' </summary>
    Public Enum ValidationResult
        OK = 1
        CANCEL = 2
        INCORRECT = 3
    End Enum

    Private mContent As ArrayList = New ArrayList()

    ''' <summary>
    ''' List of objects, which will be transported
    ''' </summary>
    Public ReadOnly Property Content() As ArrayList
        Get
            ' Returns the live list, not a copy. Items added here bypass Add, and an item of
            ' another type makes ContainsID throw and GetObjectWithIndex return Nothing.
            Return mContent
        End Get
    End Property

    ''' <summary>
    ''' Checks, ifthe object is contained in the container
    ''' </summary>
    ''' <param name="iObject">An object ot be added to the container</param>
    ''' <returns>Result of the check</returns>
    Public Function Contains(ByVal iObject As BExObjectPackageInfo) As Boolean
        ' Matches by reference, since BExObjectPackageInfo does not override Equals. A second
        ' instance with the same ObjectID is not found, so use ContainsID to match by ID.
        Return mContent.Contains(iObject)
    End Function

    ''' <summary>
    ''' Checks, ifthe object is contained in the container
    ''' </summary>
    ''' <param name="iID">ID of an object ot be added to the container</param>
    ''' <returns>Result of the check</returns>
    Public Function ContainsID(ByVal iID As String) As Boolean
        Dim t As BExObjectPackageInfo
        For Each t In Content
            ' Returns on the first match, so duplicate IDs go unnoticed.
            If t.ObjectID = iID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Adds an object to the container
    ''' </summary>
    ''' <param name="iObject">An object ot be added to the container</param>
    ''' <returns>Result of the operation</returns>
    Public Function Add(ByVal iObject As BExObjectPackageInfo) As Integer
        ' Duplicates are not checked. Returns the zero-based position of the new item.
        Return mContent.Add(iObject)
    End Function

    ''' <summary>
    ''' Removes an object from the container
    ''' </summary>
    ''' <param name="iObject">An object ot be removed</param>
    ''' <returns>Result of the operation</returns>
    Public Function Remove(ByVal iObject As BExObjectPackageInfo) As Boolean
        If mContent.Contains(iObject) Then
            ' Removes only the first occurrence of this reference.
            mContent.Remove(iObject)
            Return True
        Else : Return False
        End If
    End Function

    ''' <summary>
    ''' Method returns object from the container by a specified index
    ''' </summary>
    ''' <param name="iIndex">Index of the requested object</param>
    ''' <returns>The requested object</returns>
    Public Function GetObjectWithIndex(ByVal iIndex As Integer) As BExObjectPackageInfo
        Dim obj As BExObjectPackageInfo
        Try
            ' An out-of-range index throws and is caught here, so callers must check for Nothing.
            obj = Content.Item(iIndex)
        Catch e As Exception
            obj = Nothing
        End Try

        Return obj
    End Function

    ''' <summary>
    ''' Validation of the logical units selected in container
    ''' </summary>
    ''' <returns>Result of the validation</returns>
    Public Function RunValidation() As ValidationResult
        Try
            Dim result As BExTransportServices.TransportValidationResult
            result = BExTransportServices.ValidateTransport(Me, False)
            If result = BExTransportServices.TransportValidationResult.PACKAGE_REQUIRED Then
                Dim dialog As BExTransportDialog
                dialog = New BExTransportDialog()
                ' Must be set before the Ask call so the dialog works on this container.
                dialog.TransportableObjects = Me
                dialog.AskForPackageAndRequest()
                ' DialogResult is read after the Ask call returns. Any value other than OK or
                ' Cancel leaves the result unassigned.
                If dialog.DialogResult = Windows.Forms.DialogResult.OK Then
                    RunValidation = ValidationResult.OK
                ElseIf dialog.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    RunValidation = ValidationResult.CANCEL
                Else
                    Log.Trace.Fail("wrong result", "")
                End If
            ElseIf result = BExTransportServices.TransportValidationResult.REQUESTS_REQUIRED Then
                Dim dialog As BExTransportDialog
                dialog = New BExTransportDialog()
                dialog.TransportableObjects = Me
                dialog.AskForRequests()
                If dialog.DialogResult = Windows.Forms.DialogResult.OK Then
                    RunValidation = ValidationResult.OK
                ElseIf dialog.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    RunValidation = ValidationResult.CANCEL
                Else
                    Log.Trace.Fail("wrong result", "")
                End If
            ElseIf result = BExTransportServices.TransportValidationResult.TRANSPORT_OK Then
                RunValidation = ValidationResult.OK
            ElseIf result = BExTransportServices.TransportValidationResult.TRANSPORT_INCORRECT Then
                RunValidation = ValidationResult.INCORRECT
            Else
                Log.Trace.Fail("wrong result", "")
            End If
        Catch ex As Exception
            Log.Trace.Exception(ex, Nothing)
            RunValidation = ValidationResult.INCORRECT
        End Try
    End Function
End Class
End Namespace
