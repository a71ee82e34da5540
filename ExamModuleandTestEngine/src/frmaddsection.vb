Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Text

Public Class frmaddsection
    ''' <summary>
    ''' Chooses how the form behaves: "cr" lists classes in the combo box and creates a new section
    ''' on the server, "e" shows a fixed class and renames an existing section. Any other value
    ''' leaves the load and OK handlers doing nothing.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' Only read in "e" mode, where it is split on '#' into section name (first piece) and class
    ''' name (second piece).
    ''' </summary>
    Dim strtemptext As String
    ''' <summary>
    ''' Section count for the selected class, refreshed from functoret_seccount on each OK click
    ''' when gblndefserv is True and bumped by one after a successful save.
    ''' </summary>
    Dim intgrpcnt As Integer
    ''' <summary>
    ''' Raw '#'-separated class list returned by the server; empty or Nothing means the combo box
    ''' stays empty.
    ''' </summary>
    Dim strgrpsname As String
#Region "---Form load---"
    Private Sub frmaddsection_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Verified on 17 jan 2017

        Dim strservername As String


        lblclassname.Visible = False
        ' The label shows whatever functo_display_domainname returns, prefixed with "Currently
        ' using: ".
        strservername = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strservername
        ' In "cr" mode the class list is fetched over the network before the form appears, so a
        ' slow server delays showing the form.
        If strtype = "cr" Then
            populate_groups()
            lblclassname.Visible = False
            lblselclass.Text = "Select Class"
            cbogroupname.Visible = True
        ElseIf strtype = "e" Then
            lblclassname.Visible = True
            lblselclass.Text = "Class Name"
            cbogroupname.Visible = False
            display_classsec()
        End If
    End Sub
