' Builds and shows single- and multiple-choice questions for the exam form in one of two ways: as
' WinForms controls (a wrapping question label, an optional exhibit picture, and one radio button
' or check box per option with its own label), or as an HTML page in WebBrowser1. The HTML path
' reads Question.txt as the page header, appends an answer table holding <AnswerN> and
' <expln></expln> placeholders, and saves the result as Question1.txt. It then fills the
' <Question></Question>, answer and explanation placeholders and writes testexpln.html for the
' browser. Images named in IMG tags and exhibit paths are downloaded before display. Form-level
' state is shared across the methods, notably strtmpans (answer text and correct flag in
' alternating slots), intansopt, strsubqtype, blnshans and blnexpln.
Imports System.IO
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Math
Imports ExamModuleandTestEngine.Modcon
Imports Syncfusion.Pdf
Imports Syncfusion.PdfViewer.Windows

Partial Public Class frmExam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a plain-text question in panelques: scrolls to the top, adds a new label with the
    ''' question text, gives the table layout's first row all the space, then loads any exhibit. The
    ''' label must be added first, because the exhibit is positioned from the label's top and
    ''' height.
    ''' </summary>
    Private Sub populateSandMques(ByVal strtmpques As String)
        panelques.Visible = True
        panelques.VerticalScroll.Value = 0
        Dim strtmpcaption As String
        Dim intCommandWidth As Short
        strtmpcaption = strtmpques
        strtmpcaption = replace_doublequotes(strtmpcaption)
        ' Len is stored in a Short, so question text over 32767 characters raises an
        ' OverflowException here.
        intCommandWidth = Len(strtmpcaption)
        ' Add a label control to the question panel.
        lblmcsaques = New Label()
        lblmcsaques.Location = New Point(17, 19)
        lblmcsaques.Size = New Size(intCommandWidth, intCommandWidth)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = strtmpcaption
        panelques.Controls.Add(lblmcsaques)

        ' A zero height in MaximumSize means no height limit, so the autosized label wraps at 50
        ' pixels less than the panel width and grows downward.
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)

        proctoset_tablepanellayoutdef()
        fetchexhibitforsandmques()


    End Sub
    ''' <summary>
    ''' HTML question path: downloads the images the question refers to, then renders the question
    ''' and its options through the browser page instead of through WinForms controls.
    ''' </summary>
    Private Sub populate_htmltypeques(ByVal strtmpques As String)
        panelques.Visible = True
        panelques.VerticalScroll.Value = 0
        Dim strtmpcaption As String
        strtmpcaption = strtmpques

        ' This call only downloads files; the caption is not changed, since the helper works on
        ' its own ByVal copy.
        functoret_imagefile(strtmpcaption)
        strtmpcaption = replace_doublequotes(strtmpcaption)
        Dim intCommandWidth As Integer
        intCommandWidth = Len(strtmpcaption)
        displayquesin_webbrowser(strtmpcaption)


        proctoset_tablepanellayoutdef()

    End Sub

    ''' <summary>
    ''' Scans HTML text for IMG tags and downloads each SRC file through
    ''' proctodownload_examquesfiles; it returns nothing and leaves the caller's string unchanged.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)
        htmlstring = Trim(htmlstring)
        htmlstring = replace_doublequotes1(htmlstring)
        htmlstring = Replace(htmlstring, "<P>", " ")
        htmlstring = Replace(htmlstring, "</P>", " ")
        htmlstring = Replace(htmlstring, "<p>", " ")
        htmlstring = Replace(htmlstring, "</p>", " ")
        Dim input As String = htmlstring
        Dim matchIndex As Integer, src As Integer, strt As Integer, ending As Integer = Nothing
        Dim imageaddress As String = ""
        Dim strimgtag As String = "IMG"
        strimgtag = Regex.Escape(strimgtag)
        ' Regex.Escape leaves IMG as it is, and matching ignores case, so the letters img in plain
        ' text also count; each match then takes the first SRC found anywhere from that point on.
        For Each match As Match In Regex.Matches(input, strimgtag, RegexOptions.IgnoreCase)
            matchIndex = match.Index

            ' A match at index 0 is skipped.
            If matchIndex > 0 Then
                Dim linkage As String = input.Substring(matchIndex)
                src = InStr(linkage, "SRC", CompareMethod.Text)
                If src > 0 Then
                    ' Worked example: for linkage IMG SRC="a.png"> InStr gives 5 (1-based), so
                    ' strt is 9; IndexOf finds the closing quote at 0-based 14; Substring(8, 6)
                    ' yields "a.png with its opening quote, and removing quotes leaves a.png. This
                    ' depends on SRC being followed directly by = and a quote.
                    strt = src + 4
                    ending = linkage.IndexOf("""", strt)
                    If ending > -1 Then
                        imageaddress = linkage.Substring(strt - 1, ending + 1 - strt)
                        imageaddress = imageaddress.Replace("""", "")
                        ' An empty SRC="" leaves nothing to download.
                        If imageaddress <> "" Then
                            proctodownload_examquesfiles(imageaddress)

                        End If
                    End If
                End If
            End If

        Next match
    End Sub
    ''' <summary>
    ''' Collapses each doubled quote pair into one, so a""b becomes a"b; no return type is declared,
    ''' so the result comes back as Object.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strmatcher, strreplacewith As String
        strmatcher = """" & """"
        strreplacewith = """"
        strtmpstring = Replace(strtmpstring, strmatcher, strreplacewith)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Fills the page: append_tofile first rebuilds Question1.txt, then the question, each option
    ''' and optionally the explanation replace their placeholders, and the result is written to
    ''' testexpln.html, which the browser loads.
    ''' </summary>
    Private Sub displayquesin_webbrowser(ByVal strres As String)
        Dim strfileName As String
        Dim strcont, strnewcont, strans, strnewans1, strnewcont1, stransreplace As String

        strcont = ""
        strnewcont = ""
        strans = ""
        stransreplace = ""

        append_tofile()

        strres = replace_doublequotes(strres)

        ' Question1.txt must already exist: proctowritetofile only overwrites an existing file,
        ' and ReadAllText throws if the file is absent.
        strcont = System.IO.File.ReadAllText(App_path() & "\Question1.txt")
        strnewcont = strcont.Replace("<Question></Question>", strres)
        stransreplace = strnewcont
        Dim j As Integer


        ' strtmpans holds two slots per option, text then correct flag, so j advances by 2 and
        ' option n's text sits at index 2(n-1). <Answer1> does not match inside <Answer10>,
        ' because the closing bracket must follow the digit.
        For indans As Integer = 0 To intansopt - 1
            strans = strtmpans(j)
            strans = Replace(strans, "<P>", " ")
            strans = Replace(strans, "</P>", " ")
            functoret_imagefile(strans)
            strans = replace_doublequotes(strans)

            j = j + 1

            ' Each Replace works on the previous result, so all placeholders end up in one
            ' accumulated string; with zero options stransreplace keeps the text with only the
            ' question filled in.
            stransreplace = strnewcont.Replace("<Answer" & indans + 1 & ">", strans)
            strnewcont = stransreplace
            j = j + 1

        Next

        ' Images in the explanation are downloaded too; without blnexpln the page has no expln
        ' slot to fill.
        If blnexpln = True Then
            functoret_imagefile(strflashcard)
            strflashcard = replace_doublequotes(strflashcard)
            strnewcont1 = stransreplace.Replace("<expln></expln>", strflashcard)
        Else
            strnewcont1 = stransreplace
        End If
        strfileName = App_path() & "\" & "testexpln.html"
        ' The page is rewritten only when testexpln.html already exists; the browser navigates to
        ' that path either way.
        If System.IO.File.Exists(strfileName) = True Then
            Dim oWrite As System.IO.StreamWriter
            oWrite = New System.IO.StreamWriter(strfileName)
            oWrite.Write(strnewcont1)
            oWrite.Close()
        End If
        WebBrowser1.Visible = True
        WebBrowser1.Dock = DockStyle.Fill
        WebBrowser1.Navigate(strfileName)
    End Sub

    ''' <summary>
    ''' Builds the page skeleton in this order: the Question.txt header, a nested table with one row
    ''' per option, an optional Explanation row, then the closing tags, all written to
    ''' Question1.txt. Options are marked by their correct flags when blnshans or blnexpln is set;
    ''' otherwise every option starts unchecked.
    ''' </summary>
    Private Sub append_tofile()
        Dim anscount As Integer = 0
        Dim strcont, strtag, strans, strnewtag As String

        strcont = ""
        strtag = ""
        strans = ""
        strnewtag = ""

        strcont = System.IO.File.ReadAllText(App_path() & "\Question.txt")
        anscount = intansopt

        strtag = "<tr><td><table class=" & Chr(34) & "table1" & Chr(34) & ">" & vbNewLine
        strnewtag = "</table></td></tr>"

        If blnshans = True Or blnexpln = True Then
            strans = functoretanstagforshowansandexpln(anscount)
            strtag = strtag & strans & strnewtag
        Else
            strans = functoretanstagfordef(anscount)
            strtag = strtag & strans & strnewtag
        End If
        ' The row with the expln placeholder is appended only in explanation mode, matching the
        ' check in displayquesin_webbrowser.
        strnewtag = "<tr><td><br/></td></tr>" & vbNewLine & "<tr><td><p1>Explanation:</p1></td></tr>" & vbNewLine & "<tr>" & vbNewLine & "<td><expln></expln></td>" & vbNewLine & "</tr>"
        If blnexpln = True Then
            strtag = strtag & vbNewLine & strnewtag & vbNewLine & "</table>" & vbNewLine & "</p>" & vbNewLine & "</body></html>"
        Else
            strtag = strtag & vbNewLine & "</table>" & vbNewLine & "</p>" & vbNewLine & "</body></html>"
        End If
        strcont = strcont & vbNewLine & strtag
        proctowritetofile(strcont)

    End Sub
    ''' <summary>
    ''' One unchecked input row per option, each followed by an empty spacer row; an anscount of 0
    ''' gives an empty string.
    ''' </summary>
    Private Function functoretanstagfordef(ByVal anscount As Integer) As String
        Dim strcor, stranstag As String
        Dim i As Integer
        strcor = ""
        stranstag = ""
        For i = 1 To anscount Step 1
            stranstag = functoretcoranstag(i, "n")
            strcor = strcor & "<tr>" & vbNewLine & stranstag & vbNewLine & "</tr>" & vbNewLine & "<tr><td><br/></td><td><br/></td></tr>" & vbNewLine
        Next i
        Return strcor
    End Function
    ''' <summary>
    ''' Returns a table cell holding a radio button for subtype S or a check box for M, checked when
    ''' stranscor is y; any other subtype or flag yields an empty string. All inputs share the name
    ''' ans, so radios exclude each other in the page, and value carries the 1-based option number.
    ''' The label holds the &lt;AnswerN&gt; placeholder that is filled later.
    ''' </summary>
    Private Function functoretcoranstag(ByVal i As Integer, ByVal stranscor As String) As String
        Dim stranstag As String
        stranstag = ""
        If stranscor = "y" Then
            If strsubqtype = "S" Then
                stranstag = "<td><input type=" & Chr(34) & "radio" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " checked=" & Chr(34) & "checked" & Chr(34) & " id=" & Chr(34) & "on" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            ElseIf strsubqtype = "M" Then
                stranstag = "<td><input type=" & Chr(34) & "checkbox" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " checked=" & Chr(34) & "checked" & Chr(34) & " id=" & Chr(34) & "on" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "n" Then
            If strsubqtype = "S" Then
                stranstag = "<td><input type=" & Chr(34) & "radio" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " id=" & Chr(34) & "off" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            ElseIf strsubqtype = "M" Then
                stranstag = "<td><input type=" & Chr(34) & "checkbox" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " id=" & Chr(34) & "off" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            End If
        End If
        Return stranstag
    End Function
    ''' <summary>
    ''' Reads the same two-slot layout as displayquesin_webbrowser: text at j and flag at j+1. The
    ''' flag is converted to Integer, so a non-numeric flag throws, and only 1 marks the option
    ''' correct. Example: strtmpans {"Red","0","Blue","1"} with anscount 2 gives option 1 unchecked
    ''' and option 2 checked.
    ''' </summary>
    Private Function functoretanstagforshowansandexpln(ByVal anscount As Integer) As String
        Dim i As Integer
        Dim indans As Integer = 0
        Dim straccval, stranstag As String
        straccval = ""
        stranstag = ""
        Dim j As Integer
        Dim strtmp As String


        For i = 1 To anscount Step 1
            strtmp = strtmpans(j)
            j = j + 1
            indans = strtmpans(j)
            j = j + 1

            If indans = 1 Then
                stranstag = functoretcoranstagforshowans(i, "y")
                straccval = straccval & "<tr>" & vbNewLine & stranstag & vbNewLine & "</tr>" & vbNewLine & "<tr><td><br/></td><td><br/></td></tr>" & vbNewLine
            Else
                stranstag = functoretcoranstagforshowans(i, "n")
                straccval = straccval & "<tr>" & vbNewLine & stranstag & vbNewLine & "</tr>" & vbNewLine & "<tr><td><br/></td><td><br/></td></tr>" & vbNewLine

            End If


        Next i
        Return straccval
    End Function
    ''' <summary>
    ''' Same markup as functoretcoranstag, except that a correct option is checked and its cell also
    ''' gets a light green background (#90EE90).
    ''' </summary>
    Private Function functoretcoranstagforshowans(ByVal i As Integer, ByVal stranscor As String) As String

        Dim stranstag As String
        stranstag = ""
        If stranscor = "y" Then
            If strsubqtype = "S" Then
                stranstag = "<td bgcolor=" & Chr(34) & "#90EE90" & Chr(34) & "><input type=" & Chr(34) & "radio" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " checked=" & Chr(34) & "checked" & Chr(34) & " id=" & Chr(34) & "on" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            ElseIf strsubqtype = "M" Then
                stranstag = "<td bgcolor=" & Chr(34) & "#90EE90" & Chr(34) & "><input type=" & Chr(34) & "checkbox" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " checked=" & Chr(34) & "checked" & Chr(34) & " id=" & Chr(34) & "on" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            End If
        ElseIf stranscor = "n" Then
            If strsubqtype = "S" Then
                stranstag = "<td><input type=" & Chr(34) & "radio" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " id=" & Chr(34) & "off" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            ElseIf strsubqtype = "M" Then
                stranstag = "<td><input type=" & Chr(34) & "checkbox" & Chr(34) & " name=" & Chr(34) & "ans" & Chr(34) & " value=" & Chr(34) & i & Chr(34) & " id=" & Chr(34) & "off" & Chr(34) & " onclick = " & Chr(34) & "get_radio_value()" & Chr(34) & " /><label><Answer" & i & "></label></td>"
            End If
        End If
        Return stranstag
    End Function

    ''' <summary>
    ''' Overwrites Question1.txt with the page text plus a line break, but only when the file
    ''' already exists; nothing is created otherwise.
    ''' </summary>
    Private Sub proctowritetofile(ByVal head As String)
        Dim strfileName As String
        strfileName = App_path() & "\Question1.txt"
        If File.Exists(strfileName) = True Then
            Dim oWrite As System.IO.StreamWriter
            oWrite = New System.IO.StreamWriter(strfileName)
            oWrite.WriteLine(head)
            oWrite.Close()
        End If

    End Sub

    ''' <summary>
    ''' Creates or overwrites question.txt; Windows file names ignore case, so this is the file
    ''' append_tofile reads as Question.txt.
    ''' </summary>
    Private Sub procto_writeto_file(ByVal strtmptext As String)
        Dim FileName As String
        FileName = App_path() & "\question.txt"
        System.IO.File.WriteAllText(FileName, strtmptext)
    End Sub
    ''' <summary>
    ''' Gives the first row of TableLayoutPanel2 the whole height and collapses the second row to
    ''' zero.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()
        TableLayoutPanel2.RowStyles.Item(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles.Item(0).Height = 100
        TableLayoutPanel2.RowStyles.Item(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles.Item(1).Height = 0
    End Sub
    ''' <summary>
    ''' Copies the decoded image into a new Bitmap so the file stream can be closed. An image made
    ''' by Image.FromStream needs its stream to stay open, and the copy also keeps the file from
    ''' staying locked. A missing or unreadable file throws to the caller.
    ''' </summary>
    Private Sub add_imgeto_picbox(ByVal strimgpath As String)
        Dim ENIMAGEPATH As String = App_path() & "/" & strimgpath
        Dim bmp As Image
        Using frx As Stream = File.OpenRead(ENIMAGEPATH)
            Using img As Image = Image.FromStream(frx)
                bmp = New Bitmap(img)
            End Using
        End Using
        pictestletques.Image = bmp
    End Sub
    ''' <summary>
    ''' Places the exhibit 10 pixels under the question label and left-aligned with it; this must
    ''' run after the label has its autosized height.
    ''' </summary>
    Private Sub setlocationforexhibit()
        pictestletques.Left = lblmcsaques.Left
        pictestletques.Top = lblmcsaques.Top + lblmcsaques.Height + 10
    End Sub
    ''' <summary>
    ''' NA means no exhibit. The second dot-separated part of the path is compared with swf: such
    ''' files show the simulator button instead of a picture, and other files are loaded into
    ''' pictestletques.
    ''' </summary>
    Private Sub fetchexhibitforsandmques()

        If strexhibitpath <> "NA" Then

            Dim strarr() As String
            strarr = Split(strexhibitpath, ".")
            If strarr(1) = "swf" Then
                butsimulator.Visible = True
                Exit Sub
            End If
            pictestletques.Visible = True
            ' The file is fetched before it is loaded from the application folder. Any load or
            ' layout error hides the picture box, so the question text still shows.
            proctodownload_examquesfiles(strexhibitpath)
            Try
                add_imgeto_picbox(strexhibitpath)
                pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
                setlocationforexhibit()
            Catch ex As Exception
                pictestletques.Visible = False
            End Try

        Else
            pictestletques.Visible = False
            Exit Sub
        End If


    End Sub


    ''' <summary>
    ''' Adds option intansind as a radio button with a separate wrapping label. ReDim Preserve grows
    ''' the arrays only to that index, so options must be created in order from 0. The first option
    ''' sits 10 pixels below the exhibit when it is visible, otherwise below the question label. Tag
    ''' keeps strcorans with the control.
    ''' </summary>
    Private Sub create_radiobutton(ByVal intansind As Short, ByVal shqqid As Short, ByVal strans As String, ByVal strcorans As String)

        ReDim Preserve rdomcsa(intansind)
        ReDim Preserve lblmcsaans(intansind)
        rdomcsa(intansind) = New RadioButton
        lblmcsaans(intansind) = New Label
        rdomcsa(intansind).AutoSize = True
        rdomcsa(intansind).BackColor = Color.Snow
        lblmcsaans(intansind).AutoSize = True
        lblmcsaans(intansind).Size = New System.Drawing.Size(39, 13)
        rdomcsa(intansind).Size = New System.Drawing.Size(14, 13)
        rdomcsa(intansind).Font = New Font("Segoe UI", 11, FontStyle.Regular)
        lblmcsaans(intansind).Font = New Font("Segoe UI", 11, FontStyle.Regular)
        If intansind = 0 Then
            If pictestletques.Visible = True Then
                rdomcsa(intansind).Left = lblmcsaques.Left + 10
                lblmcsaans(intansind).Top = Me.pictestletques.Top + pictestletques.Height + 10
                rdomcsa(intansind).Top = lblmcsaans(intansind).Top + 2
            Else
                rdomcsa(intansind).Left = lblmcsaques.Left + 10
                lblmcsaans(intansind).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                rdomcsa(intansind).Top = lblmcsaans(intansind).Top + 2
            End If
            lblmcsaans(intansind).Left = rdomcsa(intansind).Left + 20
        Else

            ' Each later label goes 5 pixels under the previous label's bottom, so a multi-line
            ' option pushes the rest down; the button sits 2 pixels below its label's top and 20
            ' pixels to its left.
            rdomcsa(intansind).Left = rdomcsa(intansind - 1).Left
            lblmcsaans(intansind).Top = lblmcsaans(intansind - 1).Top + lblmcsaans(intansind - 1).Height + 5
            rdomcsa(intansind).Top = lblmcsaans(intansind).Top + 2
            lblmcsaans(intansind).Left = rdomcsa(intansind).Left + 20
        End If

        ' The button has no text of its own; its label carries the option so long text can wrap at
        ' the panel width minus 80.
        rdomcsa(intansind).Text = ""
        strans = replace_doublequotes(strans)
        lblmcsaans(intansind).Text = strans
        lblmcsaans(intansind).MaximumSize = New Size(panelques.Width - 80, 0)
        rdomcsa(intansind).Tag = strcorans
        rdomcsa(intansind).Name = "rdomcsa" & intansind
        ' All radio buttons share panelques as their container, so WinForms lets only one of them
        ' be checked at a time.
        panelques.Controls.Add(rdomcsa(intansind))
        panelques.Controls.Add(lblmcsaans(intansind))
        rdomcsa(intansind).Visible = True


    End Sub
    ''' <summary>
    ''' Check-box counterpart of create_radiobutton with the same layout rules; it shares the
    ''' lblmcsaans label array with that method.
    ''' </summary>
    Private Sub create_checkboxctls(ByVal intansind As Short, ByVal shqqid As Short, ByVal strans As String, ByVal strcorans As String)

        ReDim Preserve chkmcma(intansind)
        ReDim Preserve lblmcsaans(intansind)

        chkmcma(intansind) = New CheckBox
        lblmcsaans(intansind) = New Label
        chkmcma(intansind).AutoSize = True
        chkmcma(intansind).BackColor = Color.Snow
        lblmcsaans(intansind).AutoSize = True
        lblmcsaans(intansind).Size = New System.Drawing.Size(39, 13)
        chkmcma(intansind).Size = New System.Drawing.Size(14, 13)
        chkmcma(intansind).Font = New Font("Segoe UI", 11, FontStyle.Regular)
        lblmcsaans(intansind).Font = New Font("Segoe UI", 11, FontStyle.Regular)
        If intansind = 0 Then

            If pictestletques.Visible = True Then
                chkmcma(intansind).Left = lblmcsaques.Left + 10
                lblmcsaans(intansind).Top = Me.pictestletques.Top + pictestletques.Height + 10
                chkmcma(intansind).Top = lblmcsaans(intansind).Top + 2
            Else
                chkmcma(intansind).Left = lblmcsaques.Left + 10
                lblmcsaans(intansind).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                chkmcma(intansind).Top = lblmcsaans(intansind).Top + 2
            End If
            lblmcsaans(intansind).Left = chkmcma(intansind).Left + 20
        Else
            chkmcma(intansind).Left = chkmcma(intansind - 1).Left
            lblmcsaans(intansind).Top = lblmcsaans(intansind - 1).Top + lblmcsaans(intansind - 1).Height + 5
            chkmcma(intansind).Top = lblmcsaans(intansind).Top + 2
            lblmcsaans(intansind).Left = chkmcma(intansind).Left + 20
        End If

        chkmcma(intansind).Text = ""
        strans = replace_doublequotes(strans)
        lblmcsaans(intansind).Text = strans
        lblmcsaans(intansind).MaximumSize = New Size(panelques.Width - 80, 0)
        chkmcma(intansind).Tag = strcorans
        chkmcma(intansind).Name = "chkmcma" & intansind
        panelques.Controls.Add(chkmcma(intansind))
        panelques.Controls.Add(lblmcsaans(intansind))
        chkmcma(intansind).Visible = True


    End Sub
    ''' <summary>
    ''' The button's own back colour is the toggle. Control means answers are hidden, so a click
    ''' shows them and turns the button white; white means shown, so a click clears them and
    ''' restores Control. Any other colour makes the click do nothing.
    ''' </summary>
    Private Sub butshowans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowans.Click
        If butshowans.BackColor = Color.FromKnownColor(KnownColor.Control) Then
            butshowans.BackColor = Color.White
            Select Case strQuestType
                Case "S"
                    show_singletypeans()
                Case "M"
                    show_multipletypeans()
                Case "HT"
                    procto_show_htmlquesans()
                Case "PDF"
                    procto_showpdfquesans()
                Case "FB1"
                    Show_fillinblanktypeans()
                Case "DT2"
                    show_dragdroptype2ans()
                Case "DT3"
                    show_dragtype3ans()
                Case "HS"
                    show_hotspotquesans()

            End Select

        ElseIf butshowans.BackColor = Color.White Then
            ' For S, only the first checked radio is cleared, which is enough because at most one
            ' can be checked; M clears every checked box. Both restore the Snow back colour.
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
            Select Case strQuestType
                Case "S"
                    Dim i As Integer
                    For i = 0 To intansopt - 1 Step 1
                        If rdomcsa(i).Checked = True Then
                            rdomcsa(i).Checked = False
                            rdomcsa(i).BackColor = Color.Snow
                            lblmcsaans(i).BackColor = Color.Snow
                            Exit For
                        End If

                    Next i

                Case "M"
                    For i As Integer = 0 To intansopt - 1 Step 1
                        If chkmcma(i).CheckState = CheckState.Checked Then
                            chkmcma(i).CheckState = CheckState.Unchecked
                            chkmcma(i).BackColor = Color.Snow
                            lblmcsaans(i).BackColor = Color.Snow

                        End If

                    Next
                ' HTML questions are cleared by leaving show-answer mode, rebuilding the page file
                ' with unchecked rows, and displaying it again.
                Case "HT"
                    blnshans = False
                    append_tofile()
                    displayquesans()
                Case "PDF"

                    procto_showdefanspdfques()
                Case "FB1"
                    dispdefansfor_fillinblanktypeques()
                Case "DT2"
                    dispdefaultansfor_dragtype2ques()
                Case "DT3"
                    dispdefaultansfor_dragtype3ques()
                Case "HS"
                    dispdefansfor_hotspottypequestion()
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Clears the marked answer of a PDF question, choosing the control type from strsubqtype
    ''' instead of strQuestType.
    ''' </summary>
    Private Sub procto_showdefanspdfques()
        Dim strsubquestype As String
        Dim i As Integer
        strsubquestype = strsubqtype
        Select Case strsubquestype
            Case "S"
                For i = 0 To intansopt - 1 Step 1

                    If rdomcsa(i).Checked = True Then
                        rdomcsa(i).Checked = False
                        rdomcsa(i).BackColor = Color.Snow
                        Exit For
                    End If

                Next i

            Case "M"
                For i = 0 To intansopt - 1 Step 1
                    If chkmcma(i).CheckState = CheckState.Checked Then
                        chkmcma(i).CheckState = CheckState.Unchecked
                        chkmcma(i).BackColor = Color.Snow
                    End If

                Next

        End Select
    End Sub
End Class 'frmExam
