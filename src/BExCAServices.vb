Imports System.Text
Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.Communication.RSWAD

Public Class BExCAServices

    ''' <summary>
    ''' This method places all files into the directory as it is sent from the server
    ''' On the server site the IViewDataContainer object parses the files into multiple 
    ''' RSZWMD_X_MIME structues. The system will additionally place content information 
    ''' about the data in the JSON Format.
    ''' </summary>
    ''' <param name="i_t_xmime_entries"></param>
    ''' <param name="i_t_xmime_data"></param>
    ''' <param name="i_t_smime_entries"></param>
    ''' <param name="i_smime_data"></param>
    ''' <remarks></remarks>
    Public Shared Sub WriteClientBuffer(ByVal i_t_xmime_entries As RSZWMD_TX_MIME, ByVal i_t_xmime_data As RSZW_T_BLOBDATA, ByVal i_t_smime_entries As RSZWMD_TX_MIME, ByVal i_smime_data As String)
        Dim index As Integer = 0

        For mimeIndex As Integer = 0 To i_t_xmime_entries.Count - 1
            Dim currentMime As RSZWMD_X_MIME = i_t_xmime_entries(mimeIndex)
            Dim FileName As String = currentMime.NAME
            BExFileServices.AssurePathExistsFN(BExFileServices.ExtractPathFull(FileName))
            Dim outFileStream As New System.IO.FileStream(FileName, System.IO.FileMode.Create)
            Dim outStreamWriter As New System.IO.BufferedStream(outFileStream, 2045)
            Dim line As RSZW_BLOBDATA = Nothing

            If currentMime.LENGTH > 0 Then
                For incIndex As Integer = currentMime.LENGTH To 1 Step -255
                    If i_t_xmime_data.Count > index Then
                        line = i_t_xmime_data(index)
                        outStreamWriter.Write(line.LINE, 0, Math.Min(255, incIndex))
                    Else
                        BExTrace.WriteLine("Misaligned binary data ! " & index & FileName)
                    End If
                    index += 1
                Next
            End If
            outStreamWriter.Flush()
            outStreamWriter.Close()
        Next

        If (index + 1) < i_t_xmime_data.Count Then
            BExTrace.WriteLine("Misaligned binary data ! ")
        End If

        If i_t_smime_entries IsNot Nothing Then
            If i_t_smime_entries.Count > 0 Then
            End If
        End If

    End Sub

    ''' <summary>
    ''' Encode all Unicode Characters as Number Entities and return the result string
    ''' </summary>
    ''' <param name="iStr">String to be checked and translated</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>
    ''' The translation is done with <see cref = "UCChars2UCNumberEntities">UCChars2UCNumberEntities</see>,
    ''' i.e. if the string is passed to ABAP as Unicode conversion is done by the GIW
    ''' if does not enter this method at all.
    ''' </para>
    ''' </remarks>
    Public Shared Function StringUCEntityEncodeIfNecessary(ByVal iStr As String) As String

        Dim lRes As String = Nothing

        If CommunicationFactory.SAPConnection.isUnicodeABAPStack Then
            lRes = iStr
        Else
            lRes = BExCAServices.UCChars2UCNumberEntities(iStr)
        End If

        Return lRes

    End Function


    ''' <summary>
    ''' Parse the input string and replace each Unicode Character by its Number Entity
    ''' </summary>
    ''' <param name="istr">Input string</param>
    ''' <returns>Output string</returns>
    ''' <remarks>
    ''' <para>
    ''' Currently, TAB, CR and LF are allowed, i.e. not encoded.
    ''' </para>
    ''' </remarks>
    Public Shared Function UCChars2UCNumberEntities(ByVal istr As String) As String

        'here: replace all Unicode Characters with Unicode Number Entities

        Dim lWriter As New System.IO.StringWriter
        '-> used to speed up string concatenation, would not improve much

        Dim lSb As New StringBuilder

        Dim lLastPos As Integer = 0
        '-> used to keep track of the last position in iStr that has been read and processed

        Dim lIdx As Integer 'String Index
        Dim lChr As Integer 'word value of the Unicode Character located in the String
        Dim lEntity As String   'Number Entity Representation of lChr
        Dim lAllow As Boolean

        For lIdx = 0 To istr.Length - 1

            If (Char.IsSurrogate(istr(lIdx))) Then
                System.Diagnostics.Trace.Fail("Surrogate Characters not supported yet, please contact SAP")
            End If

            lChr = AscW(istr(lIdx))
            lAllow = (9 <= lChr And lChr <= 13) _
                     Or (32 <= lChr And lChr <= 47) _
                     Or (48 <= lChr And lChr <= 125)

            If lAllow = False Then

                ' the Unicode Character has to be converted into its Number Entity Representation.
                ' The previous subString is therefore written under its original form.
                ' The lLastPos marker is updated to point to the next value that has to be read.

                If lIdx - lLastPos > 0 Then lWriter.Write(istr.Substring(lLastPos, lIdx - lLastPos))

                lEntity = String.Format("&#{0:d};", AscW(istr(lIdx)))
                lWriter.Write(lEntity)

                lLastPos = lIdx + 1

            End If
        Next

        ' write the remaining subString
        If lIdx - lLastPos > 0 Then lWriter.Write(istr.Substring(lLastPos, lIdx - lLastPos))

        lWriter.Flush()
        UCChars2UCNumberEntities = lWriter.GetStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Decode all Unicode Characters from Number Entities or leave string unchanged
    ''' </summary>
    ''' <param name="iStr">String to be checked and translated</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>
    ''' The translation/decode is done with <see cref = "UCNumberEntities2UCChars">UCNumberEntities2UCChars</see>,
    ''' i.e. if the string is passed from ABAP as Unicode conversion is done by the GIW
    ''' if does not enter this method at all.
    ''' </para>
    ''' </remarks>
    Public Shared Function StringUCEntityDecodeIfNecessary(ByVal iStr As String) As String

        Dim lRes As String = Nothing

        If CommunicationFactory.SAPConnection.isUnicodeABAPStack Then
            lRes = iStr
        Else        'Transformation of incoming string is done always here on Clientside.
            lRes = BExCAServices.UCNumberEntities2UCChars(iStr)
        End If

        Return lRes

    End Function


    ''' <summary>
    ''' Parse the input string and replace each Unicode decimal or hexadecimal Number Entity
    '''  by its Unicode Character representation.
    ''' 
    ''' </summary>
    ''' <param name="source">Input string</param>
    ''' <returns>Output string</returns>
    ''' <remarks>
    ''' <para>
    ''' The algorithm processes each sub string between two Number Entities, i.e., &#dddd; or &#xhhhh;,
    '''  any invalid Number Entity will not be transformed into a character but won't break the process
    '''  </para>
    ''' </remarks>
    Public Shared Function UCNumberEntities2UCChars(ByVal source As String) As String

        Dim sbuf As New System.IO.StringWriter

        'used to speed up appendString operations
        Dim lPattern As String = "&#"

        'length of the input string 
        Dim lExpectedLength As Integer = source.Length

        '-> to track sub-strings
        Dim lLastPos As Integer = 0

        'index of the current Number Entity Start CharSequence
        Dim lBeginSequencePos As Integer

        'used to track the index of different substrings
        Dim lscanPos As Integer

        'begin position of the number sequence
        Dim lNumberStartPos As Integer

        'value of the Number entity
        Dim lEntityValue As Long

        '-> appCode and char of the translated character
        Dim lAppCode As String
        Dim lChar As Char

        'bug[1303692] loop each sub-substring from iStr
        Do

            'search for next "&#" Character sequence, starting at previously found value
            lBeginSequencePos = source.IndexOf(lPattern, lLastPos)

            If lBeginSequencePos = -1 Then
                ' write the remaining subString
                sbuf.Write(source.Substring(lLastPos))
                Exit Do
            End If

            'lscanPos points to after "&#" Character sequence, i.e. beginning of Number Entity
            lscanPos = lBeginSequencePos + 2
            '-> used to track the string index

            lNumberStartPos = lscanPos

            'Check if the Begin-Number Entity Sequence is followed by a "x" or "X" Character
            'In this case it is an Hexa decimal Number Sequence
            If lscanPos < lExpectedLength AndAlso (source.Chars(lscanPos) = "x" OrElse source.Chars(lscanPos) = "X") Then

                'Is Hexadecimal
                lscanPos += 1

                'backup begin position of number sequence
                lNumberStartPos = lscanPos

                'loop thru the string until the maximum possible hexa number (represented
                'by the maximum value of an UTF8 char
                While lscanPos < lExpectedLength _
                        AndAlso lscanPos - lNumberStartPos < 6 _
                        AndAlso (Char.IsDigit(source.Chars(lscanPos)) _
                                OrElse (source.Chars(lscanPos) >= "A"c AndAlso source.Chars(lscanPos) <= "F"c) _
                                OrElse (source.Chars(lscanPos) >= "a"c AndAlso source.Chars(lscanPos) <= "f"c))
                    lscanPos += 1
                End While


                'Verify that the string is at least one digit-long
                'and is finished by a ';'
                If ((lscanPos - lNumberStartPos) >= 1) _
                    AndAlso lscanPos < lExpectedLength _
                    AndAlso source.Chars(lscanPos) = ";"c Then

                    'get integer value of the Number entity
                    lEntityValue = Long.Parse(source.Substring(lNumberStartPos, lscanPos - lNumberStartPos), Globalization.NumberStyles.AllowHexSpecifier)

                    'translate the Character Entity Number Value into its appropriate char representation
                    Try
                        lAppCode = ChrW(CInt(lEntityValue))
                    Catch ex As System.Exception
                        lAppCode = "#"
                    End Try
                    lChar = lAppCode.Chars(0)

                    If lBeginSequencePos - lLastPos > 0 Then
                        sbuf.Write(source.Substring(lLastPos, lBeginSequencePos - lLastPos))
                        '-> stops before the "&#" Number Sequence Begin Pattern
                    End If

                    sbuf.Write(lChar)
                    lLastPos = lscanPos + 1

                Else    'The Begin-Number Entity Sequence is not followed (directly or not) 
                    'by a ';' Character, i.e. the string does not contain a number_entity value
                    ' -> update the last position marker

                    'subString until the scan position, the invalid sequence included
                    If lscanPos - lLastPos > 0 Then
                        sbuf.Write(source.Substring(lLastPos, lscanPos - lLastPos))
                    End If

                    'update LastPosition marker
                    lLastPos = lscanPos

                End If

            Else    'the start of the Number is not followed by a "x" Character, therefore is regarded as 
                'a decimal sequence

                'build the number entity value. It starts at index given by lNumberStartPos and digits
                'are appended while the index position contains a figure
                While lscanPos < lExpectedLength AndAlso (lscanPos - lNumberStartPos < 6 AndAlso Char.IsDigit(source.Chars(lscanPos)))
                    lscanPos += 1
                End While

                'Verify that the string is at least one digit-long
                'and is finished by a ';'
                If ((lscanPos - lNumberStartPos) >= 1) AndAlso lscanPos < lExpectedLength AndAlso source.Chars(lscanPos) = ";"c Then

                    'get integer value of the Number entity
                    lEntityValue = Long.Parse(source.Substring(lNumberStartPos, lscanPos - lNumberStartPos))

                    'translate the Character Entity Number Value into its appropriate char representation
                    Try
                        lAppCode = ChrW(CInt(lEntityValue))
                    Catch ex As System.Exception
                        lAppCode = "#"
                    End Try
                    lChar = lAppCode.Chars(0)

                    If lBeginSequencePos - lLastPos > 0 Then
                        sbuf.Write(source.Substring(lLastPos, lBeginSequencePos - lLastPos))
                        '-> stops before the "&#" Number Sequence Begin Pattern
                    End If
                    sbuf.Write(lChar)

                    'update LastPosition marker
                    lLastPos = lscanPos + 1

                Else    'The Begin-Number Entity Sequence is not followed (directly or not) 
                    'by a ';' Character, i.e. the string does not contain a number_entity value
                    ' -> update the last position marker

                    'subString until the scan position, the invalid sequence included
                    If lscanPos - lLastPos > 0 Then
                        sbuf.Write(source.Substring(lLastPos, lscanPos - lLastPos))
                    End If

                    'update LastPosition marker
                    lLastPos = lscanPos

                End If
            End If

        Loop

        'Return the String buffer content as a String
        Return sbuf.GetStringBuilder.ToString()

    End Function

    Class BExCATextServices
        Public Overloads Shared Function NiceDeltaDayString(ByVal iDate As Date) As String
            If iDate = Nothing Then
                Return BExTextPool.BWTextReport("RSWADWADTEXTS", "I26", "not available")
            Else
                Dim lNow As Date = DateTime.Now
                Dim lDaysDelta As System.TimeSpan = lNow.Subtract(iDate)
                If lDaysDelta.Days < 1 AndAlso iDate.DayOfWeek = lNow.DayOfWeek Then
                    Return BExTextPool.BWTextReport("RSWADWADTEXTS", "I28", "Today")
                ElseIf lDaysDelta.Days < 2 AndAlso lNow.Date.AddDays(-1) = iDate.Date Then
                    Return BExTextPool.BWTextReport("RSWADWADTEXTS", "I27", "Yesterday")
                Else
                    Return iDate.ToShortDateString
                End If
            End If
        End Function
    End Class
End Class
