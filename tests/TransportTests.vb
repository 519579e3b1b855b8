Imports com.sap.bi.et.Common.appl
Imports com.sap.bi.et.Common.trans

Public Class TransportTests

    ''' <summary>
    ''' Builds the collection with the objects in argument order.
    ''' </summary>
    Private Shared Function Objects(ByVal ParamArray iObjects As BExObjectPackageInfo()) As BExTransportableObjects
        Dim lObjects As New BExTransportableObjects
        For Each lObject As BExObjectPackageInfo In iObjects
            lObjects.Add(lObject)
        Next
        Return lObjects
    End Function

    ''' <summary>
    ''' Each object gets type "ELEM"; the layer defaults to empty so tests can see what the server
    ''' writes onto it.
    ''' </summary>
    Private Shared Function Info(ByVal iID As String, ByVal iPackage As String, ByVal iRequest As String, Optional ByVal iLayer As String = "") As BExObjectPackageInfo
        Dim lInfo As New BExObjectPackageInfo(iID, "ELEM", True)
        lInfo.PackageName = iPackage
        lInfo.Request = iRequest
        lInfo.TransportLayer = iLayer
        Return lInfo
    End Function

    ' A complete set passes; the server's layer lands on the objects.
    <Fact>
    Public Sub CompleteObjectsPassTheTransportCheck()
        ' The server's system file names layer ZQ7B, which the check must copy onto an object that
        ' started with an empty layer.
        LogOnTo("system.txt", "TRANSPORT_LAYER" & vbTab & "ZQ7B")
        Dim lObject As BExObjectPackageInfo = Info("QUERY1", "ZSALES", "Q7BK900001")
        Assert.Equal(BExTransportableObjects.ValidationResult.OK, Objects(lObject).RunValidation())
        Assert.Equal("ZQ7B", lObject.TransportLayer)
        ' A request was given, so the check must not flag one as missing.
        Assert.False(lObject.isRequestRequired)
    End Sub

    ' The three other verdicts of the server.
    <Fact>
    Public Sub TransportCheckAsksForPackageOrRequestOrRejects()
        LogOnTo()
        Dim lNoPackage As BExObjectPackageInfo = Info("QUERY1", "", "")
        ' One object without a package is enough for PACKAGE_REQUIRED, even though the second has
        ' one, and only the object lacking it is flagged.
        Assert.Equal(BExTransportServices.TransportValidationResult.PACKAGE_REQUIRED, BExTransportServices.ValidateTransport(Objects(lNoPackage, Info("QUERY2", "ZSALES", ""))))
        Assert.True(lNoPackage.isPackageRequired)
        Dim lNoRequest As BExObjectPackageInfo = Info("QUERY2", "ZSALES", "")
        ' Package given but no request yields REQUESTS_REQUIRED and flags that object.
        Assert.Equal(BExTransportServices.TransportValidationResult.REQUESTS_REQUIRED, BExTransportServices.ValidateTransport(Objects(lNoRequest)))
        Assert.True(lNoRequest.isRequestRequired)
        Dim lNameless As BExObjectPackageInfo = Info("", "ZSALES", "Q7BK900001")
        ' An empty object ID with package and request makes RunValidation show forms; the two
        ' handlers close each one, and the result is INCORRECT.
        Dim lResult As BExTransportableObjects.ValidationResult = _
            Drive(Function() Objects(lNameless).RunValidation(), Sub(f) f.Close(), Sub(f) f.Close())
        Assert.Equal(BExTransportableObjects.ValidationResult.INCORRECT, lResult)
    End Sub

    ' The dialog asks for package and request and writes them onto all objects.
    <Fact>
    Public Sub DialogWritesPackageAndRequestOntoTheObjects()
        LogOnTo()
        Dim lFirst As BExObjectPackageInfo = Info("QUERY1", "", "")
        Dim lSecond As BExObjectPackageInfo = Info("QUERY2", "", "")
        ' Neither object has a package or request, so RunValidation opens the dialog; one package
        ' box and one request box serve all objects.
        Dim lResult As BExTransportableObjects.ValidationResult = Drive(Function() Objects(lFirst, lSecond).RunValidation(), _
            Sub(f)
                f.Controls.Find("txtOnePackage", True)(0).Text = "ZSALES"
                f.Controls.Find("txtOneRequest", True)(0).Text = "Q7BK900002"
                FindButton(f, "OK").PerformClick()
            End Sub)
        Assert.Equal(BExTransportableObjects.ValidationResult.OK, lResult)
        ' The second object is checked so the values are seen to reach more than the first.
        Assert.Equal("ZSALES|Q7BK900002", lSecond.PackageName & "|" & lSecond.Request)
    End Sub

    ' One entry per transport layer; the request entered reaches every object of that layer, whatever its package.
    <Fact>
    Public Sub DialogAsksForOneRequestPerLayer()
        Dim lDialog As New BExTransportDialog
        Dim lA1 As BExObjectPackageInfo = Info("Q1", "ZSALES", "", "LAYER_A")
        Dim lA2 As BExObjectPackageInfo = Info("Q2", "ZPKG_TWO", "", "LAYER_A")
        Dim lB As BExObjectPackageInfo = Info("Q3", "ZCOSTS", "", "LAYER_B")
        ' Three objects in two layers, with LAYER_A spanning two packages.
        lDialog.TransportableObjects = Objects(lA1, lA2, lB)
        Dim lEntries As Integer
        ' The dialog's own check of the objects throws instead of popping up.
        Log.Trace.UnitTestsMode = True
        Dim lResult As DialogResult = Drive(Function() lDialog.AskForRequests(), _
            Sub(f)
                Dim lBoxes As New List(Of Control)
                ' Only BExTransportEntry controls in pnlList count; any other control there is
                ' skipped.
                For Each lEntry As Control In f.Controls.Find("pnlList", True)(0).Controls
                    If TypeOf lEntry Is BExTransportEntry Then lBoxes.Add(lEntry.Controls.Find("txtRequest", True)(0))
                Next
                lEntries = lBoxes.Count
                For Each lBox As Control In lBoxes
                    ' The box sits two levels inside its entry; the entry is matched to lB by
                    ' reference to choose the request.
                    lBox.Text = If(CType(lBox.Parent.Parent, BExTransportEntry).PackageInfo Is lB, "REQ_B", "REQ_A")
                    ' Appending "2" shows that a package edit reaches only the object an entry
                    ' shows, unlike the request.
                    lBox.Parent.Controls("txtPackage").Text &= "2"
                Next
                FindButton(f, "OK").PerformClick()
            End Sub)
        ' Resets the flag so later tests get the normal pop-up behaviour.
        Log.Trace.UnitTestsMode = False
        Assert.Equal(DialogResult.OK, lResult)
        ' Three objects but two layers give two entries.
        Assert.Equal(2, lEntries)
        Assert.Equal("REQ_A|REQ_A|REQ_B", lA1.Request & "|" & lA2.Request & "|" & lB.Request)
        ' ZPKG_TWO is unchanged because the LAYER_A entry shows lA1's package.
        Assert.Equal("ZSALES2|ZPKG_TWO|ZCOSTS2", lA1.PackageName & "|" & lA2.PackageName & "|" & lB.PackageName)
    End Sub

End Class
