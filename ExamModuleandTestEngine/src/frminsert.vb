''' <summary>
''' A form for choosing which question-type editor to open next. On load it reads the shared code in
''' gstrqtype and disables the radio button for that code, so the type already in use cannot be
''' picked again. The select button writes the chosen type's code into gstrqtype before creating the
''' matching editor form, shows that form and disposes this one. Closing the form instead, by the
''' window or by cancel, opens Frmauthor.
''' </summary>
Public Class frminsert
    ''' <summary>
    ''' The eight codes written here (S, M, DT1, DT2, DT3, TL, HS, FB1) are the same ones
    ''' visinvis_radiobut tests. S and M open the same form, frmmcsa, and differ only in the code
    ''' left in gstrqtype. If no button is checked, only the message is shown and this form stays
    ''' open.
    ''' </summary>
    Private Sub butselandclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butselandclose.Click
        If rdomcsa.Checked = True Then
            gstrqtype = "S"
            Dim frm As New frmmcsa()
            frm.Show()
            ' Dispose rather than Close, so FormClosing is not raised and Frmauthor is not opened
            ' on top of the new editor.
            Me.Dispose()
        ElseIf rdomcma.Checked = True Then
            gstrqtype = "M"
            Dim frm As New frmmcsa()
            frm.Show()
            Me.Dispose()
        ElseIf rdodndtype1.Checked = True Then
            gstrqtype = "DT1"
            Dim frm As New frmimagedragndrop()
            frm.Show()
            Me.Dispose()
        ElseIf rdodndtype2.Checked = True Then
            gstrqtype = "DT2"
            Dim frm As New frmdragndropmatchtype1()
            frm.Show()
            Me.Dispose()
        ElseIf rdodndtype3.Checked = True Then
            gstrqtype = "DT3"
            Dim frm As New frmdragndropmatchtype2()
            frm.Show()
            Me.Dispose()
        ElseIf rdotestlet.Checked = True Then
            gstrqtype = "TL"
            Dim frm As New frmtestlet()
            frm.Show()
            Me.Dispose()
        ElseIf rdohotspot.Checked = True Then
            gstrqtype = "HS"
            Dim frm As New frmhotspot()
            frm.Show()
            Me.Dispose()
        ElseIf rdofillinblanktype1.Checked = True Then
            gstrqtype = "FB1"
            Dim frm As New Frmfillinblanktypeques()
            frm.Show()
            Me.Dispose()

        Else : MsgBox("Plese select the question type")

        End If

    End Sub


    ''' <summary>
    ''' Only UserClosing opens Frmauthor. That includes a programmatic Close(), such as the one in
    ''' butcancel_Click. Other reasons, such as a system shutdown, close without opening anything.
    ''' </summary>
    Private Sub frminsert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frm As New Frmauthor()
                frm.Show()
                Me.Dispose()
        End Select

    End Sub

    Private Sub frminsert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        visinvis_radiobut()
    End Sub
    ''' <summary>
    ''' If gstrqtype holds none of the eight codes, no helper runs and every button keeps its
    ''' designer state. For example, after the hotspot editor sets HS, visinvis_forhotspot disables
    ''' only rdohotspot.
    ''' </summary>
    Private Sub visinvis_radiobut()
        If gstrqtype = "S" Then
            visinvis_formcsa()
        ElseIf gstrqtype = "M" Then
            visinvis_formcma()
        ElseIf gstrqtype = "DT1" Then
            visinvis_forDT1()
        ElseIf gstrqtype = "DT2" Then
            visinvis_forDT2()
        ElseIf gstrqtype = "DT3" Then
            visinvis_forDT3()
        ElseIf gstrqtype = "TL" Then
            visinvis_fortestlet()
        ElseIf gstrqtype = "HS" Then
            visinvis_forhotspot()
        ElseIf gstrqtype = "FB1" Then
            visinvis_forfillinblanktype1()
        End If

    End Sub
    ''' <summary>
    ''' Each visinvis helper sets all eight buttons explicitly, enabling seven and disabling the one
    ''' for the current code. The result therefore does not depend on an earlier state of the
    ''' buttons.
    ''' </summary>
    Private Sub visinvis_forfillinblanktype1()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = False
    End Sub
    Private Sub visinvis_formcsa()
        rdomcsa.Enabled = False
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_formcma()
        rdomcsa.Enabled = True
        rdomcma.Enabled = False
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_forDT1()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = False
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_forDT2()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = False
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_forDT3()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = False
        rdotestlet.Enabled = True
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_fortestlet()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = False
        rdohotspot.Enabled = True
        rdofillinblanktype1.Enabled = True
    End Sub
    Private Sub visinvis_forhotspot()
        rdomcsa.Enabled = True
        rdomcma.Enabled = True
        rdodndtype1.Enabled = True
        rdodndtype2.Enabled = True
        rdodndtype3.Enabled = True
        rdotestlet.Enabled = True
        rdohotspot.Enabled = False
        rdofillinblanktype1.Enabled = True
    End Sub

    ''' <summary>
    ''' Close goes through frminsert_FormClosing with CloseReason.UserClosing, so cancelling also
    ''' returns to Frmauthor.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class
