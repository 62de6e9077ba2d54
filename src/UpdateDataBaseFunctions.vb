' Turns caller data (comma or pipe delimited strings, ArrayLists, member arrays, the shared event
' record) into a small attribute-only XML document held in a StringBuilder, and then sends that
' one document to a single destination. When GALVOVIOVariables.bLocalVersion is set, the document
' is parsed again and each element becomes a SQL UPDATE passed to UpdateLocally, with SqlText and
' SqlValue quoting the values. Otherwise the document is posted to GALVOVIOVariables.sWebsitePath
' plus a per-function .asp path. Only SavePools and UpdateEventData check
' GALVOVIOVariables.bIsConnected first, and only UpdateEventData also validates the shared event
' record, packs and unpacks the saved roster globals, and refreshes the status strip on frmMain.
' Every upload function catches WebException alone, so parse, index and conversion errors reach
' the caller.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Windows
Imports System.Net
Imports System.Globalization
''' <summary>
''' Each Update function builds one XML document from its input. It then either applies the document
''' to the local database through UpdateLocally, when GALVOVIOVariables.bLocalVersion is True, or posts
''' it to the website as form field data with a digest in field more. The local path reads its
''' values back out of the same XML, so both destinations see the same trimmed and reformatted
''' values.
''' </summary>
Module UpdateDataBaseFunctions

    ''' <summary>
    ''' Splits sPD on commas and stores each trimmed piece as a positional attribute on one course
    ''' element. The local branch updates Courses.CourseName from the second piece for the row whose
    ''' ID is the first piece. The result is True when the local statement has been issued or the
    ''' post got a response, and False after a WebException.
    ''' </summary>
    Public Function UpdateCourseData(ByVal sPD As String) As Boolean
        Dim bReturn = False

        Dim requestName = "/UpdateCourse.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            ' Microsoft.VisualBasic Split returns one empty string for an empty input, so an empty
            ' sPD still produces an a0 attribute with an empty value rather than an empty array.
            Dim sSplit As String() = Split(sPD, ",")

            sendWriter.WriteStartElement("Courses")
            sendWriter.WriteStartElement("course")

            Dim iPtr = 0
            ' Attribute names follow the index, so "7, Pine Hills" becomes a0="7" and a1="Pine
            ' Hills" after Trim. The loop reads sSplit(iPtr) instead of val, which gives the same
            ' piece because both advance together.
            For Each val As String In sSplit
                sendWriter.WriteAttributeString("a" & iPtr, Trim(sSplit(iPtr)))
                iPtr += 1
            Next
            sendWriter.WriteEndElement()
            sendWriter.WriteEndElement()

            ' XmlWriter buffers its output, and Close flushes the closing tags into sendBuilder.
            ' Reading sendBuilder before this call can give an incomplete document that LoadXml
            ' rejects and that would also be hashed and posted incomplete.
            sendWriter.Close()

            ' The local branch never contacts the website. It returns True once every statement
            ' has been handed to UpdateLocally, and the outcome of UpdateLocally is not examined
            ' here.
            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("course")
                ' XmlNodeList enumerates as Object, so element is late bound and getAttribute is
                ' resolved at run time. XmlElement.GetAttribute returns an empty string for a
                ' missing attribute, so an input with only one piece writes CourseName = '' rather
                ' than failing.
                For Each element In oNodeList
                    ' SqlValue leaves a numeric ID unquoted, so "7" gives WHERE ID = 7. A
                    ' non-numeric first piece such as "x" becomes WHERE ID = 'x'.
                    UpdateLocally("UPDATE Courses SET CourseName = '" & SqlText(element.getAttribute("a1")) & "' WHERE ID = " & SqlValue(element.getAttribute("a0")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            ' The digest is computed over the raw XML text with a fixed string appended. It is
            ' taken before the URL escaping and the apostrophe replacement below, so it covers the
            ' document exactly as sendBuilder holds it.
            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)


            r.Method = "POST"

            ' EscapeDataString percent-encodes characters that would otherwise split the form
            ' body, such as & and =, so the whole document arrives as the single field data. For
            ' example, the opening tag <Courses> is sent as %3CCourses%3E.
            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            ' The apostrophe replacement runs over the whole assembled body, after the digest was
            ' taken. Any apostrophe still present at this point reaches the server as a backtick.
            sess = sess.Replace("'", "`")
            ' After EscapeDataString the body contains only ASCII characters, because non-ASCII
            ' characters are percent-encoded, so ASCIIEncoding does not lose any characters here.
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            ' ContentLength must equal the number of bytes written to the request stream below,
            ' which is why it is taken from the encoded array and not from the string.
            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            ' Success means only that GetResponse returned without throwing. The response body is
            ' opened and closed without being read, so nothing the page returns affects the
            ' result.
            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            ' Only WebException is caught. When the server sent an error response, its body is
            ' read and the response is closed so the connection is released. Any other exception,
            ' for example an XmlException from LoadXml, passes to the caller.
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            ' After the message box and the log entry, control falls through to return bReturn,
            ' which is still False.
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Each myList entry is a comma-separated string whose first three fields are written as
    ''' membernumber, hdcp and USGA on one handicap element. Locally each element updates SlopeIndex
    ''' and USGA on the PersonalData row with that member number, with all three values quoted as
    ''' text.
    ''' </summary>
    Function UpdateHandicaps(ByVal myList As ArrayList) As Boolean

        Dim bReturn = False

        Dim requestName = "/UpdateHandicaps.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("handicaps")

            For iTot = 0 To myList.Count - 1
                ' An entry with fewer than three fields raises IndexOutOfRangeException. That is
                ' not a WebException, so it leaves the function without the message box.
                Dim sSplit = Split(myList(iTot), ",")
                sendWriter.WriteStartElement("handicap")
                sendWriter.WriteAttributeString("membernumber", sSplit(0))
                ' Val reads the leading number and ignores the rest, so "12.3" gives 12.3, "12.3x"
                ' gives 12.3, and "" or "abc" gives 0. The Double is then converted back to a
                ' string for the attribute.
                sendWriter.WriteAttributeString("hdcp", Val(sSplit(1)))
                sendWriter.WriteAttributeString("USGA", Val(sSplit(2)))
                sendWriter.WriteEndElement()
            Next

            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("handicap")
                For Each element In oNodeList
                    ' The numeric handicap values are written with SqlText, so they are always
                    ' quoted, for example SlopeIndex = '12.3', unlike the SqlValue columns
                    ' elsewhere in this module.
                    UpdateLocally("UPDATE PersonalData Set SlopeIndex = '" & SqlText(element.getAttribute("hdcp")) & "', USGA = '" & SqlText(element.getAttribute("USGA")) & "' WHERE MemberNumber = '" & SqlText(element.getAttribute("membernumber")) & "'")
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Handicaps", False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Builds one child element per myList entry. The entry's index becomes membernumber and Val of
    ''' the entry becomes acr. For the list {"5.2", "x"}, this gives membernumber 0 with acr 5.2 and
    ''' membernumber 1 with acr 0. Locally each child updates ACRs.ACR where MemberNumber matches
    ''' that index as text.
    ''' </summary>
    Function UpdateACRs(ByVal myList As ArrayList) As Boolean

        Dim bReturn = False

        Dim requestName = "/UpdateACRs.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("acrs")

            For iTot = 0 To myList.Count - 1
                ' Each child element is named acrs, the same name as the root element, so the
                ' lookup below has to exclude the root.
                sendWriter.WriteStartElement("acrs")
                sendWriter.WriteAttributeString("membernumber", iTot)
                sendWriter.WriteAttributeString("acr", Val(myList(iTot)))
                sendWriter.WriteEndElement()
            Next

            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                ' XmlElement.GetElementsByTagName searches only the descendants of
                ' DocumentElement, so the root acrs element is not matched.
                ' XmlDocument.GetElementsByTagName would include the root and issue one extra
                ' UPDATE with empty attribute values.
                Dim oNodeList As XmlNodeList = oDoc.DocumentElement.GetElementsByTagName("acrs")
                For Each element In oNodeList
                    UpdateLocally("UPDATE ACRs Set ACR = '" & SqlText(element.getAttribute("acr")) & "' WHERE MemberNumber = '" & SqlText(element.getAttribute("membernumber")) & "'")
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload ACRs", False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Writes membernumber, playingstatus and tee for the first iSize entries of Members. Locally
    ''' only PlayingStatus is updated for each member number, so tee reaches only the website.
    ''' </summary>
    Function UpdatePlayingStatus(ByVal Members() As GALVOVIOVariables.Member, ByVal iSize As Integer) As Boolean

        Dim bReturn = False

        Dim requestName = "/UpdatePlaying.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("members")

            ' With iSize 0 the document is an empty members element, so the local branch issues no
            ' statement while the web branch still posts. An iSize larger than the array raises
            ' IndexOutOfRangeException, which is not caught here.
            For i = 0 To iSize - 1
                sendWriter.WriteStartElement("member")
                sendWriter.WriteAttributeString("membernumber", Members(i).membernumber)
                sendWriter.WriteAttributeString("playingstatus", Members(i).playingstatus)
                sendWriter.WriteAttributeString("tee", Members(i).tee)
                sendWriter.WriteEndElement()
            Next

            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("member")
                For Each element In oNodeList
                    UpdateLocally("UPDATE PersonalData SET PlayingStatus = '" & SqlText(element.getAttribute("playingstatus")) & "' WHERE MemberNumber = '" & SqlText(element.getAttribute("membernumber")) & "'")
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function
    ''' <summary>
    ''' Expects one pipe-delimited record in sPD. The field count chooses the layout: 30 fields
    ''' without acr, or 31 with acr as the last field. The trimmed fields become short attribute
    ''' names on a single pd element.
    ''' </summary>
    Function UpdatePersonalData(ByVal sPD As String) As Boolean

        Dim bReturn = False

        Dim requestName = "/UpdatePersonalData.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("PersonalData")

            ' Because the record is split on "|", a field value cannot contain a pipe. A count
            ' other than 30 or 31 writes no pd element at all.
            Dim sSplit = Split(sPD, "|")
            'In a new line with 30 items in it acr not part of the list
            'with the acr it has 31 items
            If (sSplit.Length = 30) Then
                sendWriter.WriteStartElement("pd")
                sendWriter.WriteAttributeString("mn", Trim(sSplit(0)))
                sendWriter.WriteAttributeString("fn", Trim(sSplit(1)))
                sendWriter.WriteAttributeString("ln", Trim(sSplit(2)))
                sendWriter.WriteAttributeString("pw", Trim(sSplit(3)))
                sendWriter.WriteAttributeString("cl", Trim(sSplit(4)))
                sendWriter.WriteAttributeString("ps", Trim(sSplit(5)))
                sendWriter.WriteAttributeString("sa", Trim(sSplit(6)))
                sendWriter.WriteAttributeString("a2", Trim(sSplit(7)))
                sendWriter.WriteAttributeString("cy", Trim(sSplit(8)))
                sendWriter.WriteAttributeString("st", Trim(sSplit(9)))
                sendWriter.WriteAttributeString("zp", Trim(sSplit(10)))
                sendWriter.WriteAttributeString("hp", Trim(sSplit(11)))
                sendWriter.WriteAttributeString("wp", Trim(sSplit(12)))
                sendWriter.WriteAttributeString("cp", Trim(sSplit(13)))
                sendWriter.WriteAttributeString("fx", Trim(sSplit(14)))
                sendWriter.WriteAttributeString("e1", Trim(sSplit(15)))
                sendWriter.WriteAttributeString("e2", Trim(sSplit(16)))
                sendWriter.WriteAttributeString("wn", Trim(sSplit(17)))
                sendWriter.WriteAttributeString("ss", Trim(sSplit(18)))
                sendWriter.WriteAttributeString("si", Trim(sSplit(19)))
                sendWriter.WriteAttributeString("bs", Trim(sSplit(20)))
                ' In the 30-field form an empty birth date gets the same fallback as the 31-field
                ' form. Any other value must parse, or Convert.ToDateTime throws a FormatException,
                ' which is not caught. Parsing follows the current culture, and the result is
                ' always sent as yyyy-MM-dd.
                If sSplit(21) = "" Then sSplit(21) = "1/1/1900"
                sendWriter.WriteAttributeString("bd", Convert.ToDateTime(Trim(sSplit(21))).ToString("yyyy-MM-dd"))
                sendWriter.WriteAttributeString("sz", Trim(sSplit(22)))
                sendWriter.WriteAttributeString("te", Trim(sSplit(23)))
                sendWriter.WriteAttributeString("gn", Trim(sSplit(24)))
                sendWriter.WriteAttributeString("gh", Trim(sSplit(25)))
                sendWriter.WriteAttributeString("eh", Trim(sSplit(26)))
                sendWriter.WriteAttributeString("id", Trim(sSplit(27)))
                sendWriter.WriteAttributeString("sq", Trim(sSplit(28)))
                sendWriter.WriteAttributeString("qa", Trim(sSplit(29)))
                sendWriter.WriteEndElement()
            ElseIf (sSplit.Length = 31) Then
                sendWriter.WriteStartElement("pd")
                sendWriter.WriteAttributeString("mn", Trim(sSplit(0)))
                sendWriter.WriteAttributeString("fn", Trim(sSplit(1)))
                sendWriter.WriteAttributeString("ln", Trim(sSplit(2)))
                sendWriter.WriteAttributeString("pw", Trim(sSplit(3)))
                sendWriter.WriteAttributeString("cl", Trim(sSplit(4)))
                sendWriter.WriteAttributeString("ps", Trim(sSplit(5)))
                sendWriter.WriteAttributeString("sa", Trim(sSplit(6)))
                sendWriter.WriteAttributeString("a2", Trim(sSplit(7)))
                sendWriter.WriteAttributeString("cy", Trim(sSplit(8)))
                sendWriter.WriteAttributeString("st", Trim(sSplit(9)))
                sendWriter.WriteAttributeString("zp", Trim(sSplit(10)))
                sendWriter.WriteAttributeString("hp", Trim(sSplit(11)))
                sendWriter.WriteAttributeString("wp", Trim(sSplit(12)))
                sendWriter.WriteAttributeString("cp", Trim(sSplit(13)))
                sendWriter.WriteAttributeString("fx", Trim(sSplit(14)))
                sendWriter.WriteAttributeString("e1", Trim(sSplit(15)))
                sendWriter.WriteAttributeString("e2", Trim(sSplit(16)))
                sendWriter.WriteAttributeString("wn", Trim(sSplit(17)))
                sendWriter.WriteAttributeString("ss", Trim(sSplit(18)))
                sendWriter.WriteAttributeString("si", Trim(sSplit(19)))
                sendWriter.WriteAttributeString("bs", Trim(sSplit(20)))

                ' Both arms format the date the same way; the else arm first substitutes the same
                ' fallback as the 30-field branch. A non-empty value that does not parse under the
                ' current culture throws FormatException, which is not caught.
                If sSplit(21) <> "" Then
                    sendWriter.WriteAttributeString("bd", Convert.ToDateTime(Trim(sSplit(21))).ToString("yyyy-MM-dd"))
                Else
                    sSplit(21) = "1/1/1900"
                    sendWriter.WriteAttributeString("bd", Convert.ToDateTime(Trim(sSplit(21))).ToString("yyyy-MM-dd"))
                End If

                sendWriter.WriteAttributeString("sz", Trim(sSplit(22)))
                sendWriter.WriteAttributeString("te", Trim(sSplit(23)))
                sendWriter.WriteAttributeString("gn", Trim(sSplit(24)))
                sendWriter.WriteAttributeString("gh", Trim(sSplit(25)))
                sendWriter.WriteAttributeString("eh", Trim(sSplit(26)))
                sendWriter.WriteAttributeString("id", Trim(sSplit(27)))
                sendWriter.WriteAttributeString("sq", Trim(sSplit(28)))
                sendWriter.WriteAttributeString("qa", Trim(sSplit(29)))
                ' An empty acr is sent as "0.0" rather than as an empty attribute.
                If sSplit(30) = "" Then sSplit(30) = "0.0"
                sendWriter.WriteAttributeString("acr", Trim(sSplit(30)))
                sendWriter.WriteEndElement()
            End If
            ' The root is closed whatever the field count was. For an unmatched count the document
            ' is just an empty PersonalData element, so the local loop finds no pd and issues
            ' nothing, while the web branch still posts it and returns True.
            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("pd")
                For Each element In oNodeList
                    ' The update identifies the row by id and does not write mn, pw, sq, qa or
                    ' acr, so those values reach only the website. Status, SlopeIndex, GHINNumber,
                    ' PersonalHandicap, GHINHandicap and Clearance go through SqlValue and are
                    ' unquoted when numeric or Boolean. Every other column is quoted, including
                    ' DateOfBirth, which holds the yyyy-MM-dd text.
                    UpdateLocally("UPDATE PersonalData SET FirstName = '" & SqlText(element.getAttribute("fn")) &
                                  "', LastName = '" & SqlText(element.getAttribute("ln")) &
                                  "', PlayingStatus = '" & SqlText(element.getAttribute("ps")) &
                                  "', StreetAddress = '" & SqlText(element.getAttribute("sa")) &
                                  "', Address2 = '" & SqlText(element.getAttribute("a2")) &
                                  "', City = '" & SqlText(element.getAttribute("cy")) &
                                  "', State = '" & SqlText(element.getAttribute("st")) &
                                  "', Zip = '" & SqlText(element.getAttribute("zp")) &
                                  "', HomePhone = '" & SqlText(element.getAttribute("hp")) &
                                  "', WorkPhone = '" & SqlText(element.getAttribute("wp")) &
                                  "', CellPhone = '" & SqlText(element.getAttribute("cp")) &
                                  "', Fax = '" & SqlText(element.getAttribute("fx")) &
                                  "', eMail1 = '" & SqlText(element.getAttribute("e1")) &
                                  "', eMail2 = '" & SqlText(element.getAttribute("e2")) &
                                  "', Spouse = '" & SqlText(element.getAttribute("wn")) &
                                  "', Status = " & SqlValue(element.getAttribute("ss")) &
                                  ", SlopeIndex = " & SqlValue(element.getAttribute("si")) &
                                  ", BirdieStatus = '" & SqlText(element.getAttribute("bs")) &
                                  "', DateOfBirth = '" & SqlText(element.getAttribute("bd")) &
                                  "', Tee = '" & SqlText(element.getAttribute("te")) &
                                  "', GHINNumber = " & SqlValue(element.getAttribute("gn")) &
                                  ", PersonalHandicap = " & SqlValue(element.getAttribute("eh")) &
                                  ", GHINHandicap = " & SqlValue(element.getAttribute("gh")) &
                                  ", ShirtSize = '" & SqlText(element.getAttribute("sz")) &
                                  "', Clearance = " & SqlValue(element.getAttribute("cl")) &
                                  " WHERE ID = " & SqlValue(element.getAttribute("id")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function
    ''' <summary>
    ''' Takes one comma-separated record of eleven fields (id, member, event and result data) and
    ''' writes them to a pd element under a PersonalData root. The local statement is the same
    ''' TournamentData update that UpdateEventRecord issues, and only the delimiter, the element
    ''' names and the endpoint differ.
    ''' </summary>
    Function UpdateMatchPlayRecord(sPD As String) As Boolean

        Dim bReturn = False

        Dim requestName = "/UpdateMatchPlayRecord.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("PersonalData")

            ' Fields are split on commas, so no value can contain a comma. A record with fewer
            ' than eleven fields raises IndexOutOfRangeException before any XML is sent.
            Dim sSplit = Split(sPD, ",")
            sendWriter.WriteStartElement("pd")
            sendWriter.WriteAttributeString("id", Trim(sSplit(0)))
            sendWriter.WriteAttributeString("mn", Trim(sSplit(1)))
            sendWriter.WriteAttributeString("ev", Trim(sSplit(2)))
            sendWriter.WriteAttributeString("ed", Trim(sSplit(3)))
            sendWriter.WriteAttributeString("rs", Trim(sSplit(4)))
            sendWriter.WriteAttributeString("pt", Trim(sSplit(5)))
            sendWriter.WriteAttributeString("ft", Trim(sSplit(6)))
            sendWriter.WriteAttributeString("o1", Trim(sSplit(7)))
            sendWriter.WriteAttributeString("o2", Trim(sSplit(8)))
            sendWriter.WriteAttributeString("er", Trim(sSplit(9)))
            sendWriter.WriteAttributeString("rr", Trim(sSplit(10)))
            sendWriter.WriteEndElement()

            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("pd")
                For Each element In oNodeList
                    UpdateLocally("UPDATE TournamentData SET Member = '" & SqlText(element.getAttribute("mn")) &
                                  "', Event = '" & SqlText(element.getAttribute("ev")) &
                                  "', EventYear = '" & SqlText(element.getAttribute("ed")) &
                                  "', Score = '" & SqlText(element.getAttribute("rs")) &
                                  "', Partner = '" & SqlText(element.getAttribute("pt")) &
                                  "', Format = '" & SqlText(element.getAttribute("ft")) &
                                  "', Opponent1 = '" & SqlText(element.getAttribute("o1")) &
                                  "', Opponent2 = '" & SqlText(element.getAttribute("o2")) &
                                  "', EventResult = '" & SqlText(element.getAttribute("er")) &
                                  "', RoundResult = '" & SqlText(element.getAttribute("rr")) &
                                  "' WHERE ID = " & SqlValue(element.getAttribute("id")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function
    ''' <summary>
    ''' Uses the same positional a0, a1… layout as UpdateCourseData, on a tee element. Locally, a1
    ''' and a2 update CourseRating and SlopeRating, and a3 updates Tee, on the TeesToCourses row
    ''' whose ID is a0.
    ''' </summary>
    Public Function UpdateTeeData(ByVal sPD As String) As Boolean
        Dim bReturn = False

        Dim requestName = "/UpdateTee.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            Dim sSplit As String() = Split(sPD, ",")

            sendWriter.WriteStartElement("Tees")
            sendWriter.WriteStartElement("tee")

            Dim iPtr = 0
            For Each val As String In sSplit
                sendWriter.WriteAttributeString("a" & iPtr, Trim(sSplit(iPtr)))
                iPtr += 1
            Next
            sendWriter.WriteEndElement()
            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("tee")
                For Each element In oNodeList
                    ' The two ratings go through SqlValue, so "71.2" is written unquoted while a
                    ' non-numeric rating is quoted. Tee is always quoted text.
                    UpdateLocally("UPDATE TeesToCourses SET CourseRating = " & SqlValue(element.getAttribute("a1")) &
                                  ", SlopeRating = " & SqlValue(element.getAttribute("a2")) &
                                  ", Tee = '" & SqlText(element.getAttribute("a3")) &
                                  "' WHERE ID = " & SqlValue(element.getAttribute("a0")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Same positional layout as UpdateTeeData, but the local statement writes a1 and a2 as quoted
    ''' text into the yardages and handicaps columns. Because the input is split on commas, each of
    ''' those values is a single comma-free piece. Any pieces after a2 are still sent to the website
    ''' but are ignored locally.
    ''' </summary>
    Public Function UpdateTeeCardData(ByVal sPD As String) As Boolean
        Dim bReturn = False

        Dim requestName = "/UpdateTeeCardData.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            Dim sSplit As String() = Split(sPD, ",")

            sendWriter.WriteStartElement("Tees")
            sendWriter.WriteStartElement("tee")

            Dim iPtr = 0
            For Each val As String In sSplit
                sendWriter.WriteAttributeString("a" & iPtr, Trim(sSplit(iPtr)))
                iPtr += 1
            Next
            sendWriter.WriteEndElement()
            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("tee")
                For Each element In oNodeList
                    UpdateLocally("UPDATE TeesToCourses SET yardages = '" & SqlText(element.getAttribute("a1")) & "', handicaps = '" & SqlText(element.getAttribute("a2")) & "' WHERE ID = " & SqlValue(element.getAttribute("a0")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Runs in this order: read the last event date from the site, pack the saved roster globals
    ''' into LastRoster, repair invalid fields of myEventData, upload or apply the record when
    ''' connected, refresh the status strip, report any repairs, and finally unpack LastRoster back
    ''' into the globals. Returns True only when bIsConnected is set and the local or web branch
    ''' completed.
    ''' </summary>
    Function UpdateEventData() As Boolean

        Dim myList As New ArrayList

        ' myList(0) is read further down as the last event date reported by the site.
        LoadArrayFromPage("/GetLastDate.asp?", myList, False)

        ' LastDate starts as today. The short date string is converted back to a Date, so it
        ' carries no time of day.
        Dim LastDate As Date = Today.ToShortDateString

        ' Commas in these two globals are swapped for "^^D^^" while they travel inside LastRoster.
        ' The swap is reversed at the end of the function, so callers see commas again.
        GALVOVIOVariables.sSavedScoreCards = GALVOVIOVariables.sSavedScoreCards.Replace(",", "^^D^^")
        GALVOVIOVariables.sSavedLastGame = GALVOVIOVariables.sSavedLastGame.Replace(",", "^^D^^")

        'Need to add sSavedScoreCards and sSavedLastGame to last roster
        Dim sLastRoster() As String = Split(GALVOVIOVariables.myEventData.LastRoster, "^SERERATOR^")

        ' Packs the saved globals behind the roster text as six separator-joined parts: roster,
        ' order, score cards, posting data, pool data and last game. If LastRoster already held
        ' more than one part, only part 0 is kept before re-appending, so values packed earlier
        ' are replaced instead of accumulating.
        If sLastRoster.Length = 1 Then
            GALVOVIOVariables.myEventData.LastRoster = GALVOVIOVariables.myEventData.LastRoster & "^SERERATOR^" & GALVOVIOVariables.sSavedOrder & "^SERERATOR^" & GALVOVIOVariables.sSavedScoreCards & "^SERERATOR^" & GALVOVIOVariables.sSavedPostingData & "^SERERATOR^" & GALVOVIOVariables.sSavedPoolData & "^SERERATOR^" & GALVOVIOVariables.sSavedLastGame
        ElseIf sLastRoster.Length > 1 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster(0)
            GALVOVIOVariables.myEventData.LastRoster = GALVOVIOVariables.myEventData.LastRoster & "^SERERATOR^" & GALVOVIOVariables.sSavedOrder & "^SERERATOR^" & GALVOVIOVariables.sSavedScoreCards & "^SERERATOR^" & GALVOVIOVariables.sSavedPostingData & "^SERERATOR^" & GALVOVIOVariables.sSavedPoolData & "^SERERATOR^" & GALVOVIOVariables.sSavedLastGame
        End If

        ' A valid date from the site replaces today as LastDate. The value is then copied into
        ' myEventData whenever the two differ.
        If IsDate(myList(0)) Then LastDate = myList(0)

        Dim sError As String = ""

        If LastDate <> GALVOVIOVariables.myEventData.LastDate Then
            GALVOVIOVariables.myEventData.LastDate = LastDate
        End If

        ' Each check below replaces a value that fails validation with a fixed fallback and adds a
        ' sentence to sError, which is shown and mailed after the upload.
        If Not IsDate(GALVOVIOVariables.myEventData.LastDate) Then
            GALVOVIOVariables.myEventData.LastDate = "1111/1/1"
            sError = sError + "Previous Event Date is Bad and was set to  " + CType(GALVOVIOVariables.myEventData.LastDate, String) + " "
        End If

        ' A bad NextDate becomes seven days after LastDate, which is the site's date or, failing
        ' that, today.
        If Not IsDate(GALVOVIOVariables.myEventData.NextDate) Then
            GALVOVIOVariables.myEventData.NextDate = LastDate.AddDays(7).ToShortDateString()
            sError = "Next Event Date is Bad and was set to " & GALVOVIOVariables.myEventData.NextDate & ", 1 week after the last event date. "
        End If

        If Not IsDate(GALVOVIOVariables.myEventData.Fiscal) Then
            GALVOVIOVariables.myEventData.Fiscal = "1111/1/1"
            sError = sError & "Fiscal Date is Bad and was set to " & GALVOVIOVariables.myEventData.Fiscal & " "
        End If

        ' A blank league name is replaced with the value GetIniSetting returns for the
        ' CurrentLeague section in the base ini file.
        If Trim(GALVOVIOVariables.myEventData.LeagueName) = "" Then
            GALVOVIOVariables.myEventData.LeagueName = GetIniSetting("No String", GALVOVIOVariables.sBaseIniFileName, "CurrentLeague", "Name")
            sError = sError & "League Name is Bad and was set to " & GALVOVIOVariables.myEventData.LeagueName & " "
        End If

        If Not IsDate(GALVOVIOVariables.myEventData.FirstTime) Then
            GALVOVIOVariables.myEventData.FirstTime = CType("1:11:11 PM", String)
            sError = sError & "First Tee Time is Bad and was set to " & GALVOVIOVariables.myEventData.FirstTime & " "
        End If

        ' Course numbers that CheckCourseNumber rejects are reset to course 1, both for the last
        ' event and for the next event.
        If CheckCourseNumber(GALVOVIOVariables.myEventData.LastCourseNum) = False Then
            GALVOVIOVariables.myEventData.LastCourseNum = 1
            sError = sError & "Last Course Number is Bad and was set to 1. "
        End If
        If CheckCourseNumber(GALVOVIOVariables.myEventData.NextCourseNum) = False Then
            GALVOVIOVariables.myEventData.NextCourseNum = 1
            sError = sError & "Next Course Number is Bad and was set to 1. "
        End If


        Dim bReturn = False

        Dim requestName = "/UpdateEventData.asp?"

        ' When not connected, the upload and the status strip refresh are skipped and the function
        ' returns False. The validation above and the roster unpacking below still run.
        If GALVOVIOVariables.bIsConnected Then
            Try

                Dim sendSettings = New XmlWriterSettings()
                sendSettings.OmitXmlDeclaration = True
                Dim sendBuilder = New StringBuilder()
                Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

                sendWriter.WriteStartElement("myevents")
                sendWriter.WriteStartElement("nextevent")
                sendWriter.WriteAttributeString("nexteventdate", Convert.ToDateTime(GALVOVIOVariables.myEventData.NextDate).ToString("yyyy-MM-dd"))
                sendWriter.WriteAttributeString("lasteventdate", Convert.ToDateTime(GALVOVIOVariables.myEventData.LastDate).ToString("yyyy-MM-dd"))
                sendWriter.WriteAttributeString("lasteventcourse", GALVOVIOVariables.myEventData.LastCourseNum)
                sendWriter.WriteAttributeString("nexteventcourse", GALVOVIOVariables.myEventData.NextCourseNum)
                sendWriter.WriteAttributeString("times", GALVOVIOVariables.myEventData.Times)
                sendWriter.WriteAttributeString("note", GALVOVIOVariables.myEventData.Notes)
                sendWriter.WriteAttributeString("firstteetime", GALVOVIOVariables.myEventData.FirstTime)
                sendWriter.WriteAttributeString("fiscaldate", Convert.ToDateTime(GALVOVIOVariables.myEventData.Fiscal).ToString("yyyy-MM-dd"))
                sendWriter.WriteAttributeString("pot", GALVOVIOVariables.myEventData.Pot)
                sendWriter.WriteAttributeString("leaguename", GALVOVIOVariables.myEventData.LeagueName)
                ' Val turns an empty or non-numeric TeeTimeFrequency into 0, so freq is always a
                ' number.
                sendWriter.WriteAttributeString("freq", Val(GALVOVIOVariables.myEventData.TeeTimeFrequency))
                sendWriter.WriteAttributeString("usepersonal", GALVOVIOVariables.myEventData.UsePersonalHdcp)
                sendWriter.WriteAttributeString("TeeSheetHeader", GALVOVIOVariables.myEventData.TeeSheetHeader)
                sendWriter.WriteAttributeString("TeeSheetPlayer", GALVOVIOVariables.myEventData.TeeSheetPlayer)
                sendWriter.WriteAttributeString("TeeSheetNote", GALVOVIOVariables.myEventData.TeeSheetNote)
                sendWriter.WriteAttributeString("LeagueType", GALVOVIOVariables.myEventData.LeagueType)
                sendWriter.WriteAttributeString("UseableScores", GALVOVIOVariables.myEventData.UseableScores)
                sendWriter.WriteAttributeString("MaxScores", GALVOVIOVariables.myEventData.MaxScores)
                sendWriter.WriteAttributeString("NineHoleLeague", GALVOVIOVariables.myEventData.NineHoleLeague)
                sendWriter.WriteAttributeString("DataIsSaved", GALVOVIOVariables.myEventData.DataIsSaved)
                sendWriter.WriteAttributeString("NextAction", GALVOVIOVariables.myEventData.NextAction)
                sendWriter.WriteAttributeString("MaxHdcp", GALVOVIOVariables.myEventData.MaxHdcp)
                sendWriter.WriteAttributeString("LastRoster", GALVOVIOVariables.myEventData.LastRoster)
                sendWriter.WriteAttributeString("RosterStatus", GALVOVIOVariables.myEventData.RosterStatus)
                sendWriter.WriteAttributeString("AllRandom", GALVOVIOVariables.myEventData.AllRandom)
                sendWriter.WriteAttributeString("PrintBirdieGrid", GALVOVIOVariables.myEventData.PrintBirdieGrid)
                sendWriter.WriteAttributeString("UseFutureEvents", GALVOVIOVariables.myEventData.UseFutureEvents)

                sendWriter.WriteEndElement()
                sendWriter.WriteEndElement()

                sendWriter.Close()

                ' Locally the one nextevent element drives two statements, EventData and
                ' LeagueInfo, both at row ID 1. LastRoster, RosterStatus, AllRandom and
                ' PrintBirdieGrid are not written by either statement and reach only the website.
                ' bReturn is set instead of returning, so the status strip below refreshes in both
                ' branches.
                If (GALVOVIOVariables.bLocalVersion = True) Then
                    Dim oDoc = New XmlDocument()
                    oDoc.LoadXml(sendBuilder.ToString())
                    Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("nextevent")
                    For Each element In oNodeList
                        UpdateLocally("UPDATE EventData Set NextEventDate = '" & SqlText(element.getAttribute("nexteventdate")) &
                                      "', LeagueName = '" & SqlText(element.getAttribute("leaguename")) &
                                      "', LastEventDate = '" & SqlText(element.getAttribute("lasteventdate")) &
                                        "', LastEventCourse = " & SqlValue(element.getAttribute("lasteventcourse")) &
                                        ", NextEventCourse = " & SqlValue(element.getAttribute("nexteventcourse")) &
                                        ", FirstTeeTime = '" & SqlText(element.getAttribute("firstteetime")) &
                                        "', Notes = '" & SqlText(element.getAttribute("note")) &
                                        "', Pot = " & SqlValue(element.getAttribute("pot")) &
                                        ", FiscalDate = '" & SqlText(element.getAttribute("fiscaldate")) &
                                        "', NumberOfTeeTimes = " & SqlValue(element.getAttribute("times")) &
                                        ", TeeTimeFrequency = " & SqlValue(element.getAttribute("freq")) &
                                        ", UsePersonalHdcp = " & SqlValue(element.getAttribute("usepersonal")) &
                                      " WHERE ID = 1")

                        UpdateLocally("UPDATE LeagueInfo Set TeeSheetHeader = '" & SqlText(element.getAttribute("TeeSheetHeader")) &
                                        "', TeeSheetPlayer = '" & SqlText(element.getAttribute("TeeSheetPlayer")) &
                                        "', TeeSheetNote = '" & SqlText(element.getAttribute("TeeSheetNote")) &
                                        "', LeagueType = " & SqlValue(element.getAttribute("LeagueType")) &
                                        ", UseableScores = " & SqlValue(element.getAttribute("UseableScores")) &
                                        ", MaxScores = " & SqlValue(element.getAttribute("MaxScores")) &
                                        ", NineHoleLeague = " & SqlValue(element.getAttribute("NineHoleLeague")) &
                                        ", DataIsSaved = " & SqlValue(element.getAttribute("DataIsSaved")) &
                                        ", NextAction = '" & SqlText(element.getAttribute("NextAction")) &
                                        "', UseFutureEvents = " & SqlValue(element.getAttribute("UseFutureEvents")) &
                                        ", MaxHdcp = " & SqlValue(element.getAttribute("MaxHdcp")) &
                                       " WHERE ID = 1")

                    Next
                    bReturn = True
                Else
                    Dim sMD4 = ""

                    sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

                    Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

                    r.Method = "POST"

                    Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

                    sess = sess & "&more=" & sMD4

                    sess = sess.Replace("'", "`")
                    Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

                    r.ContentType = "application/x-www-form-urlencoded"

                    r.ContentLength = bytes.Length

                    Dim os = r.GetRequestStream()
                    os.Write(bytes, 0, bytes.Length)

                    os.Close()

                    Dim webStream = r.GetResponse().GetResponseStream()
                    Dim responseReader = New StreamReader(webStream)

                    responseReader.Close()

                    bReturn = True
                End If

                ' DoEvents processes pending window messages, so this label can repaint before the
                ' network lookups that follow.
                frmMain.ToolStripStatusLabel1.Text = GALVOVIOVariables.myEventData.NextCourseName & " - " & GALVOVIOVariables.myEventData.NextDate & " - " & GALVOVIOVariables.myEventData.FirstTime

                Application.DoEvents()

                frmMain.ToolStripStatusLabel2.Text = "Times " & GALVOVIOVariables.myEventData.Times

                Dim myTeeList As New ArrayList

                Dim sTee As String = "Tees - "

                ' GetTeeList fills myTeeList with comma-separated tee rows for the next course,
                ' and fields 1, 2 and 3 of each row are shown below.
                GetTeeList(myTeeList, GALVOVIOVariables.myEventData.NextCourseNum)

                If myTeeList.Count > 0 Then

                    ' The loop runs to Count - 2 and appends every tee except the last with a
                    ' trailing separator. The last tee is appended after the loop without one.
                    ' With three tees whose field 3 is Blue, White and Red, and VersaTab off, the
                    ' label becomes "Tees - B:W:R".
                    Dim parts2() As String, iLoop2 = myTeeList.Count - 2, ipt2 = 0

                    For ipt2 = 0 To iLoop2

                        parts2 = Split(myTeeList(ipt2), ",")

                        If GALVOVIOVariables.bUseVersaTab Then
                            ' CDbl requires a numeric field 2, which Format shows with one
                            ' decimal, so "71" appears as "71.0". A non-numeric value raises
                            ' InvalidCastException, which the WebException handler does not catch.
                            sTee += parts2(3) & " / " & Format(CDbl(parts2(2)), "0.0") & " / " & parts2(1) & " : "
                        Else
                            sTee += Microsoft.VisualBasic.Left(parts2(3), 1) & ":"
                        End If

                    Next

                    ' After the loop ipt2 equals Count - 1, the last row. With a single tee,
                    ' iLoop2 is -1, so the loop body never runs, ipt2 stays 0, and that one row is
                    ' shown with no separator.
                    parts2 = Split(myTeeList(ipt2), ",")

                    If GALVOVIOVariables.bUseVersaTab Then
                        sTee += parts2(3) & " / " & Format(CDbl(parts2(2)), "0.0") & " / " & parts2(1)
                    Else
                        sTee += Microsoft.VisualBasic.Left(parts2(3), 1)
                    End If

                    frmMain.ToolStripStatusLabel3.Text = sTee

                Else
                    frmMain.ToolStripStatusLabel3.Text = sTee & "None"
                End If

                frmMain.ToolStripStatusLabel5.Text = "Next - " & GALVOVIOVariables.myEventData.NextAction
                frmMain.StatusStrip1.Visible = True

                'Now update players
                myTeeList.Clear()

                ' NextDate defaults to today in yyyy-MM-dd form and is replaced in either branch
                ' below.
                Dim NextDate As String = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                Dim iCount = 0

                If GALVOVIOVariables.myEventData.UseFutureEvents Then

                    LoadArrayFromPage("/GetFutureScheduledEvents.asp?", myTeeList, False)

                    For iTot = 0 To myTeeList.Count - 1
                        Dim sParts() As String = Split(myTeeList(iTot), "|")
                        ' Both checks use the original split, so a 6-field line gains one trailing
                        ' pipe (7 fields) and a 7-field line also gains one (8 fields). A line
                        ' with fewer fields is not padded and must still have at least three
                        ' fields for the sParts(2) lookup.
                        If sParts.Length = 6 Then myTeeList(iTot) = myTeeList(iTot) & "|"
                        If sParts.Length = 7 Then myTeeList(iTot) = myTeeList(iTot) & "|"

                        sParts = Split(myTeeList(iTot), "|")

                        If IsDate(sParts(1)) Then
                            NextDate = Convert.ToDateTime(sParts(1)).ToString("yyyy-MM-dd")

                            ' Only a line whose ID matches myFutureEvent.ID and whose date equals
                            ' the next event date sets iCount. When several lines match, the last
                            ' one wins.
                            If GALVOVIOVariables.myFutureEvent.ID = sParts(0) And NextDate = Convert.ToDateTime(GALVOVIOVariables.myEventData.NextDate).ToString("yyyy-MM-dd") Then
                                Dim sParts2() As String = Split(sParts(2), "~")
                                ' Field 2 is a tilde-separated list, so "a~b~c" counts 3 players,
                                ' while "NoData" or an empty field counts 0.
                                If sParts2(0) = "NoData" Or sParts2(0) = "" Then
                                    iCount = 0
                                Else
                                    iCount = sParts2.Length
                                End If
                            End If
                        End If
                    Next
                Else
                    ' Without future events, the player count is whatever LoadArrayFromPage
                    ' returns for the playing status page.
                    iCount = LoadArrayFromPage("/GetPlayingStatus.asp?", myTeeList, False)
                    NextDate = Convert.ToDateTime(GALVOVIOVariables.myEventData.NextDate).ToString("yyyy-MM-dd")
                End If

                'Now, we need to add any guests

                Dim myGuests As New ArrayList

                ' Guests come either from the current future event's ID or from the round date of
                ' myFutureEvent, formatted as yyyy-MM-dd.
                If GALVOVIOVariables.myEventData.UseFutureEvents Then
                    LoadArrayFromPage("/GetGuestsByEventID.asp?eventid=" & GALVOVIOVariables.myFutureEvent.ID.ToString(), myGuests, False)
                Else
                    LoadArrayFromPage("/GetGuests.asp?rounddate=" & Convert.ToDateTime(GALVOVIOVariables.myFutureEvent.EventDate).ToString("yyyy-MM-dd"), myGuests, False)
                End If

                Dim iGuests = 0

                For iTot = 0 To myGuests.Count - 1
                    Dim sParts() As String = Split(myGuests(iTot), "|")
                    If GALVOVIOVariables.myEventData.UseFutureEvents Then
                        ' With future events, only guest lines whose field 8 equals the event ID
                        ' are counted; appending "" turns a Nothing field into an empty string
                        ' before Trim. A line with fewer than nine fields raises
                        ' IndexOutOfRangeException. Without future events every returned line
                        ' counts.
                        If Trim(sParts(8) & "") = GALVOVIOVariables.myFutureEvent.ID.ToString() Then
                            iGuests += 1
                        End If
                    Else
                        iGuests += 1
                    End If
                Next

                iCount = iCount + iGuests

                ' The label shows the members counted above plus the guests, for example 12
                ' members and 2 guests give "Players 14".
                frmMain.ToolStripStatusLabel4.Text = "Players " & iCount

            Catch e As WebException
                ' This handler covers the status lookups as well as the upload. If one of those
                ' lookups raises a WebException after the upload succeeded, the upload message is
                ' still shown, while bReturn is already True.
                If e.Response IsNot Nothing Then
                    Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                    Dim webTextOutput = responseReader.ReadToEnd()
                    ' You can view the webTextOutput to see the error message generated by your ASP page.
                    responseReader.Close()
                    e.Response.Close()
                End If
                MB("Unable to Upload Event and League Data", False, 0)
                Dim eLogger As New ErrorLogger
                eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
            End Try

        End If

        ' Runs whether or not the upload happened. The repair text is shown in a message box, then
        ' Process.Start opens the system's mailto handler with the same text escaped into the
        ' body.
        If sError <> "" Then
            Dim sError2 = sError & "The GALVOVIO tried to save your data, but found a bad value. An Email with this error will be created. Please send this error to us with a description of your recent actions so we can find this error and correct it. Thank you!"
            MB(sError2, False, 0)
            Process.Start("mailto:support@company.example?subject=GALVOVIO Data Error&body=" & Uri.EscapeDataString(sError2))
        End If

        ' Reverses the packing done above. The six parts go back to LastRoster and the five saved
        ' globals in order, and any parts that are missing leave the remaining globals empty. More
        ' than six parts, which occurs only if a saved value itself contains the separator, match
        ' no branch and leave LastRoster packed.
        Dim sLastRoster2() As String = Split(GALVOVIOVariables.myEventData.LastRoster, "^SERERATOR^")

        If sLastRoster2.Length = 1 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster2(0)
            GALVOVIOVariables.sSavedOrder = ""
            GALVOVIOVariables.sSavedScoreCards = ""
            GALVOVIOVariables.sSavedPostingData = ""
            GALVOVIOVariables.sSavedPoolData = ""
            GALVOVIOVariables.sSavedLastGame = ""
        ElseIf sLastRoster2.Length = 2 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster2(0)
            GALVOVIOVariables.sSavedOrder = sLastRoster2(1)
            GALVOVIOVariables.sSavedScoreCards = ""
            GALVOVIOVariables.sSavedPostingData = ""
            GALVOVIOVariables.sSavedPoolData = ""
            GALVOVIOVariables.sSavedLastGame = ""
        ElseIf sLastRoster2.Length = 3 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster2(0)
            GALVOVIOVariables.sSavedOrder = sLastRoster2(1)
            GALVOVIOVariables.sSavedScoreCards = sLastRoster2(2)
            GALVOVIOVariables.sSavedPostingData = ""
            GALVOVIOVariables.sSavedPoolData = ""
            GALVOVIOVariables.sSavedLastGame = ""
        ElseIf sLastRoster2.Length = 4 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster2(0)
            GALVOVIOVariables.sSavedOrder = sLastRoster2(1)
            GALVOVIOVariables.sSavedScoreCards = sLastRoster2(2)
            GALVOVIOVariables.sSavedPostingData = sLastRoster2(3)
            GALVOVIOVariables.sSavedPoolData = ""
            GALVOVIOVariables.sSavedLastGame = ""
        ElseIf sLastRoster2.Length = 5 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster2(0)
            GALVOVIOVariables.sSavedOrder = sLastRoster2(1)
            GALVOVIOVariables.sSavedScoreCards = sLastRoster2(2)
            GALVOVIOVariables.sSavedPostingData = sLastRoster2(3)
            GALVOVIOVariables.sSavedPoolData = sLastRoster2(4)
            GALVOVIOVariables.sSavedLastGame = ""
        ElseIf sLastRoster2.Length = 6 Then
            GALVOVIOVariables.myEventData.LastRoster = sLastRoster2(0)
            GALVOVIOVariables.sSavedOrder = sLastRoster2(1)
            GALVOVIOVariables.sSavedScoreCards = sLastRoster2(2)
            GALVOVIOVariables.sSavedPostingData = sLastRoster2(3)
            GALVOVIOVariables.sSavedPoolData = sLastRoster2(4)
            GALVOVIOVariables.sSavedLastGame = sLastRoster2(5)
        End If

        ' Restores the commas that were replaced with "^^D^^" before packing.
        GALVOVIOVariables.sSavedScoreCards = GALVOVIOVariables.sSavedScoreCards.Replace("^^D^^", ",")
        GALVOVIOVariables.sSavedLastGame = GALVOVIOVariables.sSavedLastGame.Replace("^^D^^", ",")

        Return bReturn

    End Function
    ''' <summary>
    ''' Does nothing and returns False unless connected. Writes a used flag and a name for each of
    ''' six pools as attributes p1used, p1name through p6used, p6name on one pools element. Locally
    ''' all six pairs are folded into a single UPDATE of the Pools row with ID 1.
    ''' </summary>
    Function SavePools(ByVal myPools As GALVOVIOVariables.Pools) As Boolean

        Dim bReturn = False

        If GALVOVIOVariables.bIsConnected Then

            Dim requestName = "/UpdatePools.asp?"

            Try

                Dim sendSettings = New XmlWriterSettings()
                sendSettings.OmitXmlDeclaration = True
                Dim sendBuilder = New StringBuilder()
                Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

                sendWriter.WriteStartElement("mypools")
                sendWriter.WriteStartElement("pools")

                ' Attribute numbers run from 1 to 6 while the P array is read from index 0, so p1
                ' holds P(0) and p6 holds P(5).
                For idx = 1 To 6
                    sendWriter.WriteAttributeString("p" & idx & "used", myPools.P(idx - 1).used)
                    sendWriter.WriteAttributeString("p" & idx & "name", myPools.P(idx - 1).name)
                Next

                sendWriter.WriteEndElement()
                sendWriter.WriteEndElement()

                sendWriter.Close()

                If (GALVOVIOVariables.bLocalVersion = True) Then
                    Dim oDoc = New XmlDocument()
                    oDoc.LoadXml(sendBuilder.ToString())
                    Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("pools")
                    Dim textToWrite = "UPDATE Pools Set "
                    For Each element In oNodeList
                        Dim myString As String
                        Dim iptr As Integer
                        ' Pools 1 to 5 end with a comma, and pool 6 is appended after the loop so
                        ' the statement can end with the WHERE clause. When the loop finishes,
                        ' iptr is 6, so the column names written after it are p6used and p6name.
                        For iptr = 1 To 5
                            myString = element.getAttribute("p" & iptr & "used")
                            textToWrite = textToWrite & "p" & iptr & "used = " & SqlValue(myString) & ", "
                            myString = element.getAttribute("p" & iptr & "name")
                            textToWrite = textToWrite & "p" & iptr & "name = '" & SqlText(myString) & "', "
                        Next
                        myString = element.getAttribute("p" & 6 & "used")
                        textToWrite = textToWrite & "p" & iptr & "used = " & SqlValue(myString) & ", "
                        myString = element.getAttribute("p" & 6 & "name")
                        textToWrite = textToWrite & "p" & iptr & "name = '" & SqlText(myString) & "' WHERE ID = 1"
                    Next
                    ' textToWrite accumulates across all pools elements and is issued once. The
                    ' document holds exactly one such element, so this is a single statement.
                    UpdateLocally(textToWrite)
                Else
                    Dim sMD4 = ""

                    sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

                    Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

                    r.Method = "POST"

                    Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

                    sess = sess & "&more=" & sMD4

                    sess = sess.Replace("'", "`")
                    Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

                    r.ContentType = "application/x-www-form-urlencoded"

                    r.ContentLength = bytes.Length

                    Dim os = r.GetRequestStream()
                    os.Write(bytes, 0, bytes.Length)

                    os.Close()

                    Dim webStream = r.GetResponse().GetResponseStream()
                    Dim responseReader = New StreamReader(webStream)

                    responseReader.Close()

                End If

                ' bReturn is set for both branches. A WebException skips this line and leaves
                ' False.
                bReturn = True

            Catch e As WebException
                If e.Response IsNot Nothing Then
                    Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                    Dim webTextOutput = responseReader.ReadToEnd()
                    ' You can view the webTextOutput to see the error message generated by your ASP page.
                    responseReader.Close()
                    e.Response.Close()
                End If
                MB("Unable to Upload Pools", False, 0)
                Dim eLogger As New ErrorLogger
                eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
            End Try

        End If

        Return bReturn

    End Function
    ''' <summary>
    ''' Each item of Rounds is read late bound through the properties id, cn, cr, sr, rd, score,
    ''' points and p1 to p6, so any object exposing those names is accepted. Locally each golfround
    ''' updates the RoundData row with that ID, and points is sent to the website but not stored.
    ''' </summary>
    Public Function UpdateScore(ByVal Rounds As ArrayList) As Boolean

        Dim bReturn = False

        Dim requestName = "/UpdateScore.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("rounds")

            Dim tCount = Rounds.Count - 1

            For iPtr = 0 To tCount
                sendWriter.WriteStartElement("golfround")

                sendWriter.WriteAttributeString("id", Rounds(iPtr).id)
                sendWriter.WriteAttributeString("cn", Rounds(iPtr).cn)
                sendWriter.WriteAttributeString("cr", Rounds(iPtr).cr)
                sendWriter.WriteAttributeString("sr", Rounds(iPtr).sr)
                ' rd is converted with Convert.ToDateTime under the current culture, so a value
                ' that does not parse raises FormatException before anything is sent.
                sendWriter.WriteAttributeString("rd", Convert.ToDateTime(Rounds(iPtr).rd).ToString("yyyy-MM-dd"))
                sendWriter.WriteAttributeString("score", Rounds(iPtr).score)
                sendWriter.WriteAttributeString("points", Rounds(iPtr).points)
                sendWriter.WriteAttributeString("p1", Rounds(iPtr).p1)
                sendWriter.WriteAttributeString("p2", Rounds(iPtr).p2)
                sendWriter.WriteAttributeString("p3", Rounds(iPtr).p3)
                sendWriter.WriteAttributeString("p4", Rounds(iPtr).p4)
                sendWriter.WriteAttributeString("p5", Rounds(iPtr).p5)
                sendWriter.WriteAttributeString("p6", Rounds(iPtr).p6)
                sendWriter.WriteEndElement()
            Next

            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("golfround")
                For Each element In oNodeList
                    UpdateLocally("UPDATE RoundData SET RoundDate = '" & SqlText(element.getAttribute("rd")) &
                                  "', Score = " & SqlValue(element.getAttribute("score")) &
                                  ", CourseID = " & SqlValue(element.getAttribute("cn")) &
                                  ", CourseRating = " & SqlValue(element.getAttribute("cr")) &
                                  ", SlopeRating = " & SqlValue(element.getAttribute("sr")) &
                                  ", P1 = " & SqlValue(element.getAttribute("p1")) &
                                  ", P2 = " & SqlValue(element.getAttribute("p2")) &
                                  ", P3 = " & SqlValue(element.getAttribute("p3")) &
                                  ", P4 = " & SqlValue(element.getAttribute("p4")) &
                                  ", P5 = " & SqlValue(element.getAttribute("p5")) &
                                  ", P6 = " & SqlValue(element.getAttribute("p6")) &
                                  " WHERE ID = " & SqlValue(element.getAttribute("id")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Same eleven fields and the same local TournamentData update as UpdateMatchPlayRecord, but
    ''' the record is pipe-delimited, so values may contain commas. The element is named Event and
    ''' the post goes to a different page.
    ''' </summary>
    Public Function UpdateEventRecord(ByVal sData As String) As Boolean
        Dim bReturn = False

        Dim requestName = "/UpdateSpecialEvent.asp?"

        Try

            Dim sendSettings = New XmlWriterSettings()
            sendSettings.OmitXmlDeclaration = True
            Dim sendBuilder = New StringBuilder()
            Dim sendWriter = XmlWriter.Create(sendBuilder, sendSettings)

            sendWriter.WriteStartElement("EventData")

            Dim sSplit = Split(sData, "|")

            sendWriter.WriteStartElement("Event")
            sendWriter.WriteAttributeString("id", Trim(sSplit(0)))
            sendWriter.WriteAttributeString("mn", Trim(sSplit(1)))
            sendWriter.WriteAttributeString("ev", Trim(sSplit(2)))
            sendWriter.WriteAttributeString("ed", Trim(sSplit(3)))
            sendWriter.WriteAttributeString("rs", Trim(sSplit(4)))
            sendWriter.WriteAttributeString("pt", Trim(sSplit(5)))
            sendWriter.WriteAttributeString("ft", Trim(sSplit(6)))
            sendWriter.WriteAttributeString("o1", Trim(sSplit(7)))
            sendWriter.WriteAttributeString("o2", Trim(sSplit(8)))
            sendWriter.WriteAttributeString("er", Trim(sSplit(9)))
            sendWriter.WriteAttributeString("rr", Trim(sSplit(10)))
            sendWriter.WriteEndElement()
            sendWriter.WriteEndElement()

            sendWriter.Close()

            If (GALVOVIOVariables.bLocalVersion = True) Then
                Dim oDoc = New XmlDocument()
                oDoc.LoadXml(sendBuilder.ToString())
                Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("Event")
                For Each element In oNodeList
                    UpdateLocally("UPDATE TournamentData SET Member = '" & SqlText(element.getAttribute("mn")) &
                                  "', Event = '" & SqlText(element.getAttribute("ev")) &
                                  "', EventYear = '" & SqlText(element.getAttribute("ed")) &
                                  "', Score = '" & SqlText(element.getAttribute("rs")) &
                                  "', Partner = '" & SqlText(element.getAttribute("pt")) &
                                  "', Format = '" & SqlText(element.getAttribute("ft")) &
                                  "', Opponent1 = '" & SqlText(element.getAttribute("o1")) &
                                  "', Opponent2 = '" & SqlText(element.getAttribute("o2")) &
                                  "', EventResult = '" & SqlText(element.getAttribute("er")) &
                                  "', RoundResult = '" & SqlText(element.getAttribute("rr")) &
                                  "' WHERE ID = " & SqlValue(element.getAttribute("id")))
                Next
                Return True
            End If

            Dim sMD4 = ""

            sMD4 = GetMD5Hash(sendBuilder.ToString() & "YOUR_SHARED_SECRET")

            Dim r As WebRequest = WebRequest.Create(GALVOVIOVariables.sWebsitePath & requestName)

            r.Method = "POST"

            Dim sess As String = "data=" & Uri.EscapeDataString(sendBuilder.ToString())

            sess = sess & "&more=" & sMD4

            sess = sess.Replace("'", "`")
            Dim bytes As Byte() = New ASCIIEncoding().GetBytes(sess)

            r.ContentType = "application/x-www-form-urlencoded"

            r.ContentLength = bytes.Length

            Dim os = r.GetRequestStream()
            os.Write(bytes, 0, bytes.Length)

            os.Close()

            Dim webStream = r.GetResponse().GetResponseStream()
            Dim responseReader = New StreamReader(webStream)

            responseReader.Close()

            Return True

        Catch e As WebException
            If e.Response IsNot Nothing Then
                Dim responseReader = New StreamReader(e.Response.GetResponseStream())
                Dim webTextOutput = responseReader.ReadToEnd()
                ' You can view the webTextOutput to see the error message generated by your ASP page.
                responseReader.Close()
                e.Response.Close()
            End If
            MB("Unable to Upload Content..." & requestName, False, 0)
            Dim eLogger As New ErrorLogger
            eLogger.WriteToErrorLog(e.Message, e.StackTrace, "Error")
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Doubles every apostrophe so the value can sit inside a quoted SQL literal: "O'Neil" becomes
    ''' "O''Neil". Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Chooses between an unquoted and a quoted literal. A value that parses as a number or a
    ''' Boolean is returned unchanged, otherwise it is quoted through SqlText. "12.5" gives 12.5,
    ''' "True" gives True, "abc" gives 'abc', and both "" and Nothing give ''.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        Dim number As Double
        Dim flag As Boolean
        ' The number test uses the invariant culture and NumberStyles.Float, which permits a sign,
        ' a decimal point, an exponent and surrounding whitespace but no thousands separator. So
        ' "1e3" passes unquoted, while "1,5" and "1,000" are quoted. The original text is returned
        ' rather than the parsed number.
        If Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, number) OrElse Boolean.TryParse(value, flag) Then
            Return value
        End If
        Return "'" & SqlText(value) & "'"
    End Function

End Module
