' Stand-in for the text pool of com.sap.bi.et.Communication: texts and messages come from the
' stand-in server's texts.txt and messages.txt (see StandInServer.vb).
Namespace com.sap.bi.et.Communication

    Public Module BExTextPool

        Public Enum EnumMessageType
            A
            E
            I
            S
            W
            X
        End Enum

        ''' <summary>The text of a report's key, else the default; &amp;1..&amp;4 take the parameters.</summary>
        Public Function BWTextReport(ByVal iReport As String, ByVal iKey As String, ByVal iDefault As String, Optional ByVal iParams As String() = Nothing) As String
            Dim lText As String = iDefault
            For Each lRow As String() In StandInServer.ReadRows("texts.txt")
                If lRow(0) = iReport AndAlso StandInServer.Column(lRow, 1) = iKey Then
                    lText = StandInServer.Column(lRow, 2)
                    Exit For
                End If
            Next
            Return ReplaceParameters(lText, iParams)
        End Function

        Public Function BWText(ByVal iID As String, ByVal iDefault As String, Optional ByVal iParams As String() = Nothing) As String
            Return BWTextReport("", iID, iDefault, iParams)
        End Function

        Public Function R3Text(ByVal iKey As String, ByVal iDefault As String, Optional ByVal iParam1 As String = Nothing) As String
            Return BWTextReport("", iKey, iDefault, New String() {iParam1})
        End Function

        ''' <summary>The short text of a message, with its parameters; the default and oError True when the message does not exist.</summary>
        Public Function BWMessage(ByVal iClass As String, ByVal iNumber As Integer, ByVal iDefault As String, ByRef oError As Boolean, ByVal iParams As String()) As String
            Dim lRow As String() = FindMessage(iClass, iNumber.ToString)
            oError = lRow Is Nothing
            If oError Then Return iDefault
            Return ReplaceParameters(StandInServer.Column(lRow, 2), iParams)
        End Function

        Public Function BWTextLong(ByVal iType As EnumMessageType, ByVal iClass As String, ByVal iNumber As Integer, ByVal iShortText As String, ByVal iParams As String()) As String
            Return BWMessageLongText(iClass, iNumber.ToString, iShortText, iParams)
        End Function

        ''' <summary>The long text of a message, with its parameters; the short text when it has none.</summary>
        Public Function BWMessageLongText(ByVal iClass As String, ByVal iNumber As String, ByVal iShortText As String, ByVal iParams As String()) As String
            Dim lRow As String() = FindMessage(iClass, iNumber)
            If lRow Is Nothing OrElse StandInServer.Column(lRow, 3) = "" Then Return iShortText
            Return ReplaceParameters(StandInServer.Column(lRow, 3), iParams)
        End Function

        ''' <summary>The numbers (Integer) of the messages of a class, in the server's order.</summary>
        Public Function getMessageIndexList(ByVal iClass As String) As ArrayList
            Dim lNumbers As New ArrayList
            For Each lRow As String() In StandInServer.ReadRows("messages.txt")
                Dim lNumber As Integer
                If lRow(0) = iClass AndAlso Integer.TryParse(StandInServer.Column(lRow, 1), lNumber) Then lNumbers.Add(lNumber)
            Next
            Return lNumbers
        End Function

        Public Function ReplaceParametersAsInMessages(ByVal iText As String, ByVal iV1 As String, ByVal iV2 As String, ByVal iV3 As String, ByVal iV4 As String) As String
            Return ReplaceParameters(iText, New String() {iV1, iV2, iV3, iV4})
        End Function

        Private Function ReplaceParameters(ByVal iText As String, ByVal iParams As String()) As String
            If iParams Is Nothing OrElse iText Is Nothing Then Return iText
            For i As Integer = iParams.Length To 1 Step -1
                If iParams(i - 1) IsNot Nothing Then iText = iText.Replace("&" & i, iParams(i - 1))
            Next
            Return iText
        End Function

        Private Function FindMessage(ByVal iClass As String, ByVal iNumber As String) As String()
            For Each lRow As String() In StandInServer.ReadRows("messages.txt")
                If lRow(0) = iClass AndAlso Val(StandInServer.Column(lRow, 1)) = Val(iNumber) Then Return lRow
            Next
            Return Nothing
        End Function

    End Module

    ''' <summary>The icons of server messages, by index into ImageList (blank placeholders).</summary>
    Public NotInheritable Class BExIcons
        Public Const ICON_MESSAGE_QUESTION_SMALL As Integer = 0
        Public Const ICON_MESSAGE_CRITICAL_SMALL As Integer = 1
        Public Const ICON_MESSAGE_WARNING As Integer = 2
        Public Const ICON_MESSAGE_INFORMATION As Integer = 3
        Private Shared mImageList As Windows.Forms.ImageList

        Public Shared ReadOnly Property ImageList() As Windows.Forms.ImageList
            Get
                If mImageList Is Nothing Then
                    mImageList = New Windows.Forms.ImageList
                    For i As Integer = 0 To 3
                        mImageList.Images.Add(New Drawing.Bitmap(16, 16))
                    Next
                End If
                Return mImageList
            End Get
        End Property
    End Class

End Namespace
