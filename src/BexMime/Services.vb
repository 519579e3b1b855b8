' Reads images and folder listings from the BW MIME repository through the RS_MIME_BROWSER
' communication calls and wraps each entry as a BExMimeFile. Fetches and lookups pass their path
' through PrepareMimePath first, so callers may use the bwmimerep: scheme, backslashes or the
' /sap/bw/mime prefix interchangeably. GetBexMimeFiles fetches a batch in one RS_BEX_GET_MIMES
' call and, if anything in that batch throws, retries each path alone through GetBExMimeFile. Both
' routes hand the returned URL rows and data chunks to ConvertMimeToBExMimeFile, which keeps image
' types and decodes the bytes into a Bitmap. Results are gathered in BExMimeFileList, a SortedList
' keyed by FullPath whose GetImage normalizes its argument the same way.
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.IO
Imports System.Collections.Generic
Imports com.sap.bi.et.Communication


Imports System.Collections

Imports com.sap.bi.et.common.BExMsg


Namespace BexMime

    ''' <summary>
    ''' Dieses Modul dient ausschliesslich dem Zugriff auf BW Mime Objekte.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Services

#Region "import"

#End Region

#Region "export"
        '''<summary>
        ''' Die Funktion ermittelt das Mime zu einem Url
        ''' </summary>
        ''' <param name="lMimePath"></param>
        ''' <param name="outException"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetBExMimeFile(ByVal lMimePath As String, Optional ByRef outException As Exception = Nothing) As Services.BExMimeFile

            ' Fetches one MIME object by path and returns it as a BExMimeFile. It returns Nothing
            ' when the response does not match the request, when the type is not an image, or when
            ' any step throws; a thrown exception is handed back through outException instead of
            ' propagating.
            Dim list As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable = Nothing
            Dim lMime As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URL
            Dim lTMimeData As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_DATATable = Nothing
            Dim lMimeFileReturn As Services.BExMimeFile = Nothing
            Dim tMessages As com.sap.bi.et.Communication.RS_MIME_BROWSER.BICS_PROV_T_MESSAGE = Nothing

            Try
                list = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable
                lMime = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URL

                ' The request carries the prepared form, and the URL comparison below uses the
                ' same value. A Nothing path throws inside the Try and so ends in outException.
                lMimePath = PrepareMimePath(lMimePath)

                lMime.URL = lMimePath
                list.Add(lMime)

                lTMimeData = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_DATATable
                Dim rfcString As String = ""
                tMessages = New com.sap.bi.et.Communication.RS_MIME_BROWSER.BICS_PROV_T_MESSAGE
                com.sap.bi.et.Communication.CommunicationFactory.RS_MIME_BROWSER.RS_BEX_GET_MIMES(list, _
                                        lTMimeData, _
                                        rfcString, _
                                        tMessages)

                ' Messages returned by the server are passed to BExMessageGlobal.BExMsgBox, and
                ' processing continues afterwards, so a warning alone does not prevent a result.
                If tMessages.Count > 0 Then
                    Dim bexMsgGrid As com.sap.bi.et.common.BExMsg.BExMessages = New common.BExMsg.BExMessages(tMessages, False)
                    com.sap.bi.et.common.BExMsg.BExMessageGlobal.BExMsgBox(bexMsgGrid, _
                         "", "", Nothing, False, "", False)
                End If


                ' Unless the table holds exactly one row at this point, no result is returned.
                If list.Count <> 1 Then
                    Return Nothing
                End If

                ' Only the first row is examined: a URL equal to the prepared path is converted,
                ' and any other URL yields Nothing. Conversion itself still gives Nothing for
                ' non-image types.
                For Each lMime In list
                    If lMime.URL = lMimePath Then
                        lMimeFileReturn = ConvertMimeToBExMimeFile(lMime, lTMimeData)
                        Exit For
                    Else
                        Return Nothing
                    End If
                Next

            Catch ex As Exception
                ' The caller gets Nothing in either case; outException is what tells a failure
                ' apart from a non-image or unmatched result.
                outException = ex
                Return Nothing
            End Try
            Return lMimeFileReturn
        End Function


        '''<summary>
        ''' Die Funktion ermittelt ein Image File aus dem Mime Repository 
        ''' </summary>
        ''' <param name="lMimePaths"></param>
        ''' <param name="outException"></param>
        ''' <returns></returns>
        ''' <remarks>Image from MimeRepository holen</remarks>
        Public Shared Function GetBexMimeFiles(ByVal lMimePaths As ArrayList, Optional ByRef outException As Exception = Nothing) As Services.BExMimeFileList

            ' Batch form of GetBExMimeFile: all paths go to the server in one RS_BEX_GET_MIMES
            ' call, and the image results are collected keyed by FullPath. Non-image entries are
            ' left out silently, so the list may hold fewer entries than paths.
            Dim lMimes As New Services.BExMimeFileList

            Dim lMimesRfc As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable

            Dim lTMimeData As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_DATATable
            Dim AdditionalInfo As String
            Dim tMessages As com.sap.bi.et.Communication.RS_MIME_BROWSER.BICS_PROV_T_MESSAGE

            Dim lMimeBExPath As String
            Try
                lMimesRfc = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable
                ' Elements of lMimePaths are read as strings, and each is normalized before it is
                ' sent, as in GetBExMimeFile.
                For Each lMimeBExPath In lMimePaths
                    Dim lMime As New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URL

                    lMimeBExPath = PrepareMimePath(lMimeBExPath)
                    lMime.URL = lMimeBExPath
                    lMimesRfc.Add(lMime)
                Next


                lTMimeData = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_DATATable
                AdditionalInfo = ""
                tMessages = New com.sap.bi.et.Communication.RS_MIME_BROWSER.BICS_PROV_T_MESSAGE
                com.sap.bi.et.Communication.CommunicationFactory.RS_MIME_BROWSER.RS_BEX_GET_MIMES(lMimesRfc, _
                                        lTMimeData, _
                                        AdditionalInfo, _
                                        tMessages)

                ' As in GetBExMimeFile, server messages are shown once for the whole batch, and
                ' processing continues.
                If tMessages.Count > 0 Then
                    Dim bexMsgGrid As com.sap.bi.et.common.BExMsg.BExMessages = New common.BExMsg.BExMessages(tMessages, False)
                    com.sap.bi.et.common.BExMsg.BExMessageGlobal.BExMsgBox(bexMsgGrid, _
                                          "", "", Nothing, False, "", False)
                End If


                ' Rows are converted in the order of the request table. A row whose bytes cannot
                ' be decoded into a Bitmap throws, which abandons the whole batch and triggers the
                ' fallback below.
                For Each oneMimeRfc As Communication.RS_MIME_BROWSER.RSER_X_MIME_URL In lMimesRfc
                    Dim oneMime As Services.BExMimeFile = ConvertMimeToBExMimeFile(oneMimeRfc, lTMimeData)
                    If oneMime IsNot Nothing Then
                        ' Keys are the FullPath values, which are the URLs as the server returned
                        ' them; a second row with the same key is dropped by BExMimeFileList.Add.
                        lMimes.Add(oneMime.FullPath, oneMime)
                    End If
                Next

            Catch ex As Exception
                ' Any failure in the batch, including a Nothing path or an undecodable image,
                ' discards the partial results and retries every path individually. outException
                ' is set only by that retry, not by the batch failure itself.
                Return GetBexMimeFilesOnebyOne(lMimePaths, outException)
            End Try

            Return lMimes
        End Function


        ''' <summary>
        ''' workards for: bexAddinPath = "/File:statusmin.png/" => "Bil\:gre_y/"
        ''' </summary>
        ''' <param name="lMimePaths"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetBexMimeFilesOnebyOne(ByVal lMimePaths As ArrayList, Optional ByRef outException As Exception = Nothing) As Services.BExMimeFileList
            ' Each path costs its own server call and may raise its own message box.
            ' GetBExMimeFile writes outException only when it fails, so the value left afterwards
            ' belongs to the last failing path, and a later success does not clear it. Failed
            ' paths are simply absent from the list.
            Dim ourMimeList As New Services.BExMimeFileList
            Dim lMimepath As String
            Dim lOneMime As Services.BExMimeFile
            For Each lMimepath In lMimePaths
                lOneMime = GetBExMimeFile(lMimepath, outException)
                If lOneMime IsNot Nothing Then
                    ourMimeList.Add(lOneMime.FullPath, lOneMime)
                End If
            Next

            Return ourMimeList
        End Function


        ''' <summary>
        ''' Sorted by key, which is the FullPath of each file, so enumeration and ToStringFull
        ''' follow key order rather than request order.
        ''' </summary>
        Public Class BExMimeFileList
            Inherits System.Collections.SortedList

            ''' <summary>
            ''' Runs the argument through PrepareMimePath before the key lookup, so a caller may ask
            ''' with the bwmimerep: or /sap/bw/mime form. A Nothing path throws there, and an
            ''' unknown key returns Nothing.
            ''' </summary>
            Public Function GetImage(ByVal lPath As String) As Services.BExMimeFile

                lPath = PrepareMimePath(lPath)
                If ContainsKey(lPath) Then
                    Return CType(Item(lPath), Services.BExMimeFile)
                Else
                    Return Nothing
                End If
            End Function

            ''' <summary>
            ''' Ignores a key that is already present instead of letting SortedList throw its
            ''' duplicate-key exception. The method hides the base Add rather than overriding it, so
            ''' the check applies only to calls made through a BExMimeFileList reference.
            ''' </summary>
            Public Function Add(ByVal lKey As Object, ByVal lValue As Object) As Boolean
                If Not Contains(lKey) Then
                    MyBase.Add(lKey, lValue)
                End If
            End Function

            ''' <summary>
            ''' Concatenates the Url of each file, wrapped as MIME ## ... ##, in key order; an empty
            ''' list gives an empty string.
            ''' </summary>
            Public Overloads Function ToStringFull() As String
                Dim result As String = ""
                For Each value As BExMimeFile In Me.Values
                    result &= "MIME ## " & value.ToString() & " ##"
                Next value
                Return result
            End Function

        End Class


        ''' <summary>
        ''' One entry of the MIME repository. In this class, entries are filled either from a folder
        ''' listing in GetFolders, where Image stays Nothing, or by ConvertMimeToBExMimeFile, which
        ''' also decodes the image and records its size.
        ''' </summary>
        Public Class BExMimeFile
            Private pUrl As String
            Private pDescription As String
            Private pLength As Integer
            Private pLoio As String
            Private pType As String
            Private pFullPath As String

            ' nur temp benötigt
            Private pCurrentWidth As Integer
            Private pCurrentHeight As Integer


            ' sollte nur ein imageObject sein!
            Private pImage As Bitmap

            ''' <summary>
            ''' Url path without base path
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Url() As String
                Get
                    Return pUrl
                End Get
                Set(ByVal value As String)
                    pUrl = value
                End Set
            End Property

            Public Property Description() As String
                Get
                    Return pDescription
                End Get
                Set(ByVal value As String)
                    pDescription = value
                End Set
            End Property

            Public Property Length() As Integer
                Get
                    Return pLength
                End Get
                Set(ByVal value As Integer)
                    pLength = value
                End Set
            End Property

            ''' <summary>
            '''id? 
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Loio() As String
                Get
                    Return pLoio
                End Get
                Set(ByVal value As String)
                    pLoio = value
                End Set
            End Property

            Public Property Type() As String
                Get
                    Return pType
                End Get
                Set(ByVal value As String)
                    pType = value
                End Set
            End Property

            ''' <summary>
            ''' Repository path of the object. For converted images it is the URL as the server
            ''' returned it, and for folder listings it is the listed folder path joined with the
            ''' entry name.
            ''' </summary>
            Public Property FullPath() As String
                Get
                    Return pFullPath
                End Get
                Set(ByVal value As String)
                    pFullPath = value
                End Set
            End Property

            ''' <summary>
            ''' Puts back the mime segment that PrepareMimePath strips: every /sap/bw/ becomes
            ''' /sap/bw/mime/, so /sap/bw/Bex/a.gif yields /sap/bw/mime/Bex/a.gif. FullPath must be
            ''' set first, or the call throws.
            ''' </summary>
            Public Overloads ReadOnly Property FullMimePath() As String
                Get
                    Return pFullPath.Replace("/sap/bw/", "/sap/bw/mime/")
                End Get
            End Property

            ''' <summary>
            ''' Filled with the decoded image width by ConvertMimeToBExMimeFile; nothing in this
            ''' class updates it when Image is replaced.
            ''' </summary>
            Public Property CurrentWidth() As Integer
                Get
                    Return pCurrentWidth
                End Get
                Set(ByVal value As Integer)
                    pCurrentWidth = value
                End Set
            End Property

            Public Property CurrentHeight() As Integer
                Get
                    Return pCurrentHeight
                End Get
                Set(ByVal value As Integer)
                    pCurrentHeight = value
                End Set
            End Property

            Public Property Image() As Bitmap
                Get
                    Return pImage
                End Get
                Set(ByVal value As Bitmap)
                    pImage = value
                End Set
            End Property

            ''' <summary>
            ''' Scales the image down proportionally when it is wider or taller than the box, and
            ''' centers it on a canvas of exactly lMaxWidth by lMaxHeight. An image that already
            ''' fits is returned at its own size, and that result is the stored Bitmap itself, so
            ''' disposing it disposes this object's Image; a scaled result is a new Bitmap. Image
            ''' must not be Nothing.
            ''' </summary>
            Public Function ImageForFitIn(ByVal lMaxWidth As Integer, ByVal lMaxHeight As Integer) As Drawing.Image
                Dim newImage As Bitmap = Nothing
                ' Calculate new Size
                If Image.Width > lMaxWidth OrElse Image.Height > lMaxHeight Then
                    Dim newWidth As Double = 1
                    Dim newHeight As Double = 1

                    ' Each axis that exceeds its bound gets its own shrink factor, and the other
                    ' stays at 1.
                    If Image.Width > lMaxWidth Then
                        newWidth = lMaxWidth / Image.Width
                    End If
                    If Image.Height > lMaxHeight Then
                        newHeight = lMaxHeight / Image.Height
                    End If

                    ' Taking the smaller factor keeps the aspect ratio and fits both axes. For a
                    ' 200 by 100 image in a 50 by 50 box the factors are 0.25 and 0.5, so the
                    ' result is 50 by 25.
                    Dim ratio As Double = System.Math.Min(newWidth, newHeight)
                    ' Max(1, ...) keeps a very thin image from rounding down to zero pixels on one
                    ' side.
                    Dim SizeOfImageX As Integer = System.Math.Max(1, CInt(Image.Width * ratio))
                    Dim SizeOfImageY As Integer = System.Math.Max(1, CInt(Image.Height * ratio))

                    Dim fitToImage As Drawing.Image = Image.GetThumbnailImage(SizeOfImageX, SizeOfImageY, Nothing, IntPtr.Zero)

                    ' add to graphic
                    newImage = New Bitmap(lMaxWidth, lMaxHeight)
                    ' The canvas always has the full box size, and the area outside the drawn
                    ' thumbnail is not painted. CInt rounds half to even, so the 50 by 25 example
                    ' is drawn at x 0, y 12, since (50 - 25) / 2 is 12.5.
                    Dim imageGraphics As Graphics = Graphics.FromImage(newImage)

                    ' Centering drawing
                    imageGraphics.DrawImage(fitToImage, CInt((lMaxWidth - fitToImage.Width) / 2), CInt((lMaxHeight - fitToImage.Height) / 2), fitToImage.Width, fitToImage.Height)
                    ' The graphics object and the intermediate thumbnail are released here, and
                    ' only the canvas is returned.
                    imageGraphics.Dispose()
                    fitToImage.Dispose()
                    Return newImage
                Else

                    Return Image
                End If
            End Function

            ''' <summary>
            ''' Saves Image under lFolderPrefix followed by FullPath, with the repository slashes
            ''' turned into directory separators. With prefix C:\tmp and FullPath /sap/bw/Bex/a.gif,
            ''' the folder C:\tmp\sap\bw\Bex goes to BExFileServices.AssurePathExistsFN, and the
            ''' file becomes C:\tmp\sap\bw\Bex\a.gif. Returns False and writes nothing when no image
            ''' was decoded.
            ''' </summary>
            Public Function DumpImageToFile(ByVal lFolderPrefix As String) As Boolean
                If Image IsNot Nothing Then
                    Dim lFullPathToSave As String = lFolderPrefix & FullPath
                    lFullPathToSave = lFullPathToSave.Replace("/", "\")
                    ' path anlegen
                    BExFileServices.AssurePathExistsFN(lFullPathToSave.Substring(0, lFullPathToSave.LastIndexOf("\")))

                    ' This Save overload takes no format argument, so the file extension in
                    ' FullPath does not choose the encoding.
                    Image.Save(lFullPathToSave.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Returns only Url, which for converted images is the name after the last slash;
            ''' BExMimeFileList.ToStringFull relies on this.
            ''' </summary>
            Public Overrides Function ToString() As String

                Return Me.Url
            End Function

            ''' <summary>
            ''' Reads FullMimePath, so it throws when FullPath is Nothing.
            ''' </summary>
            Public Function ToStringFull() As String
                Return "Type " & Me.Type & vbCrLf _
                     & "Url " & Me.Url & vbCrLf _
                     & "Description " & Me.Description & vbCrLf _
                     & "Loio " & Me.Loio & vbCrLf _
                     & "Length " & Me.Length & vbCrLf _
                     & "FullPath " & Me.FullPath & vbCrLf _
                     & "FullMimePath " & Me.FullMimePath & vbCrLf _
                     & "CurrentWidth " & Me.CurrentWidth & vbCrLf _
                     & "CurrentHeight " & Me.CurrentHeight & vbCrLf
            End Function
        End Class

        ''' <summary>
        ''' eleminate all combinations and corect ways to mimi paths
        ''' </summary>
        ''' <param name="iMimePath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PrepareMimePath(ByVal iMimePath As String) As String
            ' Maps the accepted spellings of a repository path onto one form that starts with
            ' /sap/bw. For example, bwmimerep:\sap\bw\mime\Bex\a.png becomes
            ' bwmimerep:/sap/bw/mime/Bex/a.png, then bwmimerep:/sap/bw/Bex/a.png, then
            ' /sap/bw/Bex/a.png. A Nothing path throws.
            If iMimePath Is Nothing Then Throw New Exception("path not set")
            Dim path As String
            ' Each Replace pass halves a run of slashes, rounding up, so three passes collapse
            ' runs of up to eight: 8 to 4 to 2 to 1. A run of nine ends as a doubled slash.
            path = iMimePath.Replace("\", "/").Replace("//", "/").Replace("//", "/").Replace("//", "/")
            ' formatierung anpassen
            If Not path.ToLower.StartsWith("bwmimerep:/sap/bw/".ToLower) And Not path.ToLower.StartsWith("/sap/bw".ToLower) Then
                ' A path that starts with neither prefix, compared without regard to case, is
                ' discarded and replaced by the repository root. Thus Bex/a.png and the empty
                ' string both end as /sap/bw/.
                path = "bwmimerep:/sap/bw/"
            End If
            ' The mime segment is removed in both prefixed forms so that one object gets one key;
            ' FullMimePath adds it back.
            If path.ToLower.StartsWith("bwmimerep:/sap/bw/mime") Then
                path = "bwmimerep:/sap/bw" & path.Substring("bwmimerep:/sap/bw/mime".Length)
            End If
            ' routine kann eleminiert werden sobald "/sap/bw/mime" darf nicht in aufrufer stehen ..
            If path.ToLower.StartsWith("/sap/bw/mime") Then
                path = "/sap/bw" & path.Substring("/sap/bw/mime".Length)
            End If

            If path.ToLower.StartsWith("bwmimerep:/") Then
                path = "/" & path.Substring("bwmimerep:/".Length)
            End If

            ' A path ending in ... loses its whole last segment, so /sap/bw/Bex/more... becomes
            ' /sap/bw/Bex.
            If path.ToLower.EndsWith("...") Then
                path = path.Substring(0, path.LastIndexOf("/"))
            End If
            ' Rewrites the prefix in lower case and leaves the rest as given, so /SAP/BW/Bex/a.gif
            ' becomes /sap/bw/Bex/a.gif.
            If path.ToLower.StartsWith("/sap/bw") Then
                ' ok
                path = "/sap/bw" & path.Substring("/sap/bw".Length)
            ElseIf path.ToLower.StartsWith("sap/bw") Then
                path = "/sap/bw" & path.Substring("sap/bw".Length)
            Else
                ' This branch only logs through Debug.Fail, and the path is still returned as it
                ' stands.
                com.sap.bi.et.common.appl.Log.Debug.Fail("not possible!", "")
            End If
            Return path
        End Function

        ''' <summary>
        ''' returns all folders and files one folder down to the passed explor path.
        ''' </summary>
        ''' <param name="lPath"></param>
        ''' <param name="outFolders"></param>
        ''' <param name="outFiles"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFolders(ByVal lPath As String, ByRef outFolders As ArrayList, ByRef outFiles As ArrayList, _
                     Optional ByRef outException As Exception = Nothing) As Boolean

            ' Lists the direct children of a folder into outFolders and outFiles and returns True
            ' on success. Both lists must already exist. Errors from PrepareMimePath and from the
            ' leading-slash check are thrown to the caller, while failures from the server call
            ' onward end in outException and False.
            lPath = PrepareMimePath(lPath)
            If Not lPath.StartsWith("/") Then
                Throw New Exception("Path is incorrect. Should start with '/'")
            End If

            ' One trailing slash is removed so that the child paths built below contain a single
            ' separator: /sap/bw/ gives /sap/bw, and a child Bex gets FullPath /sap/bw/Bex.
            If lPath.EndsWith("/") Then
                lPath = lPath.Substring(0, lPath.Length - 1)
            End If

            ' Mimes mitgeben fals sie schon ausgelesen wurden?

            Dim list As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable
            Dim files As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable
            Dim rfcString As String
            Dim tMessages As com.sap.bi.et.Communication.RS_MIME_BROWSER.BICS_PROV_T_MESSAGE
            Try
                list = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable
                files = New com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URLTable

                rfcString = ""
                tMessages = New com.sap.bi.et.Communication.RS_MIME_BROWSER.BICS_PROV_T_MESSAGE
                ' bei Test = true kann man die ganzen Dateien ausgeben lassen. hier rein um viel schneller die Struktur und die Namen der Mimeobjekte zu sehen
                Dim test As Boolean = False
                ' The table passed third becomes outFiles and the one passed fourth becomes
                ' outFolders below.
                com.sap.bi.et.Communication.CommunicationFactory.RS_MIME_BROWSER.RS_BEX_MIME_GET_FOLDERS_FILES(test, lPath, _
                                       files, _
                                       list, _
                                       rfcString, _
                                       tMessages)

                ' The output lists are cleared only after the call returns, so after a failed call
                ' they keep their earlier contents. Each entry copies its row as is, with no image
                ' filter and no Image, unlike ConvertMimeToBExMimeFile.
                outFolders.Clear()
                For Each lMime As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URL In list

                    Dim mimeFile As New Services.BExMimeFile

                    mimeFile.Url = lMime.URL
                    mimeFile.FullPath = lPath & "/" & lMime.URL
                    mimeFile.Type = lMime.TYPE
                    mimeFile.Loio = lMime.LOIO
                    mimeFile.Description = lMime.DESCRIPTION
                    mimeFile.Length = lMime.LENGTH
                    outFolders.Add(mimeFile)
                Next

                outFiles.Clear()
                For Each lMime As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URL In files
                    Dim mimeFile As New Services.BExMimeFile
                    mimeFile.Url = lMime.URL
                    mimeFile.FullPath = lPath & "/" & lMime.URL
                    mimeFile.Type = lMime.TYPE
                    mimeFile.Loio = lMime.LOIO
                    mimeFile.Description = lMime.DESCRIPTION
                    mimeFile.Length = lMime.LENGTH
                    outFiles.Add(mimeFile)
                Next

            Catch ex As Exception
                outException = ex
                Return False
            End Try
            Return True

        End Function

        ''' <summary>
        ''' conversion datamodel rfc BExAddons mime private!!!!
        ''' lMimeBExPath: passed individuel entrie from func.
        ''' Wäre schön wenn es nicht file name mit datum gäbe. im moment (7. 11.10) geht nur file name extrahieren
        ''' </summary>
        ''' <param name="lMime"></param>
        ''' <param name="lTMimeData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ConvertMimeToBExMimeFile(ByVal lMime As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_URL, _
                        ByVal lTMimeData As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_DATATable) As Services.BExMimeFile

            ' Turns one returned URL row plus the shared data table into a BExMimeFile with a
            ' decoded Bitmap. Rows whose TYPE does not contain image/ give Nothing, and an image
            ' with LENGTH 0 comes back without an Image.
            Dim returnFile As Services.BExMimeFile = Nothing
            Dim lData As com.sap.bi.et.Communication.RS_MIME_BROWSER.RSER_X_MIME_DATA

            ' macht nur bei bilder sinn.....
            If (lMime.TYPE.IndexOf("image/") > -1) Then

                returnFile = New Services.BExMimeFile

                returnFile.Loio = lMime.LOIO
                returnFile.Length = lMime.LENGTH
                returnFile.Description = lMime.DESCRIPTION
                returnFile.Type = lMime.TYPE
                ' Url keeps only the name after the last slash. With no slash, LastIndexOf gives
                ' -1, so the whole URL is kept after the debug message.
                If Not lMime.URL.LastIndexOf("/") > -1 Then
                    com.sap.bi.et.common.appl.Log.Debug.Fail("only suffix? Check it !", "")
                End If
                returnFile.Url = lMime.URL.Substring(lMime.URL.LastIndexOf("/") + 1)
                ' FullPath is the URL exactly as the server returned it, and it becomes the key in
                ' BExMimeFileList.
                returnFile.FullPath = lMime.URL

                ' images laden
                If (lMime.LENGTH > 0) Then
                    ' ok länge bekannt  nur eigene daten weiterreichen ...
                    Dim allBytes As Byte() = New Byte(returnFile.Length - 1) {}
                    ' allBytes is sized from the LENGTH field, and byteToWrite is the next free
                    ' offset in it.
                    Dim byteToWrite As Integer = 0

                    For Each lData In lTMimeData
                        If lData.LOIO = returnFile.Loio Then
                            ' Chunks arrive as 255-byte rows. Full rows are copied while at least
                            ' 255 bytes of room remain, and the last row copies only the rest. For
                            ' example, Length 600 copies rows at offsets 0 and 255, then 90 bytes
                            ' at offset 510. Rows of other images before these are passed over, and
                            ' reading stops at the first row whose LOIO differs after them.
                            If byteToWrite <= returnFile.Length - 255 Then
                                lData.DATA.CopyTo(allBytes, byteToWrite)
                                byteToWrite += 255
                            Else
                                System.Array.Copy(lData.DATA, 0, allBytes, byteToWrite, returnFile.Length - byteToWrite)
                            End If
                        ElseIf byteToWrite > 0 Then
                            Exit For
                        End If
                    Next

                    ' Decoding throws when the collected bytes are not a valid image. That
                    ' exception leaves this method and ends in outException in GetBExMimeFile, or
                    ' in the one-by-one retry in GetBexMimeFiles. The MemoryStream stays open, as
                    ' a Bitmap read from a stream needs that stream for its lifetime.
                    returnFile.Image = New Bitmap(New System.IO.MemoryStream(allBytes))
                    ' CurrentWidth and CurrentHeight take the decoded size, not a server field.
                    returnFile.CurrentWidth = returnFile.Image.Width
                    returnFile.CurrentHeight = returnFile.Image.Height
                End If

            Else
                Return Nothing
            End If
            Return returnFile
        End Function

#End Region ' "export"

    End Class
End Namespace
