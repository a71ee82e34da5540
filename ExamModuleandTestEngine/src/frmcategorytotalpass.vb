' Lets an author set, for one exam, how many categories and how many subcategories per category a
' candidate must pass. On load, the form fills the grid with categories from the exam server, adds
' each category's subcategory count, and then overlays previously saved pass counts from the
' Catconfig.xml file on the server. On OK, the grid and the category count are written to a local
' Catconfig.xml, which is uploaded by FTP, with a login prompt when the server refuses the
' credentials. The strcategory field carries the raw text of the most recent server reply between
' a fetch and the routine that parses it.
Imports System.IO
Imports System.Xml
Imports System.Net
Imports System.Text
Public Class frmcategorytotalpass


    ''' <summary>
    ''' Holds the raw text of the latest HTTP reply. The category fetch stores it, and each
    ''' subcategory-count request overwrites it, so after load it no longer holds the category list.
    ''' </summary>
    Private strcategory As String
    ''' <summary>
    ''' Set only by the FTP upload. procto_createxmlfile reads it to decide whether to confirm and
    ''' close the form.
    ''' </summary>
    Private blnuploadok As Boolean

    Private Sub frmcategorytotalpass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters. The category fetch creates the grid rows, the subcategory pass fills
        ' column 1 of those rows, and the XML read fills column 2 by matching names in column 0.
        ' Reordering would leave nothing to fill.
        fetch_category_details_fromserver()
        fetch_subcategory_fromserver()
        procto_readfrom_catconfxmlfile()

        If cbocategory.Items.Count > 0 Then
            ' Shows how many categories were loaded. An Integer assigned to Text is converted to
            ' its string form.
            txttotalcategories.Text = cbocategory.Items.Count
        Else
            txttotalcategories.Text = 0
        End If

        Dim strcurvals As String = ""
        strcurvals = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strcurvals
    End Sub
    ''' <summary>
    ''' Posts operation 4 to the exam operations script and keeps the reply in strcategory.
    ''' fill_category then parses it into the grid and combo box.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strop As String = "4"

        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' Lets the OS choose the TLS version. Every request in this form resets this
                ' global setting before it connects.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim stream As System.IO.Stream = Nothing
                Dim uriString As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim hreq As HttpWebRequest = DirectCast(WebRequest.Create(uriString), System.Net.HttpWebRequest)

                Dim strrequest As String = ""
                ' The body begins with "&", so the first form field name is preceded by an empty
                ' pair. The values are sent without URL encoding.
                strrequest = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                Dim sdata As Byte() = Encoding.UTF8.GetBytes(strrequest)
                hreq.Method = "POST"
                hreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream1 As Stream = hreq.GetRequestStream()
                newStream1.Write(sdata, 0, sdata.Length)
                newStream1.Close()

                Dim hres As HttpWebResponse = hreq.GetResponse()
                Using hres

                Dim serstream As IO.Stream = hres.GetResponseStream()
                Dim serreader As New StreamReader(serstream)
                Dim serdata As String = serreader.ReadToEnd()

                strcategory = serdata
                ' A reply of exactly "1" leaves before fill_category, so the grid is not filled.
                ' Exit Sub inside Using still disposes the response.
                If serdata = "1" Then
                    Exit Sub
                End If
                serreader.Close()
                serstream.Close()
                hres.Close()
                End Using
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If


        Catch ex As Exception

        End Try

        ' Also runs after a swallowed exception. strcategory is still unset then, and in VB
        ' Nothing compares equal to "", so nothing is added.
        fill_category()


    End Sub


    ''' <summary>
    ''' Parses strcategory as "#"-separated names into both cbocategory and column 0 of dgcategory.
    ''' </summary>
    Private Sub fill_category()

        Dim i As Integer = 0

        ' Clears the grid but not cbocategory, so calling this twice would duplicate the combo
        ' items.
        dgcategory.Rows.Clear()
        Dim ival As Integer

        If strcategory <> "" Then
            Dim arrcategories() As String = Split(strcategory, "#") ' Split the File with the Predefined Seperator. i.e. #

            If UBound(arrcategories) > 0 Then

                ' The loop stops one before UBound because the reply is expected to end with "#".
                ' For "Math#Art#", Split gives Math, Art and an empty string, and only Math and
                ' Art are added.
                For i = 0 To UBound(arrcategories) - 1

                    cbocategory.Items.Add(arrcategories(i))

                    dgcategory.Rows.Add()

                    dgcategory.Rows(ival).Cells(0).Value = arrcategories(i)
                    ival = ival + 1
                Next i
            Else
                ' A reply with no "#" gives a one-element array and becomes a single category. i
                ' is still 0 here, so it targets the row just added to the cleared grid.
                If UBound(arrcategories) = 0 Then
                    cbocategory.Items.Add(arrcategories(0))

                    dgcategory.Rows.Add()

                    dgcategory.Rows(i).Cells(0).Value = arrcategories(0)
                End If
            End If

            If cbocategory.Items.Count > 0 Then
                cbocategory.SelectedIndex = 0
            End If

        End If

    End Sub

    Private Sub txtnoofcategories_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofcategories.KeyPress
        ' Control characters such as Backspace are let through along with digits.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then  'allow only numeric in the textbox
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, "Invalid digit")
        End If
    End Sub

   
    

    ''' <summary>
    ''' Both branches suppress the key, so no typed character reaches the combo box and it can only
    ''' be changed by selecting from the list.
    ''' </summary>
    Private Sub cbocategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbocategory.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cbocategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbocategory.KeyDown
        ' Delete arrives through KeyDown rather than KeyPress, so it is blocked here separately.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the category pass count against the number of loaded categories before writing and
    ''' uploading the config. For example, with 4 categories, entering 5 is refused.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        Dim i As Integer
        Dim inum As Integer

        inum = cbocategory.Items.Count

        If inum > 0 Then

            If txtnoofcategories.Text <> "" Then
                ' Val of digit-only text gives its number. An empty box skips the check, and
                ' procto_createxmlfile then stores 0.
                If Val(txtnoofcategories.Text) > inum Then
                    MsgBox("No of categories to be passed is more than total no of categories, please check", MsgBoxStyle.Information, "category/sub category score")
                    Return
                End If
            End If

            procto_createxmlfile()

        Else
            MsgBox("Categories not found", MsgBoxStyle.Information, "category/sub category score")
        End If
    End Sub

    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Asks the server for each grid row's subcategory count, one request per row, and puts the
    ''' count in column 1. It must run after fill_category has created the rows.
    ''' </summary>
    Private Sub fetch_subcategory_fromserver()

        Dim i As Integer
        Dim strcname As String
        Dim inum As Integer

        For i = 0 To dgcategory.Rows.Count - 1
            strcname = dgcategory.Rows(i).Cells(0).Value
            inum = func_toretsubcatcnt(strcname)
            dgcategory.Rows(i).Cells(1).Value = inum
        Next

    End Sub

    ''' <summary>
    ''' Posts operation 20 for one URL-encoded category name and counts the "#"-separated entries in
    ''' the reply. The same trailing-separator rule as fill_category applies: "A#B#" counts 2, "A"
    ''' counts 1 and "" counts 0.
    ''' </summary>
    Private Function func_toretsubcatcnt(ByVal strcname As String) As Integer
        Dim strop As String = "20"
        Dim strtmp As String
        Dim i, iretval As Integer

        ' Cleared so that a failed or swallowed request counts as 0 instead of reusing an earlier
        ' reply.
        strcategory = ""

        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim stream As System.IO.Stream = Nothing
                Dim uriString As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim hreq As HttpWebRequest = DirectCast(WebRequest.Create(uriString), System.Net.HttpWebRequest)

                Dim strrequest As String = ""
                strrequest = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & WebUtility.UrlEncode(strcname)

                Dim sdata As Byte() = Encoding.UTF8.GetBytes(strrequest)
                hreq.Method = "POST"
                hreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream1 As Stream = hreq.GetRequestStream()
                newStream1.Write(sdata, 0, sdata.Length)
                newStream1.Close()

                Dim hres As HttpWebResponse = hreq.GetResponse()
                Using hres

                Dim serstream As IO.Stream = hres.GetResponseStream()
                Dim serreader As New StreamReader(serstream)
                Dim serdata As String = serreader.ReadToEnd()

                strcategory = serdata
                If serdata = "1" Then
                    ' A reply of "1" leaves before iretval is assigned, so the function returns
                    ' the Integer default of 0.
                    Exit Function
                End If
                serreader.Close()
                serstream.Close()
                hres.Close()
                End Using
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' With no network, the message appears once per grid row, because
                ' fetch_subcategory_fromserver calls this for each row.
                Exit Function
            End If


        Catch ex As Exception

        End Try

        iretval = 0
        If strcategory <> "" Then
            Dim arrcategories() As String = Split(strcategory, "#") ' Split the File with the Predefined Seperator. i.e. #

            If UBound(arrcategories) > 0 Then

                For i = 0 To UBound(arrcategories) - 1
                    iretval = iretval + 1
                Next i
            Else
                If UBound(arrcategories) = 0 Then
                    iretval = 1
                End If
            End If
        End If

        func_toretsubcatcnt = iretval
    End Function
    ''' <summary>
    ''' Fills cbosubcatname from strcategory using the same "#" parsing and trailing-separator rule
    ''' as fill_category, then selects the first entry.
    ''' </summary>
    Private Sub fill_subcategory()


        Dim i As Integer

        cbosubcatname.Items.Clear()

        If strcategory <> "" Then
            Dim arrcategories() As String = Split(strcategory, "#") ' Split the File with the Predefined Seperator. i.e. #

            If UBound(arrcategories) > 0 Then

                For i = 0 To UBound(arrcategories) - 1
                    cbosubcatname.Items.Add(arrcategories(i))
                Next i
            Else
                If UBound(arrcategories) = 0 Then
                    cbosubcatname.Items.Add(arrcategories(0))
                End If
            End If

            If cbosubcatname.Items.Count > 0 Then
                cbosubcatname.SelectedIndex = 0
            End If

        End If


    End Sub

    Private Sub cbosubcatname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubcatname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' As with cbocategory, every key is suppressed, so the subcategory combo is selection-only.
    ''' </summary>
    Private Sub cbosubcatname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcatname.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' A close started by the user disposes the form and writes back the original Cancel value.
    ''' Other close reasons pass through untouched.
    ''' </summary>
    Private Sub frmcategorytotalpass_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Release the object references 
        Dim tempcancel As Boolean = e.Cancel
        Dim tempCloseReason As CloseReason = e.CloseReason

        Select Case tempCloseReason
            Case CloseReason.UserClosing
                Me.Dispose()
                e.Cancel = tempcancel
        End Select


    End Sub

    Private Sub txtnoofsubcategories_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofsubcategories.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then  'allow only numeric in the textbox
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, "invalid digit")
        End If
    End Sub

   
    ''' <summary>
    ''' Appends "category#count" to subcategorylist for the selected category. A category must be
    ''' selected, cbosubcatname must have entries, and the count may not exceed that number.
    ''' </summary>
    Private Sub butadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butadd.Click
        Dim inum As Integer
        Dim strcname As String

        Dim iscount As Integer

        iscount = cbosubcatname.Items.Count
        strcname = ""
        inum = cbocategory.SelectedIndex

        If inum = -1 Then
            MsgBox("Please select Category", MsgBoxStyle.Information, "add category")
            Return
        End If

        If iscount = 0 Then
            MsgBox("Sub-categories not found")
            Return
        Else
            ' Val of an empty box is 0, so it passes this check, and the following test then skips
            ' adding anything.
            If Val(txtnoofsubcategories.Text) > iscount Then
                MsgBox("No.of sub categories to be passed cannot be greater than total no of subcategories", MsgBoxStyle.Information, "add category")
                Return
            End If

            If txtnoofsubcategories.Text <> "" Then
                strcname = cbocategory.Text & "#" & txtnoofsubcategories.Text
                subcategorylist.Items.Add(strcname)
            End If
           
        End If

    End Sub
    ''' <summary>
    ''' Posts operation 1 with the category pass count and the serialised grid, and maps the reply
    ''' codes 1, 2 and 3 to a message each.
    ''' </summary>
    Private Sub procto_save_categoryscoredetails()
        Dim strop As String
        Dim inum As Integer
        Dim strsubcatlist As String

        If txtnoofcategories.Text <> "" Then
            inum = Val(txtnoofcategories.Text)
        Else
            inum = 0
        End If

        strsubcatlist = functo_ret_subcategorylist()
        ' "NA" stands for an empty grid. fill_subcategorylist treats "NA" as having nothing to
        ' restore.
        If strsubcatlist = "" Then
            strsubcatlist = "NA"
        End If

        strop = "1"

        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim stream As System.IO.Stream = Nothing
                Dim uriString As New Uri(gserverurl & "/AuthorExamOperations.php")

                Dim hreq As HttpWebRequest = DirectCast(WebRequest.Create(uriString), System.Net.HttpWebRequest)

                Dim strrequest As String = ""

                strrequest = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&categorypass=" & txtnoofcategories.Text & "&subcategorypass=" & strsubcatlist

                Dim sdata As Byte() = Encoding.UTF8.GetBytes(strrequest)
                hreq.Method = "POST"
                hreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream1 As Stream = hreq.GetRequestStream()
                newStream1.Write(sdata, 0, sdata.Length)
                newStream1.Close()

                Dim hres As HttpWebResponse = hreq.GetResponse()

                Dim serstream As IO.Stream = hres.GetResponseStream()
                Dim serreader As New StreamReader(serstream)
                Dim serdata As String = serreader.ReadToEnd()

                strcategory = serdata
                ' Each recognised code leaves the Sub before the reader and response are closed.
                ' Any other reply falls through to the Close calls.
                If serdata = "1" Then
                    MsgBox("This Category name already exists", MsgBoxStyle.Information, "add category")
                    Exit Sub
                ElseIf serdata = "2" Then
                    MsgBox("Could not add category", MsgBoxStyle.Information, "add category")
                    Exit Sub
                ElseIf serdata = "3" Then
                    MsgBox("Category added successfully", MsgBoxStyle.Information, "add category")
                    Exit Sub
                End If
                serreader.Close()
                serstream.Close()
                hres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Writes Catconfig.xml next to the application, uploads it, and closes the form only if the
    ''' upload succeeded.
    ''' </summary>
    Private Sub procto_createxmlfile()
        Dim strxmlfilename, strfullfilename As String
        Dim strcatpass As String
        Dim iscatpass As Integer
        Dim iwriter As System.IO.StreamWriter

        strxmlfilename = "Catconfig"
        If txtnoofcategories.Text <> "" Then
            iscatpass = Val(txtnoofcategories.Text)
        Else
            iscatpass = 0
        End If
        strcatpass = functo_ret_subcategorylist()
        If strcatpass = "" Then
            strcatpass = "NA"
        End If

        strfullfilename = App_path() & "\" & strxmlfilename & ".xml"
        If System.IO.File.Exists(strfullfilename) Then
            ' The old file is removed first so the new content fully replaces it.
            System.IO.File.Delete(strfullfilename)
        End If

        iwriter = New System.IO.StreamWriter(strfullfilename)
        ' StreamWriter's default encoding is UTF-8, which matches the declaration written here.
        iwriter.WriteLine("<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>")
        iwriter.WriteLine("<categorylist>")
        ' The child order is fixed. procto_readfrom_catconfxmlfile reads categorypass and
        ' subcategorypass by position (1 and 2), so examname must stay first.
        iwriter.WriteLine("<examname>" & System.Security.SecurityElement.Escape(gfoldername) & "</examname>")
        iwriter.WriteLine("<categorypass>" & iscatpass & "</categorypass>")
        ' Escape turns XML-special characters such as & and < in names into entities, so the file
        ' stays well formed.
        iwriter.WriteLine("<subcategorypass>" & System.Security.SecurityElement.Escape(strcatpass) & "</subcategorypass>")
        iwriter.WriteLine("</categorylist>")

        iwriter.Close()


        procto_upload_catconfigfile(strfullfilename)

        If blnuploadok Then
            MsgBox("Category/sub category scores updated", MsgBoxStyle.Information, "Category/sub category score")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Serialises the grid as rows of "name#subcount#passcount" joined by "*". For rows Math/3/2
    ''' and Art/1/blank the result is "Math#3#2*Art#1#0". An empty grid gives "".
    ''' </summary>
    Private Function functo_ret_subcategorylist() As String
        Dim strtext, strsubcategory As String
        Dim idx As Integer

        strsubcategory = ""
        For idx = 0 To dgcategory.Rows.Count - 1
            strtext = dgcategory.Rows(idx).Cells(2).Value
            ' An empty or unset pass cell is written as "0". In VB, a Nothing cell value also
            ' compares equal to "".
            If strtext = "" Then
                strtext = "0"
            End If
            strsubcategory = strsubcategory & dgcategory.Rows(idx).Cells(0).Value & "#" & dgcategory.Rows(idx).Cells(1).Value & "#" & strtext & "*"
        Next

        If strsubcategory <> "" Then
            ' Removes the trailing "*" left by the loop, so fill_subcategorylist can split without
            ' a trailing empty element.
            strsubcategory = Microsoft.VisualBasic.Left(strsubcategory, Len(strsubcategory) - 1)
        End If

        functo_ret_subcategorylist = strsubcategory

    End Function
    ''' <summary>
    ''' Uploads the given file by FTP as Catconfig.xml into the exam's user folder. It loops back
    ''' through the Repeatloop label to show a login dialog after a 530 reply, and sets blnuploadok
    ''' only when the write completes.
    ''' </summary>
    Private Sub procto_upload_catconfigfile(ByVal strlocalfile As String)
        Dim errmsg As String
        Dim ilognochance As Integer
        Dim blnerr As Boolean

        ilognochance = 0
        blnerr = False
        blnuploadok = False
        errmsg = ""
        ' Runs once before the loop. Retries are driven only by the login dialog.
        checkfor_ftploginfile()