#End Region
#Region "-----Constructor----"
    ''' <summary>
    ''' Both values are stored before Load runs, because Load reads strtype and, in "e" mode,
    ''' strtemptext.
    ''' </summary>
    Sub New(ByVal strty As String, ByVal strtext As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strtype = strty
        strtemptext = strtext
    End Sub
#End Region
#Region "--Form closing---"
    Private Sub frmaddsection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '17 jan 2017
        Select Case e.CloseReason
            ' Calling Me.Close() from the cancel or OK handlers also raises UserClosing, so every
            ' way out of this form reopens a new parent form chosen by gstrMode. For modes other
            ' than "1" or "2" nothing is opened and the form is not disposed here.
            Case CloseReason.UserClosing
                If gstrMode = "1" Then
                    ''Open admin
                    Dim frmadminadd As New frmaddexam
                    frmadminadd.Show()
                    Me.Dispose()
                ElseIf gstrMode = "2" Then
                    ''Open author
                    Dim frmauthadd As New frmauthoraddeditques
                    frmauthadd.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub
#End Region
#Region "---cancel button---"
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click

        Me.Close()
    End Sub
#End Region
#Region "--ok button----"
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        'Verified on 17 jan 2017
        Dim indexvalue As Integer

        ' SelectedIndex is -1 when no class is chosen; only "cr" mode checks it, because in "e"
        ' mode the combo box is hidden.
        indexvalue = cbogroupname.SelectedIndex

        If strtype = "cr" Then
            If indexvalue = -1 Then
                MsgBox("Please select class name", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Add section")
                Exit Sub
            End If

            If txtsecname.Text = "" Then
                MsgBox("Please enter the section name", MsgBoxStyle.Information, "Add section")
                txtsecname.Focus()
                Exit Sub
            End If


            ' Checks both characters and length (1 to 15) through check_secname_alphanumeric, so a
            ' 16-character name is rejected with this same message.
            If check_secname_alphanumeric() = False Then
                MsgBox("Enter valid section name name, alphanumeric character,hyphen and space allowed",
                    MsgBoxStyle.Information, "invalid section name")
                txtsecname.Focus()
                Exit Sub
            End If

        End If
        If strtype = "cr" Then
            ''If Standard edition exceeds the 3

            If gblndefserv = True Then

                ' The limit is only enforced when gblndefserv is True; otherwise any number of
                ' sections may be added.
                intgrpcnt = functoret_seccount(cbogroupname.Text)

                ' With a count of 3, adding a fourth section is refused; a count of 2 lets the
                ' save go ahead.
                If intgrpcnt >= 3 Then
                    MsgBox("Standard edition allows to add 3 sections only", MsgBoxStyle.Information, "Add section")
                    Exit Sub
                End If
            End If
            ' The save function shows its own messages for server errors and for no network, so
            ' this handler just stops on False.
            If save_sectiondetails_toserver() = False Then
                Exit Sub
            End If

            If MsgBox("Section created. Do You want to add another section?", MsgBoxStyle.YesNo, "Add section") = MsgBoxResult.No Then
                Me.Close()
            Else
                ' Answering Yes keeps the form open with the same class selected so further
                ' sections can be added to it.
                txtsecname.Text = ""
                txtsecname.Focus()
            End If
        ElseIf strtype = "e" Then
            If txtsecname.Text = "" Then
                MsgBox("Please enter the section name", MsgBoxStyle.Information, "Add section")
                txtsecname.Focus()
                Exit Sub
            End If


            If check_secname_alphanumeric() = False Then
                MsgBox("Enter valid section name name, alphanumeric character,hyphen and space allowed",
                          MsgBoxStyle.Information, "invalid section name")
                txtsecname.Focus()
                Exit Sub
            End If

            Dim arrstr() As String
            Dim strclassname As String

            Dim strsecname As String

            ' strtemptext must contain at least one '#', otherwise arrstr(1) throws. For example
            ' "A#Class10" gives class "Class10" and section "A".
            arrstr = Split(strtemptext, "#")
            strclassname = arrstr(1)
            strsecname = arrstr(0)

            ' An unchanged name closes the form without contacting the server.
            If txtsecname.Text = strsecname Then
                Me.Close()
                Exit Sub
            End If
            If update_sectiondetails_toserver(strclassname, strsecname) = False Then
                Exit Sub
            End If

            ' The form closes after any successful rename; on failure it stays open so the name
            ' can be corrected.
            Me.Close()
        End If

    End Sub
#End Region
#Region "---Check section name alphanumeric---"
    ''' <summary>
    ''' Returns True only for a name of 1 to 15 characters built from ASCII digits, upper and lower
    ''' case letters, hyphen and space.
    ''' </summary>
    Private Function check_secname_alphanumeric() As Boolean

        Dim b As Boolean
        Dim t As Integer
        Dim arrtext As String
        Dim captulen As Integer
        Dim strchar As String
        Dim strnewtext As String
        Dim ascval As Integer
        Dim blnvalidchar As Boolean

        strnewtext = txtsecname.Text

        b = False
        arrtext = strnewtext

        captulen = Len(strnewtext)

        ' Walks the text one character at a time by taking its first character and then cutting it
        ' off the front.
        For t = 1 To captulen
            strchar = Microsoft.VisualBasic.Left(arrtext, 1)
            ascval = Asc(strchar)
            ' The ASCII ranges are 48-57 for '0'-'9', 65-90 for 'A'-'Z', 97-122 for 'a'-'z', plus
            ' 45 for '-' and 32 for space. For "Sec-A 1" every character passes; for "Sec_A" the
            ' loop stops at '_'.
            If (((ascval >= 48) And (ascval <= 57)) Or ((ascval >= 65) And (ascval <= 90)) Or
                ((ascval >= 97) And (ascval <= 122)) Or (ascval = 45) Or (ascval = 32)) Then
                blnvalidchar = True
            Else
                blnvalidchar = False
                Exit For
            End If
            arrtext = Microsoft.VisualBasic.Right(arrtext, Len(arrtext) - 1)
        Next t

        b = False

        ' For empty text the loop never runs and blnvalidchar keeps its default of False, so the
        ' result is False.
        If (Len(strnewtext) > 0) And (Len(strnewtext) <= 15) And blnvalidchar = True Then
            b = True
        End If
        Return b
    End Function
#End Region
#Region "---save section detail to server----"
    ''' <summary>
    ''' Posts the new section for the selected class to AuthorOpScript.php with op "1". It returns
    ''' True only when the server replies "3"; any other reply, no network, or an exception leaves
    ''' the result False.
    ''' </summary>
    Private Function save_sectiondetails_toserver() As Boolean
        If gstrMode = "1" Then
            ' In mode "1" the admin id is always sent as "0", overwriting the shared global for
            ' later callers too.
            gstrAdminID = "0"
        End If

        gstrAdminID = Trim(gstrAdminID)

        Dim strop As String
        strop = "1"

        save_sectiondetails_toserver = False
        Try
            '' verified on 17 jan 2016
            ''This function is used to save section details to remote server
            If NetworkInterface.GetIsNetworkAvailable() = True Then

                Dim stResponse As WebResponse
                Dim responsestream As Stream
                Dim strfullsen As String

                Dim strParams As String
                Dim data As Byte()

                ' This sets the protocol list for the whole process, so every later web request in
                ' the program is affected, not just this one.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 _
               Or SecurityProtocolType.Tls12

                ''push the data to server
                Dim uri As Uri = New Uri(gServerUrl + "/AuthorOpScript.php")

                Dim httpRequest As HttpWebRequest = WebRequest.Create(uri)

                strParams = ""
                ' The body starts with '&' and is built by plain string concatenation of the
                ' globals and the current combo box and text box values.
                strParams = "&op=" + strop + "&candidateid=" + gstrCandID + "&groupname=" + cbogroupname.Text _
                            + "&sectionname=" + txtsecname.Text + "&as=" + gstrMode + "&adminid=" + gstrAdminID
                data = Encoding.UTF8.GetBytes(strParams)

                ''Prepare web request
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                responsestream = httpRequest.GetRequestStream()
                responsestream.Write(data, 0, data.Length)
                responsestream.Close()

                stResponse = httpRequest.GetResponse()
                responsestream = stResponse.GetResponseStream
                Dim sr As StreamReader = New StreamReader(responsestream)

                strfullsen = sr.ReadToEnd

                ' Reply "1" means a duplicate name and "2" means the insert failed. Any reply
                ' other than "1", "2" or "3" falls through with no message and returns False.
                If strfullsen = "1" Then
                    MsgBox("Section name already present", MsgBoxStyle.Information, "Add section")
                    save_sectiondetails_toserver = False
                    Exit Function
                ElseIf strfullsen = "2" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "Add section")
                    save_sectiondetails_toserver = False
                    Exit Function
                ElseIf strfullsen = "3" Then
                    ' Keeps the cached section count in step after a successful save.
                    intgrpcnt = intgrpcnt + 1
                    save_sectiondetails_toserver = True
                    Exit Function
                End If

                sr.Close()
                responsestream.Close()
                stResponse.Close()


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception

        End Try
    End Function
#End Region
#Region "--- update section details to server---"
    ''' <summary>
    ''' Renames section strsecname of class strclassname to the text box value through op "5" with
    ''' typeid "cg". Success is reported only for reply "3"; exceptions are caught silently and give
    ''' False.
    ''' </summary>
    Private Function update_sectiondetails_toserver(strclassname As String, strsecname As String) As Boolean

        Dim strop As String
        Dim strtypeid As String
        If gstrMode = "1" Then
            gstrAdminID = "0"
        End If
        strtypeid = "cg"
        strop = "5"
        Try
            ''This function is used to update section details on remote server
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                Dim stResponse As WebResponse
                Dim strfullsen As String
                Dim responsestream As Stream
                Dim sr As StreamReader

                Dim strParams As String
                Dim data As Byte()

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 _
                Or SecurityProtocolType.Tls12

                ''push the data to server
                Dim uri As Uri = New Uri(gServerUrl + "/AuthorOpScript.php")

                Dim httpRequest As HttpWebRequest = WebRequest.Create(uri)

                strParams = ""
                ' The old names come from the arguments and the new name from txtsecname, so the
                ' caller must pass the values parsed from strtemptext.
                strParams = "&op=" + strop + "&candidateid=" + gstrCandID + "&groupname=" + strclassname _
                            + "&sectionname=" + strsecname + "&typeid=" + strtypeid + "&as=" + gstrMode _
                            + "&newname=" + txtsecname.Text + "&adminid=" + gstrAdminID

                data = Encoding.UTF8.GetBytes(strParams)

                '' Prepare web request
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                responsestream = httpRequest.GetRequestStream()
                responsestream.Write(data, 0, data.Length)
                responsestream.Close()

                stResponse = httpRequest.GetResponse()
                responsestream = stResponse.GetResponseStream
                sr = New StreamReader(responsestream)
                strfullsen = sr.ReadToEnd

                If strfullsen = "1" Then
                    MsgBox("New section name already exist", MsgBoxStyle.Information, "update section")
                    update_sectiondetails_toserver = False
                    Exit Function
                ElseIf strfullsen = "2" Then
                    MsgBox("Could not update", MsgBoxStyle.Information, "update section")
                    update_sectiondetails_toserver = False
                    Exit Function
                ElseIf strfullsen = "3" Then
                    MsgBox("Section name updated successfully", MsgBoxStyle.Information, "update section")
                    update_sectiondetails_toserver = True
                    Exit Function
                ElseIf strfullsen = "4" Then
                    MsgBox("Could not update exam link table", MsgBoxStyle.Information, "update section")
                    update_sectiondetails_toserver = False
                    Exit Function
                End If
                sr.Close()
                responsestream.Close()
                stResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception

        End Try
    End Function
#End Region
#Region "---avoid select class name on deletion---"
    ''' <summary>
    ''' Both branches set Handled, so every typed character is swallowed and the class can only be
    ''' chosen with the mouse or arrow keys.
    ''' </summary>
    Private Sub cbogroupname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbogroupname.KeyPress
        ''Disable delete and back space on combo box of class table
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If

    End Sub
#End Region
#Region "---avoid select class name on deletion---"
    Private Sub cbogroupname_KeyDown(sender As Object, e As KeyEventArgs) Handles cbogroupname.KeyDown
        ' Delete arrives through KeyDown rather than KeyPress, so it is blocked here separately.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
#End Region
#Region "----populate groups----"
    ''' <summary>
    ''' The fetch must run first because fill_groupdetails reads the strgrpsname it leaves behind.
    ''' </summary>
    Private Sub populate_groups()
        ''Added  3 mar 2017
        fetch_groupdetails_fromserver()
        fill_groupdetails()
    End Sub
#End Region
#Region "-----fill group details---"
    ''' <summary>
    ''' Rebuilds the combo box from strgrpsname. This local intgrpcnt is only a loop index and does
    ''' not change the field of the same name.
    ''' </summary>
    Private Sub fill_groupdetails()
        ''Added on  3 mar 2017
        Dim intgrpcnt As Integer

        intgrpcnt = 0
        cbogroupname.Items.Clear()

        If strgrpsname <> "" Then
            Dim arrstrgrps() As String

            arrstrgrps = Split(strgrpsname, "#")
            ' With two or more pieces the last piece is skipped, so "A#B#" adds A and B and drops
            ' the empty text after the final '#'. A single piece with no '#' is added as it is.
            If UBound(arrstrgrps) > 0 Then
                While intgrpcnt <= (UBound(arrstrgrps) - 1)

                    cbogroupname.Items.Add(arrstrgrps(intgrpcnt))
                    intgrpcnt = intgrpcnt + 1
                End While
            ElseIf UBound(arrstrgrps) = 0 Then
                cbogroupname.Items.Add((arrstrgrps(0)))
            End If
        End If


    End Sub
#End Region
#Region "----fetch group details from server----"
    ''' <summary>
    ''' Asks AuthorCandOperations.php (op "10") for the classes of the current candidate, mode and
    ''' admin id, and leaves the reply in strgrpsname.
    ''' </summary>
    Private Sub fetch_groupdetails_fromserver()
        'Added on 03 mar 2017
        If gstrMode = "1" Then
            gstrAdminID = "0"
        End If
        Dim strop As String
        strop = "10"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                Dim stResponse As WebResponse
                Dim strfullsen As String
                Dim responsestream As Stream
                Dim sr As StreamReader

                Dim strParams As String
                Dim data As Byte()

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 _
                Or SecurityProtocolType.Tls12

                ''push the data to server
                Dim uri As Uri = New Uri(gServerUrl + "/AuthorCandOperations.php")

                Dim httpRequest As HttpWebRequest = WebRequest.Create(uri)

                strParams = ""
                strParams = "&op=" + strop + "&candidateid=" + gstrCandID + "&as=" + gstrMode + "&adminid=" + gstrAdminID
                data = Encoding.UTF8.GetBytes(strParams)

                '' Prepare web request
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As Stream = httpRequest.GetRequestStream()
                dataStream.Write(data, 0, data.Length)
                dataStream.Close()

                stResponse = httpRequest.GetResponse()
                responsestream = stResponse.GetResponseStream
                sr = New StreamReader(responsestream)
                strfullsen = sr.ReadToEnd

                ' The raw reply is stored first and then cleared for the "1" and "2" codes, so any
                ' other reply is taken as the class list.
                strgrpsname = strfullsen
                If strfullsen = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    Exit Sub
                ElseIf strfullsen = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                End If

                sr.Close()
                responsestream.Close()
                stResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' With no network, or when an exception is caught, strgrpsname keeps its earlier
                ' value, so the combo box ends up empty on first use.
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "---display class section---"
    ''' <summary>
    ''' Used only in "e" mode; the class name goes to a read-only label while the section name goes
    ''' into the text box for editing.
    ''' </summary>
    Private Sub display_classsec()
        Dim arrstr() As String
        Dim strclassname As String

        Dim strsecname As String

        ' Needs the same "section#class" format as the OK handler; a string without '#' makes
        ' arrstr(1) throw during Load.
        arrstr = Split(strtemptext, "#")
        strclassname = arrstr(1)
        strsecname = arrstr(0)

        lblclassname.Text = strclassname
        txtsecname.Text = strsecname
    End Sub
#End Region

End Class
