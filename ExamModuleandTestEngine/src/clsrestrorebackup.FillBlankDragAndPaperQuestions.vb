' Sends restored exam questions of three kinds to a server script as form-encoded POST requests,
' then uploads each saved question's media files. Question data comes from CSV files in the folder
' strfilepath: fill-in-the-blank answers from FillNBlankType1.csv and drag-and-drop rows from
' DragNDropType1.csv, each matched by question id. Questions in a PPE CSV are routed to
' save_ppequestion_detailsto_server. Every request goes to AuthorExamOperations.php under
' gserverurl and also carries gstrcandid and gstrmode. Media uploads start only after the server
' replies "3". The class-level field strexmessage, checked after the uploads, decides whether a
' warning is shown.
Partial Public Class clsrestrorebackup


    ''' <summary>
    ''' Builds up to twelve answer slots for question inttmpqid from FillNBlankType1.csv and posts
    ''' them with the question fields as operation 29. Every answer found is flagged correct. The
    ''' method returns nothing, so callers learn of success or failure only through message boxes or
    ''' the files uploaded.
    ''' </summary>
    Private Sub save_FBquestion_detailsto_server(ByVal strqus As String, ByVal strdifflvl As String, ByVal strqtype As String, ByVal strexhibitpath As String, ByVal strgrade As String, ByVal strexpln As String, ByVal strcategory As String, ByVal strsubcategory As String, ByVal strsubqtype As String, ByVal strexname As String, ByVal strfilepath As String, ByVal inttmpqid As Integer)
        ' Operation code the server script receives in the op field; the drag-and-drop save below
        ' sends "31" to the same URL.
        Dim strop As String = "29"
        Dim dtans As DataTable = New DataTable
        Dim strqusfile As String
        Dim strans() As String
        Dim intanscnt As Integer
        ' The twelve answer slots start as the literal text "NA", and that text is what the server
        ' receives for any slot the branches below leave unfilled.
        Dim stransone As String = "NA"
        Dim stranstwo As String = "NA"
        Dim stransthree As String = "NA"
        Dim stransfour As String = "NA"
        Dim stransfive As String = "NA"
        Dim stranssix As String = "NA"
        Dim stanssevn As String = "NA"
        Dim stranseigth As String = "NA"
        Dim stransnine As String = "NA"
        Dim stransten As String = "NA"
        Dim stranseleven As String = "NA"
        Dim stranstwelv As String = "NA"
        ' The correctness flags get no starting value and are set only inside the count branches,
        ' so their content depends entirely on intanscnt matching one of the twelve cases.
        Dim strcor1 As String
        Dim strcor2 As String
        Dim strcor3 As String
        Dim strcor4 As String
        Dim strcor5 As String
        Dim strcor6 As String
        Dim strcor7 As String
        Dim strcor8 As String
        Dim strcor9 As String
        Dim strcor10 As String
        Dim strcor11 As String
        Dim strcor12 As String
        ' The folder and the fixed file name are joined with a backslash, so strfilepath is
        ' expected without a trailing separator.
        strqusfile = strfilepath & "\FillNBlankType1.csv"
        If System.IO.File.Exists(strqusfile) Then
            ' If the file does not exist, dtans stays an empty table and the question has no answers.
            dtans = get_datafrom_csv(strqusfile)
        End If
        ' The branches below index strans from 0 up to intanscnt - 1, so this array must hold at
        ' least as many entries as the count returned on the next line.
        strans = functoret_answeroptions(dtans, inttmpqid)
        ' The count alone picks the branch. The answer texts are not checked for content at this
        ' point.
        intanscnt = functoretanscount(dtans, inttmpqid)
        ' For a count n from 1 to 12, slots 1 to n take strans(0) to strans(n-1) after
        ' validate_ans, and flags c1 to cn become "1" while the rest stay "0". For example, n = 3
        ' fills ans1 to ans3, leaves ans4 to ans12 as "NA" and sends flags
        ' 1,1,1,0,0,0,0,0,0,0,0,0. A count of 0 or above 12 matches no branch. Then every slot
        ' stays "NA" and every flag is Nothing, which string concatenation renders as empty text.
        If intanscnt = 1 Then
            stransone = strans(0)
            ' Each raw answer is replaced by the validate_ans result, which takes the question
            ' type into account. The same two-step pattern repeats for every filled slot in each
            ' branch.
            stransone = validate_ans(stransone, strqtype)
            stranstwo = "NA"
            stransthree = "NA"
            stransfour = "NA"
            stransfive = "NA"
            stranssix = "NA"
            stanssevn = "NA"
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "0"
            strcor3 = "0"
            strcor4 = "0"
            strcor5 = "0"
            strcor6 = "0"
            strcor7 = "0"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 2 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = "NA"
            stransfour = "NA"
            stransfive = "NA"
            stranssix = "NA"
            stanssevn = "NA"
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "0"
            strcor4 = "0"
            strcor5 = "0"
            strcor6 = "0"
            strcor7 = "0"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 3 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = "NA"
            stransfive = "NA"
            stranssix = "NA"
            stanssevn = "NA"
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "0"
            strcor5 = "0"
            strcor6 = "0"
            strcor7 = "0"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 4 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = "NA"
            stranssix = "NA"
            stanssevn = "NA"
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "0"
            strcor6 = "0"
            strcor7 = "0"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 5 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = "NA"
            stanssevn = "NA"
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "0"
            strcor7 = "0"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 6 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = "NA"
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "0"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 7 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = strans(6)
            stanssevn = validate_ans(stanssevn, strqtype)
            stranseigth = "NA"
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "1"
            strcor8 = "0"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 8 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = strans(6)
            stanssevn = validate_ans(stanssevn, strqtype)
            stranseigth = strans(7)
            stranseigth = validate_ans(stranseigth, strqtype)
            stransnine = "NA"
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "1"
            strcor8 = "1"
            strcor9 = "0"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 9 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = strans(6)
            stanssevn = validate_ans(stanssevn, strqtype)
            stranseigth = strans(7)
            stranseigth = validate_ans(stranseigth, strqtype)
            stransnine = strans(8)
            stransnine = validate_ans(stransnine, strqtype)
            stransten = "NA"
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "1"
            strcor8 = "1"
            strcor9 = "1"
            strcor10 = "0"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 10 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = strans(6)
            stanssevn = validate_ans(stanssevn, strqtype)
            stranseigth = strans(7)
            stranseigth = validate_ans(stranseigth, strqtype)
            stransnine = strans(8)
            stransnine = validate_ans(stransnine, strqtype)
            stransten = strans(9)
            stransten = validate_ans(stransten, strqtype)
            stranseleven = "NA"
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "1"
            strcor8 = "1"
            strcor9 = "1"
            strcor10 = "1"
            strcor11 = "0"
            strcor12 = "0"
        ElseIf intanscnt = 11 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = strans(6)
            stanssevn = validate_ans(stanssevn, strqtype)
            stranseigth = strans(7)
            stranseigth = validate_ans(stranseigth, strqtype)
            stransnine = strans(8)
            stransnine = validate_ans(stransnine, strqtype)
            stransten = strans(9)
            stransten = validate_ans(stransten, strqtype)
            stranseleven = strans(10)
            stranseleven = validate_ans(stranseleven, strqtype)
            stranstwelv = "NA"
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "1"
            strcor8 = "1"
            strcor9 = "1"
            strcor10 = "1"
            strcor11 = "1"
            strcor12 = "0"
        ElseIf intanscnt = 12 Then
            stransone = strans(0)
            stransone = validate_ans(stransone, strqtype)
            stranstwo = strans(1)
            stranstwo = validate_ans(stranstwo, strqtype)
            stransthree = strans(2)
            stransthree = validate_ans(stransthree, strqtype)
            stransfour = strans(3)
            stransfour = validate_ans(stransfour, strqtype)
            stransfive = strans(4)
            stransfive = validate_ans(stransfive, strqtype)
            stranssix = strans(5)
            stranssix = validate_ans(stranssix, strqtype)
            stanssevn = strans(6)
            stanssevn = validate_ans(stanssevn, strqtype)
            stranseigth = strans(7)
            stranseigth = validate_ans(stranseigth, strqtype)
            stransnine = strans(8)
            stransnine = validate_ans(stransnine, strqtype)
            stransten = strans(9)
            stransten = validate_ans(stransten, strqtype)
            stranseleven = strans(10)
            stranseleven = validate_ans(stranseleven, strqtype)
            stranstwelv = strans(11)
            stranstwelv = validate_ans(stranstwelv, strqtype)
            strcor1 = "1"
            strcor2 = "1"
            strcor3 = "1"
            strcor4 = "1"
            strcor5 = "1"
            strcor6 = "1"
            strcor7 = "1"
            strcor8 = "1"
            strcor9 = "1"
            strcor10 = "1"
            strcor11 = "1"
            strcor12 = "1"
        End If
        ' Any exception from the request, the response or the media uploads lands in the single
        ' Catch below. It is shown as a message box and the method then returns normally.
        Try
            ' Nothing is sent while the machine reports no network, and the answer slots built
            ' above are then discarded.
            If My.Computer.Network.IsAvailable Then
                ' Sets the process-wide protocol used for later connections made through
                ' ServicePointManager, not only this request, to TLS 1.2.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim objrequest As System.Net.HttpWebRequest
                Dim ouri As System.Uri
                Dim objresponse As System.Net.WebResponse
                Dim objhttpreponsestream As System.IO.StreamReader
                Dim objpostdata As System.IO.Stream
                Dim postdata As String
                ' The endpoint is the global server base URL plus the script name, so gserverurl
                ' must not end with a slash for the path to be formed as a single segment.
                ouri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objrequest = DirectCast(System.Net.WebRequest.Create(ouri), System.Net.HttpWebRequest)
                postdata = ""
                ' Free-text values such as the exam name, question, exhibit path, category,
                ' explanation and answers are URL-encoded. Codes such as difficulty, question
                ' type, grade, candidate id, mode, subtype and the flags are appended as they are,
                ' so they must not contain characters like & or =.
                postdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & System.Net.WebUtility.UrlEncode(strexname) & "&qname=" & System.Net.WebUtility.UrlEncode(strqus) _
                & "&difflevel=" & strdifflvl & "&qtype=" & strqtype & "&exhibit=" & System.Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & strgrade _
                & "&catid=" & System.Net.WebUtility.UrlEncode(strcategory) & "&expln=" & System.Net.WebUtility.UrlEncode(strexpln) & "&ans1=" & System.Net.WebUtility.UrlEncode(stransone) _
                & "&ans2=" & System.Net.WebUtility.UrlEncode(stranstwo) & "&ans3=" & System.Net.WebUtility.UrlEncode(stransthree) & "&ans4=" & System.Net.WebUtility.UrlEncode(stransfour) & "&ans5=" & System.Net.WebUtility.UrlEncode(stransfive) & "&ans6=" & System.Net.WebUtility.UrlEncode(stranssix) _
                & "&c1=" & strcor1 & "&c2=" & strcor2 & "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&ans7=" & System.Net.WebUtility.UrlEncode(stanssevn) _
                & "&ans8=" & System.Net.WebUtility.UrlEncode(stranseigth) & "&ans9=" & System.Net.WebUtility.UrlEncode(stransnine) _
                & "&ans10=" & System.Net.WebUtility.UrlEncode(stransten) & "&ans11=" & System.Net.WebUtility.UrlEncode(stranseleven) & "&ans12=" & System.Net.WebUtility.UrlEncode(stranstwelv) & "&c1=" & strcor1 & "&c2=" & strcor2 & "&c3=" & strcor3 & "&c4=" & strcor4 & "&c5=" & strcor5 & "&c6=" & strcor6 & "&c7=" & strcor7 & "&c8=" & strcor8 & "&c9=" & strcor9 & "&c10=" & strcor10 & "&c11=" & strcor11 & "&c12=" & strcor12 _
                 & "&as=" & gstrmode & "&subcatid=" & System.Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype
                ' The body is encoded as UTF-8 bytes, so the written length matches the byte count
                ' even when question text contains non-ASCII characters.
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postdata)
                objrequest.Method = "POST"
                objrequest.ContentType = "application/x-www-form-urlencoded"
                ' The body is written to the request stream and the stream is closed before
                ' GetResponse. The request is sent in that order.
                objpostdata = objrequest.GetRequestStream()
                objpostdata.Write(byteArray, 0, byteArray.Length)
                objpostdata.Close()

                ' For HTTP error statuses, HttpWebRequest.GetResponse throws a WebException, which
                ' ends up in the Catch block rather than in the reply checks below.
                objresponse = objrequest.GetResponse
                objpostdata = objresponse.GetResponseStream()
                objhttpreponsestream = New System.IO.StreamReader(objpostdata)

                ' The entire reply body is compared as exact text, so a reply with surrounding
                ' whitespace or a newline matches none of the branches and uploads nothing.
                Dim mstrresults As String = objhttpreponsestream.ReadToEnd()
                objhttpreponsestream.Close()
                objpostdata.Close()
                objresponse.Close()
                ' Replies "1" and "2" return without uploading any files. Only "3" leads to the
                ' media uploads, so files are sent only for a question the server has confirmed.
                ' Any other reply uploads nothing.
                If mstrresults = "1" Then
                    Exit Sub
                ElseIf mstrresults = "2" Then
                    Exit Sub
                ElseIf mstrresults = "3" Then
                    ' Uploads run in a fixed order: question audio and exhibit, explanation audio,
                    ' then the extra files for PDF or HT questions.
                    proctoupload_qusaudandexhibit(strexhibitpath, strfilepath, strexname)
                    proctoupload_explnaudiofille(strdifflvl, strfilepath, strexname)
                    ' PDF questions upload their question and explanation PDFs, with the question
                    ' and explanation text passed along for that routine to use.
                    If strqtype = "PDF" Then
                        proctoupload_qus_explnpdffile(strqus, strexpln, strfilepath, strexname)
                    ElseIf strqtype = "HT" Then
                        ' And evaluates both comparisons. The exhibit goes to the FTP upload only
                        ' when the path is neither empty nor the "NA" placeholder.
                        If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                            upload_exhibit_toftpserver(strexhibitpath, strfilepath, strexname)
                        End If
                        proctoupload_explnaudiofille(strdifflvl, strfilepath, strexname)
                        procto_upload_imagefiles(strfilepath, strexname)
                    End If
                    ' strexmessage is not assigned in this method. After the uploads, any
                    ' non-empty value produces the warning, while the question itself stays saved
                    ' on the server.
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check")
                        Exit Sub
                    End If
                End If
            Else
                ' Shown when no network is detected. The method then ends without sending
                ' anything.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Only the exception text reaches the user, and no retry happens.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a drag-and-drop question as operation 31. For question inttmpqid it reads
    ''' DragNDropType1.csv and takes five columns from up to six matching rows. These become six
    ''' question texts, six answers, two sets of six visibility values and six correctness values.
    ''' </summary>
    Private Sub save_DT2question_detailsto_server(ByVal strqus As String, ByVal strdifflvl As String, ByVal strqtype As String, ByVal strexhibitpath As String, ByVal strgrade As String, ByVal strexpln As String, ByVal strcategory As String, ByVal strsubcategory As String, ByVal strsubqtype As String, ByVal strexname As String, ByVal strfilepath As String, ByVal inttmpqid As Integer)
        ' Operation code for this question kind, sent in the op field to the same script as the
        ' other saves.
        Dim strop As String = "31"
        ' A missing file leaves an empty table rather than Nothing. The helper then returns six
        ' "NA" slots.
        Dim dtans As DataTable = New DataTable
        Dim strqusfile As String
        ' The thirty locals form five groups of six: question texts, answers, question visibility,
        ' answer visibility and correctness. Each group is filled from one helper call below.
        Dim strallquesone As String
        Dim strallquestwo As String
        Dim strallquestree As String
        Dim strallquesfour As String
        Dim strallquesfive As String
        Dim strallquessix As String
        Dim strallansone As String
        Dim strallanstwo As String
        Dim strallanstree As String
        Dim strallansfour As String
        Dim strallansfive As String
        Dim strallanssix As String
        Dim strallansvone As String
        Dim strallansvtwo As String
        Dim strallansvthree As String
        Dim strallansvfour As String
        Dim strallansvfive As String
        Dim strallansvsix As String
        Dim strallanspone As String
        Dim strallanspstwo As String
        Dim strallanspstree As String
        Dim strallanspsfour As String
        Dim strallanspsfive As String
        Dim strallanspsix As String
        Dim strallanscone As String
        Dim strallanscstwo As String
        Dim strallanscstree As String
        Dim strallanscsfour As String
        Dim strallanscsfive As String
        Dim strallanscsix As String
        ' Same folder convention as the fill-in-the-blank file: the folder and the fixed file name
        ' are joined with a backslash.
        strqusfile = strfilepath & "\DragNDropType1.csv"
        If System.IO.File.Exists(strqusfile) Then
            dtans = get_datafrom_csv(strqusfile)
        End If
        ' Placeholder array that each helper call below replaces with a new array.
        Dim strans(0) As String
        ' Each call returns at least six entries: slots beyond the QId's rows hold "NA". Rows
        ' beyond the sixth are not sent.
        strans = functoret_dargdropquscnt(inttmpqid, dtans, "q")
        ' Index k in every group comes from the k-th matching CSV row, so ques1 lines up with
        ' ans1, qv1, av1 and cor1 from the same row.
        strallquesone = strans(0)
        strallquestwo = strans(1)
        strallquestree = strans(2)
        strallquesfour = strans(3)
        strallquesfive = strans(4)
        strallquessix = strans(5)
        ' "a" selects the Answer column for the same rows and in the same table order as the
        ' questions above.
        strans = functoret_dargdropquscnt(inttmpqid, dtans, "a")
        strallansone = strans(0)
        strallanstwo = strans(1)
        strallanstree = strans(2)
        strallansfour = strans(3)
        strallansfive = strans(4)
        strallanssix = strans(5)
        ' "qv" selects the Quesctlvisible column. A DBNull cell arrives here as "NA".
        strans = functoret_dargdropquscnt(inttmpqid, dtans, "qv")
        strallansvone = strans(0)
        strallansvtwo = strans(1)
        strallansvthree = strans(2)
        strallansvfour = strans(3)
        strallansvfive = strans(4)
        strallansvsix = strans(5)
        ' "av" selects the Ansctlvisible column for the same rows.
        strans = functoret_dargdropquscnt(inttmpqid, dtans, "av")
        strallanspone = strans(0)
        strallanspstwo = strans(1)
        strallanspstree = strans(2)
        strallanspsfour = strans(3)
        strallanspsfive = strans(4)
        strallanspsix = strans(5)
        ' "ac" selects the AnsCor column, which fills the cor1 to cor6 fields.
        strans = functoret_dargdropquscnt(inttmpqid, dtans, "ac")
        strallanscone = strans(0)
        strallanscstwo = strans(1)
        strallanscstree = strans(2)
        strallanscsfour = strans(3)
        strallanscsfive = strans(4)
        strallanscsix = strans(5)
        Try
            If My.Computer.Network.IsAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim objrequest As System.Net.HttpWebRequest
                Dim ouri As System.Uri
                Dim objresponse As System.Net.WebResponse
                Dim objhttpreponsestream As System.IO.StreamReader
                Dim objpostdata As System.IO.Stream
                Dim postdata As String
                ouri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objrequest = DirectCast(System.Net.WebRequest.Create(ouri), System.Net.HttpWebRequest)
                postdata = ""
                ' Only question and answer texts are URL-encoded. The qv, av and cor values are
                ' appended raw, so they must not contain characters that are special in form
                ' encoding.
                postdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & System.Net.WebUtility.UrlEncode(strexname) & "&qname=" & System.Net.WebUtility.UrlEncode(strqus) _
                 & "&difflevel=" & strdifflvl & "&qtype=" & strqtype & "&exhibit=" & System.Net.WebUtility.UrlEncode(strexhibitpath) & "&grade=" & strgrade _
                 & "&catid=" & System.Net.WebUtility.UrlEncode(strcategory) & "&expln=" & System.Net.WebUtility.UrlEncode(strexpln) _
                 & "&as=" & gstrmode & "&subcatid=" & System.Net.WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype _
                 & "&ques1=" & System.Net.WebUtility.UrlEncode(strallquesone) & "&ques2=" & System.Net.WebUtility.UrlEncode(strallquestwo) & "&ques3=" & System.Net.WebUtility.UrlEncode(strallquestree) & "&ques4=" & System.Net.WebUtility.UrlEncode(strallquesfour) _
                 & "&ques5=" & System.Net.WebUtility.UrlEncode(strallquesfive) & "&ques6=" & System.Net.WebUtility.UrlEncode(strallquessix) _
                 & "&ans1=" & System.Net.WebUtility.UrlEncode(strallansone) & "&ans2=" & System.Net.WebUtility.UrlEncode(strallanstwo) & "&ans3=" & System.Net.WebUtility.UrlEncode(strallanstree) & "&ans4=" & System.Net.WebUtility.UrlEncode(strallansfour) _
                 & "&ans5=" & System.Net.WebUtility.UrlEncode(strallansfive) & "&ans6=" & System.Net.WebUtility.UrlEncode(strallanssix) _
                 & "&qv1=" & strallansvone & "&qv2=" & strallansvtwo & "&qv3=" & strallansvthree & "&qv4=" & strallansvfour _
                 & "&qv5=" & strallansvfive & "&qv6=" & strallansvsix _
                 & "&av1=" & strallanspone & "&av2=" & strallanspstwo & "&av3=" & strallanspstree & "&av4=" & strallanspsfour _
                 & "&av5=" & strallanspsfive & "&av6=" & strallanspsix _
                 & "&cor1=" & strallanscone & "&cor2=" & strallanscstwo & "&cor3=" & strallanscstree & "&cor4=" & strallanscsfour _
                 & "&cor5=" & strallanscsfive & "&cor6=" & strallanscsix
                ' The request, response handling and upload sequence match the fill-in-the-blank
                ' save above step for step.
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postdata)
                objrequest.Method = "POST"
                objrequest.ContentType = "application/x-www-form-urlencoded"
                objpostdata = objrequest.GetRequestStream()
                objpostdata.Write(byteArray, 0, byteArray.Length)
                objpostdata.Close()
                objresponse = objrequest.GetResponse
                objpostdata = objresponse.GetResponseStream()
                objhttpreponsestream = New System.IO.StreamReader(objpostdata)
                Dim mstrresults As String = objhttpreponsestream.ReadToEnd()
                objhttpreponsestream.Close()
                objpostdata.Close()
                objresponse.Close()
                ' Reply handling is the same as in the fill-in-the-blank save: only "3" triggers
                ' the media uploads, and any other text does nothing further.
                If mstrresults = "1" Then
                    Exit Sub
                ElseIf mstrresults = "2" Then
                    Exit Sub
                ElseIf mstrresults = "3" Then
                    proctoupload_qusaudandexhibit(strexhibitpath, strfilepath, strexname)
                    proctoupload_explnaudiofille(strdifflvl, strfilepath, strexname)
                    If strqtype = "PDF" Then
                        proctoupload_qus_explnpdffile(strqus, strexpln, strfilepath, strexname)
                    ElseIf strqtype = "HT" Then
                        If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                            upload_exhibit_toftpserver(strexhibitpath, strfilepath, strexname)
                        End If
                        proctoupload_explnaudiofille(strdifflvl, strfilepath, strexname)
                        procto_upload_imagefiles(strfilepath, strexname)
                    End If
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check")
                        Exit Sub
                    End If
                End If
            Else
                ' Without a network connection, the drag-and-drop values read from the CSV are
                ' discarded and nothing reaches the server.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure in the request or the uploads is shown as its message text, and the
            ' method returns.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Collects one column (chosen by strstat) from every row whose QId equals inttmpqid, in table
    ''' order. Each match is stored and then the array grows by one, so the result always ends with
    ''' one unassigned element. Fewer than six matches are filled up with "NA" to six. For example,
    ''' 6 matching rows give length 7 with indexes 0 to 5 filled; no match gives length 7 with
    ''' indexes 0 to 5 holding "NA".
    ''' </summary>
    Private Function functoret_dargdropquscnt(ByVal inttmpqid As Integer, dtans As DataTable, ByVal strstat As String) As String()
        Dim intans As Integer
        Dim strallans As String = ""
        Dim strans() As String
        ReDim strans(0 To 0)
        For Each dr As DataRow In dtans.Rows
            ' IIf evaluates both branches, and the result is converted to Integer by late binding.
            ' A DBNull QId therefore becomes 0, so a call with inttmpqid 0 also matches rows whose
            ' QId is empty.
            intans = IIf(IsDBNull(dr.Item("QId")) = True, "0", dr.Item("QId"))
            If intans = inttmpqid Then
                ' A code other than the five handled leaves strallans at its starting empty
                ' string, so every matching row then stores "".
                If strstat = "q" Then
                    strallans = IIf(IsDBNull(dr.Item("Question")) = True, "NA", dr.Item("Question"))
                ElseIf strstat = "a" Then
                    strallans = IIf(IsDBNull(dr.Item("Answer")) = True, "NA", dr.Item("Answer"))
                ElseIf strstat = "qv" Then
                    strallans = IIf(IsDBNull(dr.Item("Quesctlvisible")) = True, "NA", dr.Item("Quesctlvisible"))
                ElseIf strstat = "av" Then
                    strallans = IIf(IsDBNull(dr.Item("Ansctlvisible")) = True, "NA", dr.Item("Ansctlvisible"))
                ElseIf strstat = "ac" Then
                    strallans = IIf(IsDBNull(dr.Item("AnsCor")) = True, "NA", dr.Item("AnsCor"))
                End If
                ' Each match writes into the current last element before the array grows, so
                ' matches keep their table order.
                strans(UBound(strans)) = strallans
                ReDim Preserve strans(0 To UBound(strans) + 1)
            End If
        Next
        ' Example: two matching rows leave UBound at 2. The loop writes "NA" to indexes 2, 3, 4
        ' and 5 and stops once UBound reaches 6. Seven or more matches skip the loop entirely.
        Do While UBound(strans) < 6
            strans(UBound(strans)) = "NA"
            ReDim Preserve strans(0 To UBound(strans) + 1)
        Loop
        Return strans
    End Function

    ''' <summary>
    ''' Reads the question CSV at destfilepath and sends each row of type S, M, HT or PDF through
    ''' save_ppequestion_detailsto_server. It counts every row toward a 1000-question limit that
    ''' applies when gblndefserv is True, and advances the progress display once per row.
    ''' </summary>
    Private Sub procto_add_PPEqusanswerstoserver(ByVal destfilepath As String, ByVal destfiepath1 As String, ByVal strexname As String, ByVal strfilepath As String)
        Dim dtexdata As DataTable = get_datafrom_csv(destfilepath)
        Dim strqname As String = ""
        Dim strexhibitpath As String = ""
        ' Resets the class-level strtmpimgfiles array to a single element before any row is
        ' processed.
        ReDim strtmpimgfiles(0 To 0)
        Dim catind As Integer
        Dim subcatind As Integer
        Dim strdifflevel As String
        Dim strgrade As String
        Dim strexpln As String
        Dim strcatname As String
        Dim tmpquesid As Integer
        Dim strsubtyp As String
        Dim strsubcatname As String
        Dim strqtyp As String
        Dim intprocessedqus As Integer
        ' The exam's existing question count on the server is the starting value for the limit
        ' check. Every row read from the CSV adds one to it.
        Dim inttotalqus As Integer = fetch_totalques(strexname)
        ' Two checks apply: above 1000 stops before any row, and inside the loop 1000 or more
        ' stops before sending the row. A starting total of exactly 1000 passes this check but is
        ' stopped at the first row. A total of 998 sends two rows and stops at the third.
        If gblndefserv = True Then
            If inttotalqus > 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only")
                Exit Sub
            End If
        End If
        intprocessedqus = inttotalqus

        For Each dr As DataRow In dtexdata.Rows
            ' Missing cells get text defaults that late binding converts to the target type: QId
            ' 0, QName and QType "NA", Grade "1", Expln "0", and category indexes 0.
            tmpquesid = IIf(IsDBNull(dr.Item("QId")) = True, "0", dr.Item("QId"))
            strqname = IIf(IsDBNull(dr.Item("QName")) = True, "NA", dr.Item("QName"))
            strqtyp = IIf(IsDBNull(dr.Item("QType")) = True, "NA", dr.Item("QType"))
            ' Question text is validated only after the type is read, because validate_questions
            ' takes the type as its second argument.
            strqname = validate_questions(strqname, strqtyp)
            strdifflevel = IIf(IsDBNull(dr.Item("DiffLevel")) = True, "NA", dr.Item("DiffLevel"))
            strexhibitpath = IIf(IsDBNull(dr.Item("ExhibitPath")) = True, "NA", dr.Item("ExhibitPath"))
            strgrade = IIf(IsDBNull(dr.Item("Grade")) = True, "1", dr.Item("Grade"))
            catind = IIf(IsDBNull(dr.Item("CatInd")) = True, "0", dr.Item("CatInd"))
            ' The category name is looked up from the index and the exam name. The subcategory
            ' below needs both the category index and its own index.
            strcatname = functoretcatname(catind, strexname)
            strexpln = IIf(IsDBNull(dr.Item("Expln")) = True, "0", dr.Item("Expln"))
            ' The explanation goes through a type-aware check before it is sent, just as the
            ' question text did.
            strexpln = validate_explanation(strexpln, strqtyp)
            subcatind = IIf(IsDBNull(dr.Item("SubCatInd")) = True, "0", dr.Item("SubCatInd"))
            strsubcatname = functoretsubcatname(catind, strexname, subcatind)
            strsubtyp = IIf(IsDBNull(dr.Item("Subqtype")) = True, "0", dr.Item("Subqtype"))
            If gblndefserv = True Then
                ' An Exit Sub here leaves the rows already sent on the server. No later rows are
                ' read, and progress stops where it is.
                If intprocessedqus >= 1000 Then
                    MsgBox("Standard edition allows to restore upto 1000 questions only")
                    Exit Sub
                End If
            End If
            ' Only these four type codes are sent. Rows of any other type are skipped silently but
            ' still count toward the limit and advance the progress display.
            If strqtyp = "S" Or strqtyp = "M" Or strqtyp = "HT" Or strqtyp = "PDF" Then
                save_ppequestion_detailsto_server(strqname, strdifflevel, strqtyp, strexhibitpath, strgrade, strexpln, strcatname, strsubcatname, strsubtyp, strexname, strfilepath)
            End If
            ' The count grows after each row whether or not it was sent, so the 1000 check also
            ' counts skipped rows.
            intprocessedqus = intprocessedqus + 1
            ' Progress advances once per CSV row, so the display's total should match the number
            ' of rows in the file.
            procto_increment_progress()
        Next

    End Sub

End Class