Repeatloop:

        If blnerr Then

            Dim myftp As New frmftplogin
            ' Shown only on a retry. The credentials below are read again on each pass, so values
            ' changed while the dialog is open take effect.
            myftp.ShowDialog()

            blnerr = False
            ilognochance = ilognochance + 1

        End If
        Me.Cursor = Cursors.WaitCursor
        Dim inputfilepath As String = functoretfinalftppath()

        Dim ftpfoldername As String = ""
        ' Mode "1" uses the candidate id and mode "2" the admin id. For any other mode the folder
        ' name stays empty.
        If gstrmode = "1" Then
            ftpfoldername = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then

            ftpfoldername = "User" & gstradminid & "_" & gfoldername

        End If


        Dim srcfilename As String = strlocalfile

        Dim destfilename As String = "Catconfig.xml"
        Try

            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault


            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(inputfilepath & "/" & ftpfoldername & "/" & destfilename), FtpWebRequest)
            ' Normalize applies Unicode normalization to the user name and password before they
            ' are sent.
            request.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
            request.Method = WebRequestMethods.Ftp.UploadFile
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(srcfilename)
            Dim stream As Stream = request.GetRequestStream()
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()
            stream.Dispose()
            errmsg = ""
            blnuploadok = True
            Me.Cursor = Cursors.Default
        Catch ex As WebException

            errmsg = ex.Message.ToString
            ' Only a 530 reply (status NotLoggedIn) leads to the login prompt. Any other WebException is
            ' shown to the user.
            If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                ' ilognochance rises by one per retry, so a 530 reply leads to at most three login
                ' prompts. On the fourth 530, or once the cancel flag is set, the failure message
                ' is shown.
                If ilognochance < 3 And gblnftplogincancel = False Then

                    blnerr = True
                    GoTo Repeatloop
                Else
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information, "Login failure")
                    blnerr = False
                    ' The cancel flag is reset, so a later upload starts with retries allowed
                    ' again.
                    gblnftplogincancel = False
                    Me.Cursor = Cursors.Default
                End If

            Else
                MsgBox(errmsg, MsgBoxStyle.Information, "Upload failure")
                ' The cursor is restored on every exit path except a retry, which sets the wait
                ' cursor again anyway.
                Me.Cursor = Cursors.Default
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected entry from subcategorylist, or asks the user to select one. It does
    ''' nothing when the list is empty.
    ''' </summary>
    Private Sub butremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butremove.Click
        Dim strlistitem As String
        If subcategorylist.Items.Count > 0 Then

            If subcategorylist.SelectedItem IsNot Nothing Then
                strlistitem = subcategorylist.SelectedItem.ToString()
                subcategorylist.Items.Remove(subcategorylist.SelectedItem)

            Else
                MsgBox("Please select the item from list for removing", MsgBoxStyle.Information, "Remove category")
            End If

        Else
            Return
        End If


    End Sub
    ''' <summary>
    ''' Downloads the saved Catconfig.xml over HTTP from the exam's user folder, restores the
    ''' category pass count, and passes the serialised grid string to fill_subcategorylist.
    ''' </summary>
    Private Sub procto_readfrom_catconfxmlfile()
        Dim strurl, struldfname As String
        Dim targetDir As String

        Dim strfoldername As String

        Dim strcategpass, strsubcategpass As String

        strurl = ""
        struldfname = ""
        strsubcategpass = ""

        strfoldername = ""
        'Read from filename.xml
        If gstrmode = "1" Then
            ' Builds the same folder name as the FTP upload, so the file read back is the one
            ' uploaded.
            strfoldername = "User" & gstrcandid & "_" & gfoldername

        ElseIf gstrmode = "2" Then

            strfoldername = "User" & gstradminid & "_" & gfoldername

        End If

        strurl = gserverurl & "/" & strfoldername & "/Catconfig.xml"
        struldfname = App_path() & "\Catconfig.xml"
        targetDir = App_path() & "/"


        If checkfor_fileexists(struldfname) Then
            ' Removed first because GetFile opens with OpenOrCreate, which does not truncate.
            ' Leftover bytes from a longer old file would otherwise trail the new content.
            procto_delete_file(struldfname)
        End If

        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
            If GetFile(strurl, struldfname) Then

                Dim doc As New XmlDocument
                Dim node As XmlNode

                ' With no resolver, external DTDs or entities referenced by the downloaded XML are
                ' not fetched.
                doc.XmlResolver = Nothing
                doc.Load(struldfname)

                ' Selects the document's root element by name, so the loop runs once for a file
                ' written by procto_createxmlfile.
                Dim NList As XmlNodeList = doc.SelectNodes("categorylist")
                For Each node In NList

                    ' Item(1) is categorypass because examname is child 0. An empty value leaves
                    ' the textbox as it is.
                    strcategpass = node.ChildNodes.Item(1).InnerText
                    If strcategpass <> "" Then
                        txtnoofcategories.Text = strcategpass
                    End If

                    strsubcategpass = node.ChildNodes.Item(2).InnerText

                Next

            End If

            ' Also runs when the download fails. strsubcategpass is then "", which
            ' fill_subcategorylist ignores.
            fill_subcategorylist(strsubcategpass)
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Parses "name#subcount#passcount" rows joined by "*" and copies each passcount into column 2
    ''' of the grid row whose name matches. Names not in the grid are skipped. For
    ''' "Math#3#2*Art#1#0", the Math row gets 2.
    ''' </summary>
    Private Sub fill_subcategorylist(ByVal strlist As String)
        Dim i, j As Integer
        Dim strtmp, strcategname As String

        If strlist <> "NA" And strlist <> "" Then
            Dim arrcategoryrows() As String = Split(strlist, "*") ' Split with the Predefined Seperator. i.e. *

            Dim totsitems(), strcname As String

            If UBound(arrcategoryrows) > 0 Then


                ' This loop runs to UBound inclusive, unlike the server parsers, because the saved
                ' string has its trailing "*" removed.
                For i = 0 To UBound(arrcategoryrows)


                    totsitems = Split(arrcategoryrows(i), "#") ' Split the File with the Predefined Seperator. i.e. #
                    If UBound(totsitems) > 0 Then
                        strcategname = totsitems(0)

                        If strcategname <> "" Then
                            For j = 0 To dgcategory.Rows.Count - 1
                                strtmp = dgcategory.Rows(j).Cells(0).Value
                                If strtmp = strcategname Then
                                    dgcategory.Rows(j).Cells(2).Value = totsitems(2)
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                Next
            Else

                ' With no "*" there is a single row, so the whole string is split directly.
                totsitems = Split(strlist, "#") ' Split the File with the Predefined Seperator. i.e. #
                If UBound(totsitems) > 0 Then
                    strcategname = totsitems(0)

                    For j = 0 To dgcategory.Rows.Count - 1
                        strtmp = dgcategory.Rows(j).Cells(0).Value
                        If strtmp = strcategname Then
                            dgcategory.Rows(j).Cells(2).Value = totsitems(2)
                            Exit For
                        End If
                    Next
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Downloads a URL into a local file and returns True on success. Any exception, including an
    ''' HTTP error status, gives False.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

        Dim request As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(filename), System.Net.HttpWebRequest)

        Try

            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault


            Dim response As System.Net.HttpWebResponse = CType(request.GetResponse(), System.Net.HttpWebResponse)
            Dim responsestream As System.IO.Stream = response.GetResponseStream()

            ' In VB the number is the upper bound, so the buffer holds 5,000,001 bytes. At most
            ' that many bytes are read and written.
            Dim bytedat(5000000) As Byte

            Dim sizDat As Integer = bytedat.Length
            Dim intPos As Integer = 0

            Do While sizDat > 0

                Dim intSize As Integer = responsestream.Read(bytedat, intPos, sizDat)
                ' Read returns 0 at the end of the stream. That and a full buffer are the only
                ' ways out of the loop.
                If intSize = 0 Then Exit Do

                intPos = intPos + intSize
                sizDat = sizDat - intSize

            Loop

            Dim fsFile As New System.IO.FileStream(newFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            ' Writes only the intPos bytes actually received.
            fsFile.Write(bytedat, 0, intPos)
            responsestream.Close()
            fsFile.Close()

            Return True
          
        Catch ex As Exception
            Return False

        End Try


    End Function
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim blnret, blndirexists As Boolean
        blndirexists = False
        blnret = System.IO.File.Exists(strfname) ' Checks whether file exists or not
        If blnret = True Then
            blndirexists = True
        End If
        checkfor_fileexists = blndirexists
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) = True Then
            System.IO.File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Accepts a value in the pass column (2) only if it is numeric and no larger than that row's
    ''' subcategory count in column 1. For example, with 3 subcategories, 4 is rejected. Cancel
    ''' keeps focus in the cell until the value is valid.
    ''' </summary>
    Private Sub dgcategory_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgcategory.CellValidating
        Dim iColidx, iRowidx As Integer
        Dim iNoOfsubcat As Integer

        iRowidx = e.RowIndex
        iColidx = e.ColumnIndex

        ' CInt of an empty count cell gives 0, so any positive pass count is then rejected.
        iNoOfsubcat = CInt(dgcategory.Rows(iRowidx).Cells(1).Value)

        If iColidx = 2 Then

            ' IsNumeric of an empty string is False, so a blank pass cell is rejected as well when
            ' this column is validated.
            If Not IsNumeric(e.FormattedValue) Then
                dgcategory.Rows(iRowidx).ErrorText = ""
                MsgBox("Please enter valid data", MsgBoxStyle.Information, "invalid category ")
                e.Cancel = True
            Else
                If CDbl(e.FormattedValue.ToString) > iNoOfsubcat Then
                    e.Cancel = True
                    MsgBox("Not greater than total number of sub category", MsgBoxStyle.Information, "invalid category")
                End If
            End If
        End If
    End Sub

End Class
