' Checks a set of transportable objects with the RSWAD function RSBEXTR_CHECK_OBJECTS and copies
' the transport data it reports back onto them. ValidateTransport turns each BExObjectPackageInfo
' into an RSBEXTR_S_TLOGO_TRANS row, with each boolean written as "X" or a blank, and makes one
' call through CommunicationFactory.RSWAD. If no objects were rejected, it then reads the rows
' back and updates the matching input objects in place. The outcome is returned as a
' TransportValidationResult, and a missing package is reported before a missing request.
Imports com.sap.bi.et.common.trans

Namespace trans

    Public Class BExTransportServices

        ''' <summary>
        ''' TRANSPORT_INCORRECT means the check rejected at least one object. The two *_REQUIRED
        ''' values come from the overall flags of a check that rejected nothing.
        ''' </summary>
        Public Enum TransportValidationResult
            TRANSPORT_OK = 0
            TRANSPORT_INCORRECT = 1
            PACKAGE_REQUIRED = 2
            REQUESTS_REQUIRED = 3
        End Enum

        Public Class BExTransport
        End Class

        Public Shared Function ValidateTransport(ByRef iObjects As BExTransportableObjects, Optional ByVal iSimulateWrite As Boolean = False) As TransportValidationResult

            ' Every flag sent to or read from the check uses "X" for true and a single blank for
            ' false, as in the per-object fields below.
            Dim simulate_write As String = " "
            If iSimulateWrite Then
                simulate_write = "X"
            End If

            Dim package_required As String = " "
            Dim request_required As String = " "
            ' Starts at -1, so the result is TRANSPORT_INCORRECT unless the check sets it to zero.
            Dim rejected_objects As Integer = -1
            Dim message As String = " "

            Dim it_objects As New Communication.RSWAD.RSBEXTR_T_TLOGO_TRANS

            ' Builds one row per object, in Content order. The key fields TLOGO and OBJNM are what
            ' the write-back loop uses later to find the object again.
            For Each obj As BExObjectPackageInfo In iObjects.Content

                Dim tmp_obj As New Communication.RSWAD.RSBEXTR_S_TLOGO_TRANS
                tmp_obj.TLOGO = obj.ObjectTlogo
                tmp_obj.OBJNM = obj.ObjectID
                tmp_obj.TARGET = obj.TransportLayer
                tmp_obj.DEVCLASS = obj.PackageName
                tmp_obj.TRKORR = obj.Request

                If obj.isMainObject Then
                    tmp_obj.MAIN_OBJ = "X"
                Else
                    tmp_obj.MAIN_OBJ = " "
                End If

                If obj.isPackageRequired Then
                    tmp_obj.PACKAGE_REQUIRED = "X"
                Else
                    tmp_obj.PACKAGE_REQUIRED = " "
                End If

                If obj.isRequestRequired Then
                    tmp_obj.REQUEST_REQUIRED = "X"
                Else
                    tmp_obj.REQUEST_REQUIRED = " "
                End If

                If obj.isDisplayOnly Then
                    tmp_obj.DISPLAY_ONLY = "X"
                Else
                    tmp_obj.DISPLAY_ONLY = " "
                End If

                If obj.isMaintainable Then
                    tmp_obj.MAINTAINABLE = "X"
                Else
                    tmp_obj.MAINTAINABLE = " "
                End If

                it_objects.Add(tmp_obj)

            Next

            Dim it_messages As New Communication.RSWAD.BICS_PROV_T_MESSAGE
            Call Communication.CommunicationFactory.RSWAD.RSBEXTR_CHECK_OBJECTS(simulate_write, _
                                                                                package_required, request_required, _
                                                                                rejected_objects, message, it_objects, _
                                                                                it_messages)

            ' Any non-zero count fails, including the initial -1. In that case the input objects
            ' are left exactly as they were passed in.
            If Not (rejected_objects = 0) Then
                'results not OK!
                Call common.appl.Log.Trace.Fail("error handling!", "")
                Return TransportValidationResult.TRANSPORT_INCORRECT

            Else 'ok

                For Each obj As BExObjectPackageInfo In iObjects.Content

                    ' Each input object is compared with every returned row. If several rows share
                    ' the same TLOGO and OBJNM, the last one wins. An object with no matching row
                    ' keeps its current values.
                    For Each objToCheck As Communication.RSWAD.RSBEXTR_S_TLOGO_TRANS In it_objects
                        If objToCheck.TLOGO = obj.ObjectTlogo AndAlso objToCheck.OBJNM = obj.ObjectID Then

                            obj.TransportLayer = objToCheck.TARGET
                            obj.PackageName = objToCheck.DEVCLASS
                            obj.Request = objToCheck.TRKORR

                            ' Because of ToUpper, a lowercase "x" also counts as set. Any other
                            ' value, including a blank, clears the flag. The other four flags
                            ' follow the same rule.
                            If objToCheck.MAIN_OBJ.ToUpper = "X" Then
                                obj.isMainObject = True
                            Else
                                obj.isMainObject = False
                            End If

                            If objToCheck.PACKAGE_REQUIRED.ToUpper = "X" Then
                                obj.isPackageRequired = True
                            Else
                                obj.isPackageRequired = False
                            End If

                            If objToCheck.REQUEST_REQUIRED.ToUpper = "X" Then
                                obj.isRequestRequired = True
                            Else
                                obj.isRequestRequired = False
                            End If

                            If objToCheck.DISPLAY_ONLY.ToUpper = "X" Then
                                obj.isDisplayOnly = True
                            Else
                                obj.isDisplayOnly = False
                            End If

                            If objToCheck.MAINTAINABLE.ToUpper = "X" Then
                                obj.isMaintainable = True
                            Else
                                obj.isMaintainable = False
                            End If

                        End If
                    Next
                Next

                ' The package flag is checked first. For example, package_required = "X" and
                ' request_required = "X" gives PACKAGE_REQUIRED, not REQUESTS_REQUIRED.
                If package_required.ToUpper = "X" Then
                    Return TransportValidationResult.PACKAGE_REQUIRED
                ElseIf request_required.ToUpper = "X" Then
                    Return TransportValidationResult.REQUESTS_REQUIRED
                Else
                    Return TransportValidationResult.TRANSPORT_OK
                End If

            End If

        End Function

    End Class

End Namespace
