' Handles the author window's menu items and buttons for exams, groups, candidates, test modules,
' export, logs and candidate import. Most handlers follow one path: ignore the click while
' gblnpreview is True, send authors with several admins to frmadminemailids, otherwise resolve the
' admin through fetch_adminid_forauthor and procto_extractadmin_details into the Modcon globals,
' then query the server before opening the next form. The server checks post form data to PHP
' endpoints under Modcon.gserverurl and compare the reply text, so the admin globals must be set
' before they run. A user close asks for confirmation and then quits the whole application.
Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the exam-to-group link dialog only when exams, candidates and groups all exist,
    ''' checked in that order. The first missing item stops the chain with its own message. The wait
    ''' cursor is reset on every exit path, including after the modal dialog returns.
    ''' </summary>
    Private Sub mnuexamtogroup_Click(sender As Object, e As EventArgs) Handles mnuexamtogroup.Click
        Dim stradminid As String
        ' While gblnpreview is True the Else branch is empty, so the click has no effect; most
        ' handlers below use the same guard.
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            ' Authors with several admins choose one in frmadminemailids before anything is
            ' checked here. Setting gblnpreview to True makes this form's guarded buttons ignore
            ' clicks until the flag is reset.
            If check_author_multipleadmin() = True Then
                gblnpreview = True
                Dim objadminemailids As New frmadminemailids("grplink")
                objadminemailids.Show()
                Me.Cursor = Cursors.Default

            Else
                Me.Cursor = Cursors.WaitCursor
                ' The admin id must be copied into Modcon before the checks, because each server
                ' request posts Modcon.gstradminid.
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If checkfor_exams() = True Then
                    If check_candidate_exists() = True Then
                        If check_group_exists() = True Then
                            Dim objgrplink As New frmexamgrouplink
                            ' ShowDialog blocks here until the link dialog closes, so this form
                            ' stays open underneath, unlike the handlers that dispose themselves.
                            objgrplink.ShowDialog()
                            Me.Cursor = Cursors.Default
                        Else
                            MsgBox("No groups found")
                            Me.Cursor = Cursors.Default
                        End If
                    Else
                        MsgBox("No Candidates for assigning exam", MsgBoxStyle.Information, "No candidates")
                        Me.Cursor = Cursors.Default
                    End If
                Else
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "no exams")
                    Me.Cursor = Cursors.Default
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Returns True when at least one of the two exam types exists; the ElseIf chain amounts to
    ''' online Or PPE, for example online False and PPE True gives True. Both requests always run,
    ''' so when offline the no-connection message can appear twice. A failure in one check counts as
    ''' no exams of that type.
    ''' </summary>
    Private Function checkfor_exams() As Boolean
        checkfor_exams = True
        Dim blnonline, blnppe As Boolean
        blnonline = checkfor_onlineexam()
        blnppe = checkfor_PPEexam()
        If blnonline = False And blnppe = False Then
            checkfor_exams = False
        ElseIf blnonline = True And blnppe = False Then
            checkfor_exams = True
        ElseIf blnonline = False And blnppe = True Then
            checkfor_exams = True
        ElseIf blnonline = True And blnppe = True Then
            checkfor_exams = True
        End If
    End Function

    ''' <summary>
    ''' Asks AuthorOperations.php (op 5) whether the author has PPE exams under the current admin. A
    ''' reply of exactly "1" means none, and any other text, including an empty reply, means exams
    ''' exist. With no network, or on any exception, the result stays False after a message box.
    ''' </summary>
    Private Function checkfor_PPEexam() As Boolean
        checkfor_PPEexam = False
        Dim stroperation, strmessage As String
        Dim strexamtype As String = "PPE"
        stroperation = "5"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' This sets TLS 1.2 for the whole process, so it also applies to every later
                ' request the program makes.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim stream As System.IO.Stream = Nothing
                Dim myUri As New Uri(Modcon.gserverurl & "/AuthorOperations.php")
                Dim myWebRequest As System.Net.HttpWebRequest = DirectCast(System.Net.HttpWebRequest.Create(myUri),
                   System.Net.HttpWebRequest)
                Dim strPost As String = ""
                ' Fields are joined as they stand, without URL encoding. Only the examtype value
                ' differs from the request in checkfor_onlineexam.
                strPost = "&op=" & stroperation & "&authid=" & Modcon.gstrcandid & "&adminid=" & Modcon.gstradminid & "&examtype=" & strexamtype

                Dim encoding As New Text.UTF8Encoding
                Dim postData As Byte() = encoding.GetBytes(strPost)
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"
                stream = myWebRequest.GetRequestStream()
                stream.Write(postData, 0, postData.Length)
                stream.Close()
                Dim myWebResponse As System.Net.WebResponse = myWebRequest.GetResponse()
                stream = myWebResponse.GetResponseStream()
                Dim sr As New System.IO.StreamReader(stream)
                strmessage = sr.ReadToEnd()
                ' The comparison is exact, so a reply such as "1" followed by a newline counts as
                ' exams existing.
                If strmessage = "1" Then
                    checkfor_PPEexam = False
                Else
                    checkfor_PPEexam = True
                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sends the same request as checkfor_PPEexam but with examtype "Online", and returns True
    ''' unless the reply is exactly "1". The test-module buttons call it on its own, so for them PPE
    ''' exams alone do not qualify.
    ''' </summary>
    Private Function checkfor_onlineexam() As Boolean
        checkfor_onlineexam = False
        Dim stroperation, strmessage As String
        Dim strexamtype As String = "Online"
        stroperation = "5"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim stream As System.IO.Stream = Nothing
                Dim myUri As New Uri(gserverurl & "/AuthorOperations.php")
                Dim myWebRequest As System.Net.HttpWebRequest = DirectCast(System.Net.HttpWebRequest.Create(myUri),
                   System.Net.HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & stroperation & "&authid=" & Modcon.gstrcandid & "&adminid=" & Modcon.gstradminid & "&examtype=" & strexamtype

                Dim encoding As New Text.UTF8Encoding
                Dim postData As Byte() = encoding.GetBytes(strPost)
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"
                stream = myWebRequest.GetRequestStream()
                stream.Write(postData, 0, postData.Length)
                stream.Close()
                Dim myWebResponse As System.Net.WebResponse = myWebRequest.GetResponse()
                stream = myWebResponse.GetResponseStream()
                Dim sr As New System.IO.StreamReader(stream)
                strmessage = sr.ReadToEnd()
                If strmessage = "1" Then
                    checkfor_onlineexam = False
                Else
                    checkfor_onlineexam = True
                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Asks AuthorCandOperations.php (op 6) whether candidates exist, also sending Modcon.gstrmode
    ''' as the "as" field. A reply of "2" gives True and "1" gives False. Any other reply, no
    ''' network, or an exception gives False, and exceptions are dropped without a message.
    ''' </summary>
    Private Function check_candidate_exists() As Boolean
        Dim stroperation As String = "6"
        check_candidate_exists = False
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim stream As System.IO.Stream = Nothing
                Dim myUri As New Uri(Modcon.gserverurl & "/AuthorCandOperations.php")
                Dim myWebRequest As System.Net.HttpWebRequest = DirectCast(System.Net.HttpWebRequest.Create(myUri),
   System.Net.HttpWebRequest)
                Dim strPost As String = ""
                strPost = "&op=" & stroperation & "&candidateid=" & Modcon.gstrcandid & "&as=" & Modcon.gstrmode & "&adminid=" & Modcon.gstradminid

                Dim encoding As New Text.UTF8Encoding
                Dim postData As Byte() = encoding.GetBytes(strPost)
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"
                stream = myWebRequest.GetRequestStream()
                stream.Write(postData, 0, postData.Length)
                stream.Close()
                Dim myWebResponse As System.Net.WebResponse = myWebRequest.GetResponse()
                stream = myWebResponse.GetResponseStream()
                Dim sr As New System.IO.StreamReader(stream)
                Dim strmessage As String = sr.ReadToEnd()
                If strmessage = "1" Then
                    check_candidate_exists = False
                ElseIf strmessage = "2" Then
                    check_candidate_exists = True
                End If
                sr.Close()
                stream.Close()
                myWebResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Opens the add-candidate form once at least one group exists. When gblndefserv is True the
    ''' candidate count is capped: a count of 10 or more blocks the add, so a count of 9 still lets
    ''' the tenth candidate be added.
    ''' </summary>
    Private Sub mnuaddcandidate_Click(sender As Object, e As EventArgs) Handles mnuaddcandidate.Click
        Dim stradminid As String
        Dim intcount As Integer
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("candadd")
                objadminemailids.Show()
                ' gblnpreview is not set in this branch. This form is disposed right after the
                ' admin picker is shown.
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If check_group_exists() = True Then
                    If gblndefserv = True Then
                        ' functoretcandidate_count is called only when gblndefserv is True, so no
                        ' count is fetched in other cases.
                        intcount = functoretcandidate_count()
                        If intcount >= 10 Then
                            MsgBox("Standard edition allows to add upto 10 candidates only", MsgBoxStyle.Information, "Add candidate")
                            Exit Sub
                        End If
                    End If
                    Dim objaddcand As New frmcandidatedetails("cr", "cr")
                    objaddcand.Show()
                    ' This form is disposed once the next form is shown, which hands the user over
                    ' to the new window.
                    Me.Dispose(False)
                Else
                    MsgBox("Please add atleast one group before adding the candidates", MsgBoxStyle.Information, "add group")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Opens the edit/delete candidate form only if check_candidate_exists returns True. Because
    ''' that check also returns False on any failure, a network error shows the same "no candidate"
    ''' message.
    ''' </summary>
    Private Sub mnueditcandidate_Click(sender As Object, e As EventArgs) Handles mnueditcandidate.Click
        Dim stradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("candedit")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If check_candidate_exists() = True Then
                    Dim objeditcand As New frmeditdeletecandetails
                    objeditcand.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("There is no candidate details", MsgBoxStyle.Information, "candidate not found")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Opens frmeditexam when either online or PPE exams exist for the resolved admin. Groups and
    ''' candidates are not checked here.
    ''' </summary>
    Private Sub mnuaddeditques_Click(sender As Object, e As EventArgs) Handles mnuaddeditques.Click
        Dim stradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("addeditques")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exam not found")
                    Exit Sub
                End If
                Dim objexammodule As New frmeditexam
                objexammodule.Show()
                Me.Dispose(False)
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Performs the same steps as mnuaddeditques_Click with a different message title, so a change
    ''' to one usually needs the other.
    ''' </summary>
    Private Sub buteditexam_Click(sender As Object, e As EventArgs) Handles buteditexam.Click
        Dim stradminid As String

        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("addeditques")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exams not found")
                    Exit Sub
                End If
                Dim objexammodule As New frmeditexam
                objexammodule.Show()
                Me.Dispose(False)
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Splits an "id#name" string from fetch_adminid_forauthor and stores both parts in Modcon.
    ''' UBound &gt; 0 requires at least two parts, so a string with no "#" (UBound 0) or an empty
    ''' string leaves the globals at their previous values. Example: "7#North" sets gstradminid to
    ''' "7" and gstradminname to "North". Any parts after a second "#" are ignored.
    ''' </summary>
    Private Sub procto_extractadmin_details(stradmindetails As String)
        Dim straryadmindetails() As String
        straryadmindetails = Split(stradmindetails, "#")
        If UBound(straryadmindetails) > 0 Then
            Modcon.gstradminid = straryadmindetails(0)
            Modcon.gstradminname = straryadmindetails(1)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as mnuaddcandidate_Click: a group is required, and candidates are
    ''' capped at 10 when gblndefserv is True.
    ''' </summary>
    Private Sub butcanddetails_Click(sender As Object, e As EventArgs) Handles butcanddetails.Click
        Dim stradminid As String
        Dim intcount As Integer
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("candadd")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If check_group_exists() = True Then
                    If gblndefserv = True Then
                        intcount = functoretcandidate_count()
                        If intcount >= 10 Then
                            MsgBox("Standard edition allows to add upto 10 candidates only", MsgBoxStyle.Information, "add candidate")
                            Exit Sub
                        End If
                    End If
                    Dim objaddcand As New frmcandidatedetails("cr", "cr")
                    objaddcand.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("Please add atleast one group before adding the candidates", MsgBoxStyle.Information, "add group")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as mnueditcandidate_Click, with a different message title.
    ''' </summary>
    Private Sub buteditcanddetails_Click(sender As Object, e As EventArgs) Handles buteditcanddetails.Click
        Dim stradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("candedit")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If check_candidate_exists() = True Then
                    Dim objeditcand As New frmeditdeletecandetails
                    objeditcand.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("There is no candidate details", MsgBoxStyle.Information, "No candidate")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' A group can be added only after at least one exam exists. Groups are then capped at 3 when
    ''' gblndefserv is True: Modcon.functoret_groupcount returning 3 blocks the add, while 2 still
    ''' allows the third group.
    ''' </summary>
    Private Sub butaddgroup_Click(sender As Object, e As EventArgs) Handles butaddgroup.Click
        Dim stradminid As String
        Dim intcount As Integer
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("grpadd")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exam not found")
                    Exit Sub
                End If
                If gblndefserv = True Then
                    intcount = Modcon.functoret_groupcount()
                    If intcount >= 3 Then
                        MsgBox("Standard edition allows to add 3 class only", MsgBoxStyle.Information, "Add class")
                        Exit Sub
                    End If
                End If
                Dim objaddgroup As New frmgroupdetails("cr", "cr")
                objaddgroup.Show()
                Me.Dispose(False)
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Opens the edit/delete group form only when check_group_exists reports groups.
    ''' </summary>
    Private Sub buteditgroup_Click(sender As Object, e As EventArgs) Handles buteditgroup.Click
        Dim stradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objadminemailids As New frmadminemailids("grpedit")
                objadminemailids.Show()
                Me.Dispose(False)
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If check_group_exists() = True Then
                    Dim objeditgroup As New frmeditdeletegroupdetails
                    objeditgroup.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("No groups for editing", MsgBoxStyle.Information, "Edit group info")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Uses the same chain as mnuexamtogroup_Click, checking exams, then candidates, then groups,
    ''' before the modal link dialog.
    ''' </summary>
    Private Sub butlinkcandtogroup_Click(sender As Object, e As EventArgs) Handles butlinkcandtogroup.Click
        Dim stradminid As String
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If check_author_multipleadmin() = True Then
                gblnpreview = True
                Dim objadminemailids As New frmadminemailids("grplink")
                objadminemailids.Show()
                Me.Cursor = Cursors.Default
            Else
                Me.Cursor = Cursors.WaitCursor
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If checkfor_exams() = True Then
                    If check_candidate_exists() = True Then
                        If check_group_exists() = True Then
                            Dim objgrplink As New frmexamgrouplink
                            objgrplink.ShowDialog()
                            Me.Cursor = Cursors.Default
                        Else
                            MsgBox("No groups found", MsgBoxStyle.Information, "groups not found")
                            Me.Cursor = Cursors.Default
                        End If
                    Else
                        MsgBox("No Candidates for assigning exam", MsgBoxStyle.Information, "candidate not found")
                        Me.Cursor = Cursors.Default
                    End If
                Else
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exams not found")
                    Me.Cursor = Cursors.Default
                End If

            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' Opens the export form when any exam exists. gblnpreview is set to True before either window
    ''' is shown, so this form's guarded buttons stay inert while export runs. This form itself is
    ''' not disposed.
    ''' </summary>
    Private Sub butexport_Click(sender As Object, e As EventArgs) Handles butexport.Click
        Dim stradminid As String
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If check_author_multipleadmin() = True Then
                gblnpreview = True
                Dim objadminemailids As New frmadminemailids("exportfile")
                objadminemailids.Show()
                Me.Cursor = Cursors.Default
            Else
                Me.Cursor = Cursors.WaitCursor
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exam not found")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Me.Cursor = Cursors.WaitCursor
                gblnpreview = True
                Dim objexport As New frmexportfiles
                objexport.Show()
                Me.Cursor = Cursors.Default

            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, where the quit prompt decides whether the application exits.
    ''' </summary>
    Private Sub mnuexit_Click(sender As Object, e As EventArgs) Handles mnuexit.Click
        If gblnpreview = False Then
            Me.Close()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Does the same as mnuexit_Click; both do nothing while gblnpreview is True.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        If gblnpreview = False Then
            Me.Close()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Only a user close is confirmed. No cancels it, and Yes calls Application.Exit, which ends
    ''' the whole program rather than just this form. Any further FormClosing raised by
    ''' Application.Exit carries a different CloseReason, so the UserClosing test keeps the prompt
    ''' from showing twice. While gblnpreview is True a user close goes through without a prompt.
    ''' </summary>
    Private Sub frmauthoraddeditques_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim objreason As CloseReason
        objreason = e.CloseReason
        If objreason = CloseReason.UserClosing Then
            If gblnpreview = False Then
                If MsgBox("Do you want to quit author engine and return to main window?", MsgBoxStyle.YesNo, "Author Engine") = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                Else
                    Application.Exit()
                End If
            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the candidate log viewer for the resolved admin. Unlike most handlers, it makes no
    ''' server check before opening the viewer.
    ''' </summary>
    Private Sub butcandidatelog_Click(sender As Object, e As EventArgs) Handles butcandidatelog.Click
        Dim stradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                gblnpreview = True
                Dim objadminemailids As New frmadminemailids("candlog")
                objadminemailids.Show()
            Else
                stradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(stradminid)
                ' ShowDialog keeps this form open and blocked until the log viewer closes.
                Dim objviewlogfile As New frmviewlogfile("candlog")
                objviewlogfile.ShowDialog()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Opens the create-test form only when online exams exist. This handler does not test
    ''' gblnpreview, so it runs even while the guarded buttons are inert.
    ''' </summary>
    Private Sub butcreatetestmod_Click(sender As Object, e As EventArgs) Handles butcreatetestmod.Click
        Dim stradminid As String
        Dim blnonline As Boolean
        ' Admin details are extracted before the check because checkfor_onlineexam posts
        ' Modcon.gstradminid. They are extracted again below before the form opens.
        procto_extractadmin_details(fetch_adminid_forauthor())
        blnonline = checkfor_onlineexam()
        If blnonline = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exam not found")
            Exit Sub
        End If

        stradminid = fetch_adminid_forauthor()
        procto_extractadmin_details(stradminid)
        Dim objaddtest As New frmcreatesubtest("cr", "cr")
        objaddtest.Show()
        ' Sleep blocks the UI thread for one second between showing the new form and disposing
        ' this one.
        System.Threading.Thread.Sleep(1000)
        Me.Dispose(False)
    End Sub

    ''' <summary>
    ''' The online-exam request runs before the gblnpreview test, so the server is queried even when
    ''' the click is then ignored.
    ''' </summary>
    Private Sub buteditdeltestmod_Click(sender As Object, e As EventArgs) Handles buteditdeltestmod.Click
        Dim stradminid As String
        Dim blnonline As Boolean
        procto_extractadmin_details(fetch_adminid_forauthor())
        blnonline = checkfor_onlineexam()
        If gblnpreview = False Then
            If blnonline = False Then
                MsgBox("No Exams associated with this account", MsgBoxStyle.Information, "exam not found")
                Exit Sub
            End If
            stradminid = fetch_adminid_forauthor()
            procto_extractadmin_details(stradminid)
            Dim objedtest As New frmeditdeletesubtest
            objedtest.Show()
            Me.Dispose(False)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Imports candidates from a file chosen through opendialog and picks the importer by
    ''' extension: .xls and .xlsx go to the Excel importer and .csv to the CSV one. Any other
    ''' extension does nothing and shows no message, and an empty name is treated as a cancel.
    ''' gblnpreview is not checked.
    ''' </summary>
    Private Sub butimportcandidate_Click(sender As Object, e As EventArgs) Handles butimportcandidate.Click
        Dim stradminid, strfilename, strextension As String
        stradminid = fetch_adminid_forauthor()
        procto_extractadmin_details(stradminid)
        strfilename = opendialog()
        If strfilename <> "" Then
            strextension = System.IO.Path.GetExtension(strfilename)
            ' With Visual Basic's default binary string comparison, an upper-case name such as
            ' ".XLSX" matches neither branch.
            If strextension = ".xls" Or strextension = ".xlsx" Then
                procto_import_candidatedetails_fromexcel(strfilename)
            ElseIf strextension = ".csv" Then
                procto_import_candidatedetails_fromcsv(strfilename)
            End If
        Else
            MsgBox("Operation cancelled", MsgBoxStyle.Information, "Import candidate")
        End If


    End Sub

    ''' <summary>
    ''' Places a copy of the sample candidate file on the desktop and also uploads it over FTP. An
    ''' existing desktop file of the same name is left as it is, not overwritten. The success
    ''' message appears whenever the copy did not throw, because upload_sample_excelfile reports its
    ''' own errors and does not rethrow them.
    ''' </summary>
    Private Sub lblcandexcelfile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblcandexcelfile.LinkClicked
        Dim strpath, strfilename, strdesktoppath, strsavefilepath As String
        strpath = Modcon.App_path() & "\SampleCandExcelfile.xls"
        strfilename = "SampleCandExcelfile.xls"
        strdesktoppath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        strsavefilepath = strdesktoppath & "\" & strfilename
        Try
            If Not System.IO.File.Exists(strsavefilepath) Then
                ' File.Copy without overwrite throws if the target exists by now. The Catch then
                ' shows the error and skips the upload.
                System.IO.File.Copy(strpath, strsavefilepath)
            End If
            upload_sample_excelfile()
            MsgBox("File is copied and saved to your desktop,please refer the file for format", MsgBoxStyle.Information, "sample candidate excel file")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uploads the sample file from the application folder to functoretfinalftppath() &amp;
    ''' "/SampleCandExcelfile.xls" using the stored server credentials. The whole file is read into
    ''' memory and written in one call. Errors show a message and are not rethrown, and the cursor
    ''' is reset on both paths.
    ''' </summary>
    Private Sub upload_sample_excelfile()
        Dim pictureName As String = "SampleCandExcelfile.xls"
        Dim strftptarget As String
        Dim strrefname As String
        ' strexmessage is cleared here and again after a successful write. This method never sets
        ' it to any other value.
        strexmessage = ""
        Me.Cursor = Cursors.WaitCursor
        strftptarget = functoretfinalftppath()
        Dim strpicturebrowse As String = Modcon.App_path() & "\" & pictureName
        strrefname = pictureName
        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            Dim ftpreq As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(strftptarget & "/" & strrefname), System.Net.FtpWebRequest)
            ' Normalize applies Unicode normalization form C to the stored user name and password
            ' before they are sent.
            ftpreq.Credentials = New System.Net.NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
            ftpreq.Method = System.Net.WebRequestMethods.Ftp.UploadFile

            Dim bynfile() As Byte = System.IO.File.ReadAllBytes(strpicturebrowse)
            Dim strmnew As IO.Stream = ftpreq.GetRequestStream()
            strmnew.Write(bynfile, 0, bynfile.Length)
            strmnew.Close()
            strmnew.Dispose()
            strexmessage = ""
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same import flow as butimportcandidate_Click, with a shorter cancel message.
    ''' </summary>
    Private Sub mnuimportcandidate_Click(sender As Object, e As EventArgs) Handles mnuimportcandidate.Click
        Dim stradminid, strfilename, strextension As String
        stradminid = fetch_adminid_forauthor()
        procto_extractadmin_details(stradminid)
        strfilename = opendialog()
        If strfilename <> "" Then
            strextension = System.IO.Path.GetExtension(strfilename)
            If strextension = ".xls" Or strextension = ".xlsx" Then
                procto_import_candidatedetails_fromexcel(strfilename)
            ElseIf strextension = ".csv" Then
                procto_import_candidatedetails_fromcsv(strfilename)
            End If
        Else
            MsgBox("Operation cancelled")
        End If
    End Sub

End Class
