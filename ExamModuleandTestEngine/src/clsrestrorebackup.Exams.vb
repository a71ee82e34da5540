' Restores exam templates and their questions from local csv backup files to a web server, using
' form-encoded HTTP POSTs. The fetch routine stores the server's list of PPE exams in the shared
' strexams string, and the two fill routines split that string on "*" and "#" into strtmpexamname
' or strtmpexamname1. procto_send_examdetailsto_server looks an exam up in Exam_Details.csv and
' passes it to the online or PPE create routine according to its type.
' procto_add_qusanswerstoserver then walks a question csv, fetches category and subcategory names
' from the server for each row, collects up to six options from an answer csv and hands each
' question to a saver chosen by its type. Each request first checks that a network is available
' and sets TLS 1.2, and failures are shown in a message box instead of being thrown.
Imports System.Windows
Imports System.Windows.Media.Animation
Imports System.Windows.Controls



Imports System.Management
Imports System.IO
Partial Public Class clsrestrorebackup


    ''' <summary>
    ''' Posts op 2 for this candidate with the exam type PPE to AuthorCreatedb.php and leaves the
    ''' reply in the class field strexams, where the fill routines read it. A reply of "2" clears
    ''' strexams, while "1" and any other reply stay there exactly as returned. An exception also
    ''' clears it. With no network, strexams keeps whatever it held before.
    ''' </summary>
    Private Sub procto_fetch_ppeexamdetails_fromserver()

        Dim intop As String
        Dim strtype As String
        intop = "2"
        strtype = "PPE"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' The protocol is set on the process-wide ServicePointManager before the request
                ' is created, so it applies to this request and to every later one.
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim putRequest As System.Net.HttpWebRequest
                Dim posturi As System.Uri
                Dim putstream As System.IO.Stream = Nothing
                Dim putdata As String

                posturi = New Uri(gserverurl & "/AuthorCreatedb.php")
                putRequest = CType(System.Net.HttpWebRequest.Create(posturi), System.Net.HttpWebRequest)

                putdata = ""
                ' The body starts with "&", which gives an empty first pair. The op, the candidate
                ' id and the fixed type are sent unescaped, so they must contain no "&" or "=" to
                ' reach the server intact.
                putdata = "&op=" & intop & "&candidateid=" & gstrcandid & "&examtype=" & strtype
                Dim PostDataBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(putdata)
                putRequest.Method = "POST"
                putRequest.ContentType = "application/x-www-form-urlencoded"
                ' Getting the request stream sends the headers, so Method and ContentType must
                ' already be set at this point; changing them afterwards throws.
                putstream = putRequest.GetRequestStream()
                putstream.Write(PostDataBytes, 0, PostDataBytes.Length)
                putstream.Close()
                ' GetResponse throws a WebException on a failing HTTP status, and the Catch turns
                ' that into a message and an empty strexams.
                Dim putresponse As System.Net.WebResponse = putRequest.GetResponse()
                putstream = putresponse.GetResponseStream()
                Dim PutreaderPost As New System.IO.StreamReader(putstream)
                Dim streturnedstring As String = PutreaderPost.ReadToEnd()
                PutreaderPost.Close()
                putstream.Close()
                putresponse.Close()
                ' strexams is assigned before the reply is checked, so every reply other than "2"
                ' is kept as the list text.
                strexams = streturnedstring
                Select Case streturnedstring
                    Case "1"
                        Exit Sub


                    Case "2"

                        strexams = ""
                        Exit Sub
                    Case "3"
                End Select

            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' Clearing strexams on failure makes the fill routines build an empty list instead of
            ' reading a stale one.
            strexams = ""
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds strtmpexamname from strexams, using only the part before the first "*" split on
    ''' "#". Example: "A#B#*X" gives the pieces A, B and an empty piece; the loop copies all but the
    ''' last piece, so the array ends as A, B and one empty slot. An empty strexams leaves only that
    ''' single empty slot.
    ''' </summary>
    Private Sub procto_fill_examdetails()

        Dim i As Integer
        Dim strtmppexamdetails() As String
        Dim strtmpexamdetails() As String

        i = 0
        ' ReDim without Preserve drops the names from any earlier call before the new list is
        ' built.
        ReDim strtmpexamname(0)

        If strexams <> "" Then

            strtmppexamdetails = Split(strexams, "*")
            strtmpexamdetails = Split(strtmppexamdetails(0), "#")

            '================================================================================================
            'Add onlineexam names to arraystrtmpexamname
            '===============================================================================================

            If UBound(strtmpexamdetails) > 0 Then

                For i = 0 To UBound(strtmpexamdetails) - 1
                    strtmpexamname(UBound(strtmpexamname)) = strtmpexamdetails(i)
                    ' Growing the array by one after each write keeps a spare slot ready for the
                    ' next name, so the array always ends with an empty slot and UBound equals the
                    ' number of names filled.
                    ReDim Preserve strtmpexamname(UBound(strtmpexamname) + 1)
                Next i
            Else
                ' In this branch the piece before "*" held no "#", so the whole piece is taken as
                ' the one name. For example, "A" gives A followed by the spare slot.
                If UBound(strtmpexamdetails) = 0 Then
                    strtmpexamname(UBound(strtmpexamname)) = strtmpexamdetails(0)
                    ReDim Preserve strtmpexamname(UBound(strtmpexamname) + 1)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Parses strexams exactly as procto_fill_examdetails does but writes into strtmpexamname1, so
    ''' the two lists are kept apart. Because both routines read the same strexams, it must hold the
    ''' wanted list at the moment each one is called.
    ''' </summary>
    Private Sub procto_fill_ppeexamdetails()

        Dim i As Integer
        Dim strtmppexamdetails() As String
        Dim strtmpexamdetails() As String

        i = 0
        ReDim strtmpexamname1(0)

        If strexams <> "" Then

            strtmppexamdetails = Split(strexams, "*")
            strtmpexamdetails = Split(strtmppexamdetails(0), "#")

            '================================================================================================
            'Add ppeexam names to array strtmpexamname1
            '===============================================================================================

            If UBound(strtmpexamdetails) > 0 Then

                For i = 0 To UBound(strtmpexamdetails) - 1
                    strtmpexamname1(UBound(strtmpexamname1)) = strtmpexamdetails(i)
                    ' As in the online list, each write is followed by one extra slot, so
                    ' strtmpexamname1 also ends empty.
                    ReDim Preserve strtmpexamname1(UBound(strtmpexamname1) + 1)
                Next i
            Else
                If UBound(strtmpexamdetails) = 0 Then
                    strtmpexamname1(UBound(strtmpexamname1)) = strtmpexamdetails(0)
                    ReDim Preserve strtmpexamname1(UBound(strtmpexamname1) + 1)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Finds the exam named strtmpexname in Exam_Details.csv inside strfilepath to get its author,
    ''' number and type. It then creates the exam on the server through the online or the PPE
    ''' routine. The name is compared with the trimmed DB_Name of each row.
    ''' </summary>
    Private Sub procto_send_examdetailsto_server(ByVal strtmpexname As String, ByVal strfilepath As String)


        Dim strexnumber As String
        Dim strdbname As String
        Dim strtmpauthname As String
        strexnumber = ""
        strdbname = ""
        strtmpauthname = ""

        ' The name is trimmed so that one with stray spaces still matches the trimmed DB_Name
        ' values.
        strtmpexname = Trim(strtmpexname)

        Dim strexmdetailpath As String
        Dim dtable As DataTable
        strexmdetailpath = strfilepath & "\Exam_Details.csv"
        If System.IO.File.Exists(strexmdetailpath) = True Then
            dtable = get_datafrom_csv(strexmdetailpath)

            ' Each row overwrites the author, number and type, so after the loop they hold the
            ' matching row's values, or the last row's values if nothing matched (reset below).
            For Each dr As DataRow In dtable.Rows
                ' A DBNull cell becomes "NA". Accessing a column by name throws if the csv has no
                ' such column, and this method has no Try, so that error reaches the caller.
                strdbname = IIf(IsDBNull(dr("DB_Name")) = True, "NA", dr("DB_Name"))
                strdbname = Trim(strdbname)
                strtmpauthname = IIf(IsDBNull(dr("Author")) = True, "NA", dr("Author"))
                strexnumber = IIf(IsDBNull(dr("Exam_Number")) = True, "NA", dr("Exam_Number"))
                strexamtype = IIf(IsDBNull(dr("ExamType")) = True, "NA", dr("ExamType"))
                If strdbname = strtmpexname Then
                    Exit For
                End If
                ' Progress advances once for each row passed over. The matching row exits before
                ' this call, so a match at the third row gives two steps.
                procto_increment_progress()
            Next dr


        End If
        If strtmpexname <> strdbname Then

            'If the selected template is not listed in the exam details file, it goes under the
            'administrator's name without an exam number, and with no type no exam is created.
            strtmpauthname = gstradminname
            strexnumber = "NA"
            strdbname = strtmpexname
            strexamtype = "NA"
        End If
        ' strexamtype is a class field, set only from the exam's own row of the csv. Types other
        ' than "Online" and "PPE" (an exam the csv does not list) create nothing.
        If strexamtype = "Online" Then

            ' The online call receives strdbname while the PPE call receives strtmpexname. They
            ' are equal at this point, because either the row matched or strdbname was set to the
            ' name above.
            procto_create_onlineexam(strdbname, strexnumber, strtmpauthname)

        ElseIf strexamtype = "PPE" Then
            'this condition is for creating ppeexam template and upload it to server
            procto_create_ppeexam(strtmpexname, strexnumber, strtmpauthname)

        End If

    End Sub
    ''' <summary>
    ''' Posts op 1 to AuthorCreatedb.php to create an online exam for this candidate with the given
    ''' name, number and author. A reply of "1" reports a duplicate name and "2" reports success.
    ''' Exceptions and a missing network are shown as messages.
    ''' </summary>
    Private Sub procto_create_onlineexam(ByVal strtmpexname As String, ByVal strexnumber As String, ByVal strtmpauthname As String)

        Dim intop As String
        intop = "1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim putRequest As System.Net.HttpWebRequest
                Dim posturi As System.Uri
                Dim putstream As System.IO.Stream = Nothing
                Dim putdata As String

                posturi = New Uri(gserverurl & "/AuthorCreatedb.php")
                putRequest = CType(System.Net.HttpWebRequest.Create(posturi), System.Net.HttpWebRequest)

                putdata = ""
                ' The name, number and author are escaped with EscapeDataString so that spaces,
                ' "&" or "=" in them survive form decoding. The op and the candidate id are sent
                ' as they are.
                putdata = "&op=" & intop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strtmpexname) & "&examnumber=" & Uri.EscapeDataString(strexnumber) & "&authname=" & Uri.EscapeDataString(strtmpauthname)
                Dim PostDataBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(putdata)
                putRequest.Method = "POST"
                putRequest.ContentType = "application/x-www-form-urlencoded"
                putstream = putRequest.GetRequestStream()
                putstream.Write(PostDataBytes, 0, PostDataBytes.Length)
                putstream.Close()
                Dim putresponse As System.Net.WebResponse = putRequest.GetResponse()
                Dim streturnedstring As String = ""
                Try
                    putstream = putresponse.GetResponseStream()
                    Dim PutreaderPost As New System.IO.StreamReader(putstream)
                    streturnedstring = PutreaderPost.ReadToEnd()
                    PutreaderPost.Close()
                Finally
                    ' Finally closes the response even when reading fails, releasing the
                    ' connection before the exception reaches the outer Catch.
                    putresponse.Close()
                End Try
                ' The reader and response are closed before the reply is checked. Replies "3" to "5" leave
                ' without a message.
                Select Case streturnedstring
                    'exam with same name exists

                    Case "1"

                        MsgBox("Exam With this name already exists,give different name")
                        Exit Sub
                    'exam added successfully    
                    Case "2"
                        ' Success only shows a message; this method keeps no record that the exam
                        ' now exists.
                        MsgBox(strtmpexname & " added sucessfully")

                    Case "3"
                        Exit Sub
                    Case "4"
                        Exit Sub
                    Case "5"
                        Exit Sub
                End Select

            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Performs the same exchange as procto_create_onlineexam, with the same reply codes, but posts
    ''' to PaperExamScripts.php. The name is trimmed here as well, so the server always receives a
    ''' trimmed name whoever calls this method.
    ''' </summary>
    Private Sub procto_create_ppeexam(ByVal strtmpexname As String, ByVal strexnumber As String, ByVal strtmpauthname As String)

        Dim intop As String
        intop = "1"
        strtmpexname = Trim(strtmpexname)
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim putRequest As System.Net.HttpWebRequest
                Dim posturi As System.Uri
                Dim putstream As System.IO.Stream = Nothing
                Dim putdata As String

                posturi = New Uri(gserverurl & "/PaperExamScripts.php")

                putRequest = CType(System.Net.HttpWebRequest.Create(posturi), System.Net.HttpWebRequest)

                putdata = ""
                ' The fields and escaping match the online create, so the two scripts receive the
                ' same form.
                putdata = "&op=" & intop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strtmpexname) & "&examnumber=" & Uri.EscapeDataString(strexnumber) & "&authname=" & Uri.EscapeDataString(strtmpauthname)
                Dim PostDataBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(putdata)
                putRequest.Method = "POST"
                putRequest.ContentType = "application/x-www-form-urlencoded"
                putstream = putRequest.GetRequestStream()
                putstream.Write(PostDataBytes, 0, PostDataBytes.Length)
                putstream.Close()
                Dim putresponse As System.Net.WebResponse = putRequest.GetResponse()
                putstream = putresponse.GetResponseStream()
                Dim PutreaderPost As New System.IO.StreamReader(putstream)
                Dim streturnedstring As String = PutreaderPost.ReadToEnd()
                PutreaderPost.Close()
                putstream.Close()
                putresponse.Close()
                Select Case streturnedstring
                    'exam with same name exists

                    Case "1"

                        MsgBox("Exam With this name already exists,give different name")
                        Exit Sub
                    'exam added successfully    
                    Case "2"
                        MsgBox(strtmpexname & " added sucessfully")

                    Case "3"

                        Exit Sub
                    Case "4"

                        Exit Sub
                    Case "5"

                        Exit Sub
                End Select

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Asks AuthorExamOperations.php with op 24 for the name of category intcatind in exam
    ''' strexname, sending gstrmode as "as". The raw reply is returned as the name whatever it
    ''' contains; the Select Case below changes nothing. With no network or on an exception, a
    ''' message is shown and the function returns Nothing, which the question restore then passes on
    ''' as the category.
    ''' </summary>
    Private Function functoretcatname(ByVal intcatind As Integer, ByVal strexname As String) As String

        Dim intop As String
        intop = "24"
        Dim strcatname As String
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim putRequest As System.Net.HttpWebRequest
                Dim posturi As System.Uri
                Dim putstream As System.IO.Stream = Nothing
                Dim putdata As String

                posturi = New Uri(gserverurl & "/AuthorExamOperations.php")
                putRequest = CType(System.Net.HttpWebRequest.Create(posturi), System.Net.HttpWebRequest)

                putdata = ""
                ' The category index is sent as "category" here, while the subcategory lookup
                ' sends it as "categoryid".
                putdata = "&op=" & intop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strexname) & "&category=" & intcatind & "&as=" & gstrmode

                Dim PostDataBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(putdata)
                putRequest.Method = "POST"
                putRequest.ContentType = "application/x-www-form-urlencoded"
                putstream = putRequest.GetRequestStream()
                putstream.Write(PostDataBytes, 0, PostDataBytes.Length)
                putstream.Close()
                Dim putresponse As System.Net.WebResponse = putRequest.GetResponse()
                putstream = putresponse.GetResponseStream()
                Dim PutreaderPost As New System.IO.StreamReader(putstream)
                Dim streturnedstring As String = PutreaderPost.ReadToEnd()
                strcatname = streturnedstring
                Select Case streturnedstring

                    Case "1"

                    Case "2"

                    Case "3"

                End Select
                ' The result is assigned before the streams are closed, so if a close throws, the
                ' Catch shows the message and the function still returns the reply.
                functoretcatname = strcatname

                PutreaderPost.Close()
                putstream.Close()
                putresponse.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Asks for the name of subcategory intsubcatind under category intcatind of the exam with op
    ''' 25, and returns the raw reply the same way functoretcatname does. strsubcatname starts
    ''' empty, but that starting value is never returned: both failure paths leave the function
    ''' result as Nothing.
    ''' </summary>
    Private Function functoretsubcatname(ByVal intcatind As Integer, ByVal strexname As String, ByVal intsubcatind As Integer) As String


        Dim intop As String
        intop = "25"
        Dim strsubcatname As String = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim putRequest As System.Net.HttpWebRequest
                Dim posturi As System.Uri
                Dim putstream As System.IO.Stream = Nothing
                Dim putdata As String

                posturi = New Uri(gserverurl & "/AuthorExamOperations.php")
                putRequest = CType(System.Net.HttpWebRequest.Create(posturi), System.Net.HttpWebRequest)

                putdata = ""
                ' Both indexes are Integers joined directly into the body, so they need no
                ' escaping.
                putdata = "&op=" & intop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strexname) & "&categoryid=" & intcatind & "&as=" & gstrmode & "&subcategoryid=" & intsubcatind
                Dim PostDataBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(putdata)
                putRequest.Method = "POST"
                putRequest.ContentType = "application/x-www-form-urlencoded"
                putstream = putRequest.GetRequestStream()
                putstream.Write(PostDataBytes, 0, PostDataBytes.Length)
                putstream.Close()
                Dim putresponse As System.Net.WebResponse = putRequest.GetResponse()
                putstream = putresponse.GetResponseStream()
                Dim PutreaderPost As New System.IO.StreamReader(putstream)
                Dim streturnedstring As String = PutreaderPost.ReadToEnd()
                strsubcatname = streturnedstring
                Select Case streturnedstring

                    Case "1"

                    Case "2"

                    Case "3"

                End Select
                functoretsubcatname = strsubcatname

                PutreaderPost.Close()
                putstream.Close()
                putresponse.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Restores the questions of exam strexname. destfilepath is the question csv and destfiepath1
    ''' the answer csv, and both are loaded in full. Each question row is read, cleaned with the
    ''' validate helpers and given category and subcategory names from two server lookups. It is
    ''' then sent by type: S, M, HT and PDF go out with up to six options, while FB1 and DT2 go
    ''' through their own savers together with the question id. Rows of any other type are not sent.
    ''' </summary>
    Private Sub procto_add_qusanswerstoserver(ByVal destfilepath As String, ByVal destfiepath1 As String, ByVal strexname As String, ByVal strfilepath As String)


        Dim dtable As DataTable
        dtable = get_datafrom_csv(destfilepath)
        Dim dtableans As DataTable
        dtableans = get_datafrom_csv(destfiepath1)
        Dim quesansopt() As String
        Dim correctansopt() As String
        Dim qusid As Integer
        Dim categorydsp As String

        Dim subcategoryind As Integer
        Dim difflevel As String
        Dim strexhibitpath As String
        Dim strimgexhibitpath As String
        Dim strgrade As String
        Dim catind As Integer
        Dim qusexplationlink As String
        Dim qustimage As String
        Dim qustype As String
        Dim qusname As String
        Dim strsubjctivetype As String
        Dim strsubjectivesubtype As String
        Dim qoption1 As String
        qoption1 = ""
        Dim qoption2 As String
        qoption2 = ""
        Dim qoption3 As String
        qoption3 = ""
        Dim qoption4 As String
        qoption4 = ""
        Dim qoption5 As String
        qoption5 = ""
        Dim qoption6 As String
        qoption6 = ""
        Dim correctoption1 As String
        correctoption1 = ""
        Dim correctoption2 As String
        correctoption2 = ""
        Dim correctoption3 As String
        correctoption3 = ""
        Dim correctoption4 As String
        correctoption4 = ""
        Dim correctoption5 As String
        correctoption5 = ""
        Dim correctoption6 As String
        correctoption6 = ""
        ' The class-level strtmpimgfiles is reset to a single slot before the restore begins.
        ReDim strtmpimgfiles(0)
        Dim totalquestions As Integer
        Dim i As Integer
        ' The exam's existing question count on the server becomes the starting value of the
        ' running total i, which the edition limit checks.
        totalquestions = fetch_totalques(strexname)
        ' With gblndefserv set, nothing is added to an exam that already has more than 1000
        ' questions. A count of exactly 1000 passes this check, but the first row then stops at
        ' the i check below.
        If gblndefserv Then
            If totalquestions > 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only")
                Exit Sub
            End If
        End If
        i = totalquestions
        For Each dr As DataRow In dtable.Rows
            ' IIf evaluates both branches and returns Object. The text "0" or the cell is
            ' converted to Integer on assignment, so a non-numeric QId throws, and because this
            ' method has no Try, the restore ends there.
            qusid = IIf(IsDBNull(dr("QId")) = True, "0", dr("QId"))
            qusname = IIf(IsDBNull(dr("QName")) = True, "NA", dr("QName"))
            qustype = IIf(IsDBNull(dr("QType")) = True, "NA", dr("QType"))
            qusname = validate_questions(qusname, qustype)


            difflevel = IIf(IsDBNull(dr("DiffLevel")) = True, "NA", dr("DiffLevel"))
            strexhibitpath = IIf(IsDBNull(dr("ExhibitPath")) = True, "NA", dr("ExhibitPath"))
            ' A missing grade defaults to "1", while the other missing fields default to "NA" or
            ' "0".
            strgrade = IIf(IsDBNull(dr("Grade")) = True, "1", dr("Grade"))

            catind = IIf(IsDBNull(dr("CatInd")) = True, "0", dr("CatInd"))
            ' Each question costs one server request for the category name and another below for
            ' the subcategory. Restoring 200 questions therefore makes 400 lookups in addition to
            ' the saving calls.
            categorydsp = functoretcatname(catind, strexname)

            qusexplationlink = IIf(IsDBNull(dr("Expln")) = True, "0", dr("Expln"))
            qusexplationlink = validate_explanation(qusexplationlink, qustype)


            subcategoryind = IIf(IsDBNull(dr("SubCatInd")) = True, "0", dr("SubCatInd"))
            ' strsubjectivesubtype holds the subcategory name from the server, while
            ' strsubjctivetype comes straight from the Subqtype column.
            strsubjectivesubtype = functoretsubcatname(catind, strexname, subcategoryind)
            strsubjctivetype = IIf(IsDBNull(dr("Subqtype")) = True, "0", dr("Subqtype"))

            ' Options and their correct flags are fetched from the answer table by question id
            ' only for the option types. For other types quesansopt keeps the previous row's
            ' arrays, but q_optcount stays 0, so those arrays are not read.
            If qustype = "S" Or qustype = "M" Or qustype = "HT" Or qustype = "PDF" Then
                quesansopt = functoret_answeroptions(dtableans, qusid)
                correctansopt = functoret_coransweroptions(dtableans, qusid)
            End If
            Dim q_optcount As Integer
            q_optcount = 0
            If qustype = "S" Or qustype = "M" Or qustype = "HT" Or qustype = "PDF" Then
                ' The count selects which branch below fills the six slots, so the answer arrays
                ' must hold at least that many entries.
                q_optcount = functoretanscount(dtableans, qusid)
            End If
            ' Counts of 1 to 6 are handled. Slots beyond the count are sent as "NA", with a
            ' correct flag of "0"; any other count (a question without options) sends all six so.
            If q_optcount = 4 Then

                ' Each option text passes through validate_ans with the question type, while the
                ' correct flags are copied exactly as returned.
                qoption1 = quesansopt(0)
                qoption1 = validate_ans(qoption1, qustype)
                qoption2 = quesansopt(1)
                qoption2 = validate_ans(qoption2, qustype)
                qoption3 = quesansopt(2)
                qoption3 = validate_ans(qoption3, qustype)
                qoption4 = quesansopt(3)
                qoption4 = validate_ans(qoption4, qustype)
                qoption5 = "NA"
                qoption6 = "NA"
                correctoption1 = correctansopt(0)
                correctoption2 = correctansopt(1)
                correctoption3 = correctansopt(2)
                correctoption4 = correctansopt(3)
                correctoption5 = "0"
                correctoption6 = "0"

            ElseIf q_optcount = 5 Then
                qoption1 = quesansopt(0)
                qoption1 = validate_ans(qoption1, qustype)
                qoption2 = quesansopt(1)
                qoption2 = validate_ans(qoption2, qustype)
                qoption3 = quesansopt(2)
                qoption3 = validate_ans(qoption3, qustype)
                qoption4 = quesansopt(3)
                qoption4 = validate_ans(qoption4, qustype)
                qoption5 = quesansopt(4)
                qoption5 = validate_ans(qoption5, qustype)
                qoption6 = "NA"
                correctoption1 = correctansopt(0)
                correctoption2 = correctansopt(1)
                correctoption3 = correctansopt(2)
                correctoption4 = correctansopt(3)
                correctoption5 = correctansopt(4)
                correctoption6 = "0"
            ElseIf q_optcount = 6 Then
                qoption1 = quesansopt(0)
                qoption1 = validate_ans(qoption1, qustype)
                qoption2 = quesansopt(1)
                qoption2 = validate_ans(qoption2, qustype)
                qoption3 = quesansopt(2)
                qoption3 = validate_ans(qoption3, qustype)
                qoption4 = quesansopt(3)
                qoption4 = validate_ans(qoption4, qustype)
                qoption5 = quesansopt(4)
                qoption5 = validate_ans(qoption5, qustype)
                qoption6 = quesansopt(5)
                qoption6 = validate_ans(qoption6, qustype)
                correctoption1 = correctansopt(0)
                correctoption2 = correctansopt(1)
                correctoption3 = correctansopt(2)
                correctoption4 = correctansopt(3)
                correctoption5 = correctansopt(4)
                correctoption6 = correctansopt(5)
            ElseIf q_optcount = 2 Then
                qoption1 = quesansopt(0)
                qoption1 = validate_ans(qoption1, qustype)
                qoption2 = quesansopt(1)
                qoption2 = validate_ans(qoption2, qustype)
                qoption3 = "NA"
                qoption4 = "NA"
                qoption5 = "NA"
                qoption6 = "NA"

                correctoption1 = correctansopt(0)
                correctoption2 = correctansopt(1)
                correctoption3 = "0"
                correctoption4 = "0"
                correctoption5 = "0"
                correctoption6 = "0"

            ElseIf q_optcount = 3 Then
                qoption1 = quesansopt(0)
                qoption1 = validate_ans(qoption1, qustype)
                qoption2 = quesansopt(1)
                qoption2 = validate_ans(qoption2, qustype)
                qoption3 = quesansopt(2)
                qoption3 = validate_ans(qoption3, qustype)
                qoption4 = "NA"
                qoption5 = "NA"
                qoption6 = "NA"
                correctoption1 = correctansopt(0)
                correctoption2 = correctansopt(1)
                correctoption3 = correctansopt(2)
                correctoption4 = "0"
                correctoption5 = "0"
                correctoption6 = "0"
            ElseIf q_optcount = 1 Then
                qoption1 = quesansopt(0)
                qoption1 = validate_ans(qoption1, qustype)
                qoption2 = "NA"
                qoption3 = "NA"
                qoption4 = "NA"
                qoption5 = "NA"
                qoption6 = "NA"
                correctoption1 = correctansopt(0)
                correctoption2 = "0"
                correctoption3 = "0"
                correctoption4 = "0"
                correctoption5 = "0"
                correctoption6 = "0"
            Else
                ' This branch is also reached for FB1, DT2 and other types, whose count is 0.
                ' These slot values are then unused, because those types go to other savers or are
                ' skipped.
                qoption1 = "NA"
                qoption2 = "NA"
                qoption3 = "NA"
                qoption4 = "NA"
                qoption5 = "NA"
                qoption6 = "NA"
                correctoption1 = "0"
                correctoption2 = "0"
                correctoption3 = "0"
                correctoption4 = "0"
                correctoption5 = "0"
                correctoption6 = "0"
            End If
            ' The limit is checked before saving, with i counting on from the existing total. For
            ' example, 998 existing questions let two rows through, and the third row stops the
            ' whole restore with a message.
            If gblndefserv Then
                If i < 1000 Then

                Else
                    MsgBox("Standard edition allows to restore upto 1000 questions only")
                    Exit Sub
                End If
            End If
            If qustype = "S" Or qustype = "M" Or qustype = "HT" Or qustype = "PDF" Then

                ' The arguments are positional: six option texts, then six correct flags, then the
                ' subcategory name, subjective type, exam name and backup folder path.
                save_question_detailsto_server(qusname, difflevel, qustype, strexhibitpath, strgrade, qusexplationlink, categorydsp, qoption1, qoption2, qoption3, qoption4, qoption5,
                                        qoption6, correctoption1, correctoption2, correctoption3, correctoption4, correctoption5, correctoption6, strsubjectivesubtype, strsubjctivetype, strexname, strfilepath)
            ElseIf qustype = "FB1" Then
                ' The FB1 and DT2 savers receive no option slots but do receive qusid, unlike the
                ' option saver.
                save_FBquestion_detailsto_server(qusname, difflevel, qustype, strexhibitpath, strgrade, qusexplationlink, categorydsp, strsubjectivesubtype, strsubjctivetype, strexname, strfilepath, qusid)
            ElseIf qustype = "DT2" Then
                save_DT2question_detailsto_server(qusname, difflevel, qustype, strexhibitpath, strgrade, qusexplationlink, categorydsp, strsubjectivesubtype, strsubjctivetype, strexname, strfilepath, qusid)

            End If
            ' i and the progress step advance for every row, including rows whose type was not
            ' sent, so skipped rows still count toward the 1000 limit.
            i = i + 1
            procto_increment_progress()
        Next dr
    End Sub

End Class
