Imports System.Management
Imports System.Xml
Imports System.IO.Compression

Public Class frmEditpdf
    Dim elementHost As System.Windows.Forms.Integration.ElementHost = Nothing
    Dim PDFViewer As New PDFViewer
    Dim strtemppdffilename As String
    Dim strexamname As String
    Dim dtexaminer As DataTable
    Public Sub New(ByVal strpdffname As String, ByVal strexname As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' The WPF PDFViewer can only sit inside a WinForms form through an ElementHost, so the
        ' host is sized to Panel1 and added to it, and the viewer becomes its child.
        elementHost = New System.Windows.Forms.Integration.ElementHost()
        elementHost.AutoSize = True
        elementHost.Size = Panel1.Size
        Panel1.Controls.Add(elementHost)
        elementHost.Child = PDFViewer
        elementHost.Margin = New Windows.Forms.Padding(0, 0, 0, 0)
        elementHost.Region = New System.Drawing.Region()
        elementHost.BackColor = Color.White

        strtemppdffilename = strpdffname
        strexamname = strexname

        ' Annotation mode is switched on and the temporary PDF path is handed to the viewer, which
        ' loads that file for marking.
        PDFViewer.pdf_annotation = True
        PDFViewer.PDF_Filepath = strtemppdffilename

    End Sub

    ''' <summary>
    ''' The edits are saved before the host is disposed, so the viewer still exists when save_pdf
    ''' runs; Me.Close then raises FormClosing, where the scoring form is opened.
    ''' </summary>
    Private Sub butsaveandexit_Click(sender As Object, e As EventArgs) Handles butsaveandexit.Click
        PDFViewer.save_pdf()
        elementHost.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a UserClosing reason opens frmcalculatescore with the same file and exam name; closes
    ''' for other reasons, such as the application exiting, skip scoring.
    ''' </summary>
    Private Sub frmEditpdf_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim dialog_frmenterscore = New frmcalculatescore(strtemppdffilename, strexamname)
                dialog_frmenterscore.Show()
        End Select
    End Sub

    ''' <summary>
    ''' The table schema is always rebuilt, but the empty table is written to disk only when
    ''' examinerdet.xml does not exist yet, so existing records are never overwritten here.
    ''' </summary>
    Private Sub create_xmlfile()
        Call create_examinetable()
        If System.IO.File.Exists(Modcon.App_path & "\corrected_anspaper\" & "examinerdet.xml") = False Then
            dtexaminer.WriteXml(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml")
        End If
    End Sub
    ''' <summary>
    ''' The three string columns form the schema that ReadXml fills, so rows read back keep the
    ''' filename, corrected and uploaded fields.
    ''' </summary>
    Private Sub create_examinetable()
        dtexaminer = New DataTable("ExaminerDet")
        Dim dc As DataColumn
        dc = New DataColumn()

        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "filename"
        dc.Caption = "FileName"
        dtexaminer.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "corrected"
        dc.Caption = "Corrected"
        dtexaminer.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "uploaded"
        dc.Caption = "Uploaded"
        dc.ReadOnly = False
        dtexaminer.Columns.Add(dc)

    End Sub
    Private Sub procto_writetoxml()

        create_xmlfile()
        If System.IO.File.Exists(Modcon.App_path & "\corrected_anspaper\" & "examinerdet.xml") = True Then
            ' Rows are cleared first so the file's contents replace whatever the table held,
            ' rather than being appended to it.
            dtexaminer.Rows.Clear()
            dtexaminer.ReadXml(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml")
        End If
        Dim row() As DataRow
        Dim datarow As DataRow

        ' Apostrophes are doubled so the filter stays valid; a file named o'neil.pdf becomes the
        ' filter filename='o''neil.pdf'.
        row = dtexaminer.Select("filename='" & Replace(strtemppdffilename, "'", "''") & "'")
        If (row.Length = 0) Then

            datarow = dtexaminer.NewRow()
            datarow.Item(("filename")) = strtemppdffilename
            datarow.Item(("corrected")) = "yes"
            datarow.Item(("uploaded")) = "no"
            dtexaminer.Rows.Add(datarow)
            dtexaminer.AcceptChanges()
        Else

            ' Every row whose filename matches is reset to corrected yes and uploaded no, so a
            ' re-marked paper is flagged for upload again.
            For Each drRow As DataRow In dtexaminer.Rows
                If drRow.Item("filename") = strtemppdffilename Then
                    drRow.Item(("filename")) = strtemppdffilename
                    drRow.Item(("corrected")) = "yes"
                    drRow.Item(("uploaded")) = "no"
                End If
            Next
        End If
        ' The whole table is written back before uploading, so the file that is sent holds the
        ' latest status.
        dtexaminer.WriteXml(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml")
        procto_upload_examinerdet_xmlfile()
    End Sub
    Private Sub procto_upload_examinerdet_xmlfile()

        Dim strusername As String = ""
        Dim strfilename As String = "examinerdet.xml"

        checkfor_ftploginfile()
        Dim strservername As String = functoretfinalftppath()
        Dim strfile As String
        strfile = Modcon.App_path() & "\corrected_anspaper" & "\" & strfilename
        ' Mode 1 builds the remote folder from the candidate id and mode 2 from the admin id; any
        ' other mode leaves the user part empty.
        If gstrmode = "1" Then
            strusername = "User" + gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strusername = "User" + gstradminid & "_" & strexamname
        End If

        Dim strfiletobeuploaded As String = strfile
        Try
            System.Net.ServicePointManager.SecurityProtocol =
                (System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls12 Or
                System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Ssl3)
            ' With candidate id 7 and exam Maths, the target is the server path followed by
            ' /User7_Maths/examiner_uploads/examinerdet.xml.
            Dim request As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(strservername & "/" & strusername & "/examiner_uploads/" & strfilename), System.Net.FtpWebRequest)

            request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            Dim fileBuf() As Byte = IO.File.ReadAllBytes(strfiletobeuploaded)

            Dim stream As IO.Stream = request.GetRequestStream
            ' Finally closes the request stream even if Write throws.
            Try
                stream.Write(fileBuf, 0, fileBuf.Length)

            Finally
                stream.Close()
                stream.Dispose()
            End Try

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
