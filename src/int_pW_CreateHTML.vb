' Builds an HTML report of one list's rows from the tblListContent table in a SQL Server CE
' database and writes it to a file the user picks. createHTML drives the flow: it counts rows and
' groups to estimate the page total, copies a template file to the destination, then has
' createHTMLPage1, createHTMLBody and createHTMLTrailer append markup to the shared StringBuilder
' sbED. That buffer is finally appended to the copied file. The body loops over rows sorted by the
' grouping column, emitting a subtotal whenever the group value changes and a new page header when
' the line count reaches the per-page limit. The fields hold the running state these methods share
' (page and line counters, totals, current group), and nothing in the class resets them between
' calls on one instance.
Imports System.IO
Imports System.Text
Imports System.Data.SqlServerCe
Public Class int_pW_CreateHTML
    Dim daSelect As SqlCeDataAdapter
    Dim dlgSave As SaveFileDialog
    ''' <summary>
    ''' Collects all generated markup in memory; createHTML writes it to disk in one step at the
    ''' end, so nothing reaches the file until every section is built.
    ''' </summary>
    Dim sbED As New StringBuilder
    Dim idx As Integer
    ''' <summary>
    ''' Filled by loadData; createReportBody reads only its first table.
    ''' </summary>
    Dim dSet As New DataSet
    Dim dRow As DataRow
    Dim tmpString As String
    Dim wkFromString As String
    Dim wkToString As String
    Dim strXMLext As String = ".xml"
    Dim strCSVext As String = ".csv"
    Dim strHTMext As String = ".htm"
    Dim selectedList As String
    Dim selectedListName As String
    Dim selectedGroup As Integer
    Dim selectedVorlage As String
    Dim sqlOrder As String
    Dim sqlGroupBy As String
    Dim grpRead As String
    ''' <summary>
    ''' grpRead is the grouping value of the current row, grpPrevious the group the running subtotal
    ''' belongs to; rowZwSumme prints grpPrevious as the subtotal label.
    ''' </summary>
    Dim grpPrevious As String
    ''' <summary>
    ''' Holds a template whose "FILENAME" placeholder createHTML replaces in the field itself, so
    ''' after the first success the placeholder is gone for later calls on the same instance.
    ''' </summary>
    Dim msgBoxReportCreated As String = int_pW_LanguageText.getMessage("rpt_msgbox_created")
    Dim prtDate As String = Format(DateTime.Now, "d")
    ''' <summary>
    ''' Lines printed on the current page; createReportBody resets it to 0 when it starts a new
    ''' page.
    ''' </summary>
    Dim prtLines As Integer
    ''' <summary>
    ''' Incremented by every createReportHeader call and printed as the x of "page x/y".
    ''' </summary>
    Dim prtPages As Integer
    ''' <summary>
    ''' Stays True until the first row seeds grpPrevious, so the first row can never trigger a
    ''' subtotal.
    ''' </summary>
    Dim prtFirst As Boolean = True
    ''' <summary>
    ''' wkTotal is the grand sum of fldPrice over all rows; wkTotalGroup is the per-group sum that
    ''' rowZwSumme prints and then sets back to 0.
    ''' </summary>
    Dim wkTotal As Decimal
    Dim wkTotalGroup As Decimal
    'Max. Report Lines pro A4 Page
    Dim wkLines As Integer
    ''' <summary>
    ''' Line limit per page used for the portrait template; createHTML copies it into wkLines.
    ''' </summary>
    Dim wkLinesP As Integer = 55
    Dim wkLinesL As Integer = 40
    ''' <summary>
    ''' Estimated report lines and the page count derived from them in createHTML.
    ''' </summary>
    Dim wkLinesTotal As Integer
    Dim wkPagesTotal As Integer
    ''' <summary>
    ''' wkCounter is set by checkCounter to the list's row count, wkCounterGroup by
    ''' checkCounterGroup to the number of distinct group values.
    ''' </summary>
    Dim wkCounter As Integer
    Dim wkCounterGroup As Integer

    ''' <summary>
    ''' selGroup 0 sorts and subtotals by fldMarket, 1 by fldCat, 2 sorts by fldArt with only the
    ''' final subtotal. IncludeInfo adds the info table before the report. No Return statement is
    ''' reached, so the Boolean result is always False.
    ''' </summary>
    Public Function createHTML(ByVal selList As String, ByVal selListName As String, ByVal selGroup As Integer, ByVal IncludeInfo As Boolean) As Boolean
        selectedList = selList
        selectedGroup = selGroup
        selectedListName = selListName
        ' Pages are counted against the 55-line portrait limit.
        wkLines = wkLinesP
        dlgSave = New SaveFileDialog
        dlgSave.FileName = selListName
        dlgSave.Filter = "HTML|*" & strHTMext
        ' If the dialog is cancelled, nothing is written and no message appears.
        If dlgSave.ShowDialog() = DialogResult.OK Then
            ' checkCounter also sets wkCounter, which the line estimate below needs.
            If checkCounter() Then
                Try
                    ' Must run before the estimate, since it fills wkCounterGroup.
                    checkCounterGroup()
                    ' Each group adds two lines for its subtotal row and blank spacer, as
                    ' rowZwSumme counts them, plus two for the final totals; for example 100 rows
                    ' in 5 groups give 100 + 10 + 2 = 112.
                    wkLinesTotal = wkCounter + (wkCounterGroup * 2) + 2
                    ' The Double quotient is rounded up to an Integer. For example, 112 / 55 = 2.04
                    ' gives 3 pages, and 30 / 55 = 0.55 gives 1. The header prints this number as
                    ' the "of" part of "page x/y".
                    wkPagesTotal = CInt(Math.Ceiling(wkLinesTotal / wkLines))
                    ' If the result is 0, at least one page is forced.
                    If wkPagesTotal = 0 Then wkPagesTotal = 1
                    Cursor.Current = Cursors.WaitCursor
                    ' The template is looked up in the application folder.
                    selectedVorlage = "\prtDinA4P.htm"
                    Dim fSource As String
                    Dim fDest As String
                    fSource = modMain.AppPath() & selectedVorlage
                    fDest = dlgSave.FileName
                    ' The old file is deleted first because File.Copy without an overwrite flag
                    ' throws when the destination already exists.
                    File.Delete(fDest)
                    File.Copy(fSource, fDest)
                    'Info Page 1
                    If IncludeInfo = True Then createHTMLPage1()
                    'write report body
                    createHTMLBody()
                    'write trailer
                    createHTMLTrailer()
                    ' Opened in append mode so the markup goes after the template text just copied
                    ' into the file.
                    Dim objWriter As New System.IO.StreamWriter(dlgSave.FileName, True)
                    'create file from stringbuilder
                    objWriter.Write(sbED)
                    objWriter.Close()
                    Cursor.Current = Cursors.Default
                    ' The chosen path is put into the success message.
                    msgBoxReportCreated = msgBoxReportCreated.Replace("FILENAME", dlgSave.FileName)
                    MessageBox.Show(msgBoxReportCreated, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Catch ex As Exception
                    ' Any failure, including file or database errors, ends the report and shows
                    ' only the exception text; markup already built in sbED stays in the field.
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(ex.Message, "Info", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End Try
            Else
                ' Shown when the list has no rows and also when the count query failed, since
                ' checkCounter then returns False.
                MessageBox.Show(int_pW_LanguageText.getMessage("rpt_nodata"), "Info", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
            End If
        End If
    End Function
    ''' <summary>
    ''' Emits six pairs of rows, each a "!" marker cell with a heading text followed by an empty
    ''' cell with body text, all taken from the language table. It changes neither prtLines nor
    ''' prtPages, so this info table is not part of the page numbering.
    ''' </summary>
    Public Sub createHTMLPage1()
        sbED.Append("<table class=""hdrWidth"">")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBildWidth"">" & "!" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoTextWidth"">" & int_pW_LanguageText.getMessage("rpt_page1_text6") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBild"">" & "" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoText"">" & int_pW_LanguageText.getMessage("rpt_page1_text6_1"))
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBildWidth"">" & "!" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoTextWidth"">" & int_pW_LanguageText.getMessage("rpt_page1_text1") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBild"">" & "" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoText"">" & int_pW_LanguageText.getMessage("rpt_page1_text1_1"))
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<p>" & int_pW_LanguageText.getMessage("rpt_page1_text1_2") & "</p>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<p>" & int_pW_LanguageText.getMessage("rpt_page1_text1_3") & "</p>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBildWidth"">" & "!" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoTextWidth"">" & int_pW_LanguageText.getMessage("rpt_page1_text2") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBild"">" & "" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoText"">" & int_pW_LanguageText.getMessage("rpt_page1_text2_1"))
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBildWidth"">" & "!" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoTextWidth"">" & int_pW_LanguageText.getMessage("rpt_page1_text3") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBild"">" & "" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoText"">" & int_pW_LanguageText.getMessage("rpt_page1_text3_1"))
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBildWidth"">" & "!" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoTextWidth"">" & int_pW_LanguageText.getMessage("rpt_page1_text4") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBild"">" & "" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoText"">" & int_pW_LanguageText.getMessage("rpt_page1_text4_1"))
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBildWidth"">" & "!" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoTextWidth"">" & int_pW_LanguageText.getMessage("rpt_page1_text5") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoBild"">" & "" & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""infoText"">" & int_pW_LanguageText.getMessage("rpt_page1_text5_1"))
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</table>")
        sbED.Append(ControlChars.CrLf)
    End Sub
    ''' <summary>
    ''' The header must come first so prtPages is 1 before any row is printed.
    ''' </summary>
    Public Sub createHTMLBody()
        createReportHeader()
        createReportBody()
        createReportTrailer()
    End Sub
    ''' <summary>
    ''' Only closing tags are written here; no opening html or body tag is emitted anywhere in this
    ''' class.
    ''' </summary>
    Public Sub createHTMLTrailer()
        sbED.Append("</body>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</html>")
        sbED.Append(ControlChars.CrLf)
    End Sub
    ''' <summary>
    ''' Called once at the start of the body and again each time a page fills up; every call adds
    ''' one to prtPages.
    ''' </summary>
    Public Sub createReportHeader()
        'Report Header
        prtPages = prtPages + 1
        sbED.Append("<table class=""hdrWidthBreak"">")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""pageHeader"">" & int_pW_LanguageText.getMessage("rpt_list_header") & ": " & selectedListName & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</table>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<table class=""emptyRow""><tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""emptyRow""></td></tr></table>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<table class=""rowHdr1Def"" cellspacing=""0"" cellpadding=""0"" background=""#999999"">")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""rowHdrLeftText"">" & int_pW_LanguageText.getMessage("prtDate") & "</td>")
        sbED.Append(ControlChars.CrLf)
        ' Date and time are read on each call, so later page headers can show a later time than
        ' the first.
        sbED.Append("<td class=""rowHdrLeftValue"">" & Format(DateTime.Now, "d").ToString & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""rowHdrLeftText"">" & int_pW_LanguageText.getMessage("prtTime") & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""rowHdrLeftValue"">" & Format(DateTime.Now, "T").ToString & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""rowHdrLeftText"">" & int_pW_LanguageText.getMessage("prtPage") & "</td>")
        sbED.Append(ControlChars.CrLf)
        ' Prints for example "2/3", using the total estimated in createHTML.
        sbED.Append("<td class=""rowHdrLeftValue"">" & prtPages & "/" & wkPagesTotal & "</td>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</table>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<table class=""emptyRow""><tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""emptyRow""></td></tr></table>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<table class=""rowHdr1Def"" cellspacing=""0"" cellpadding=""0"">")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""cellHdrLeft30"">" & int_pW_LanguageText.getMessage("rpt_exp_cellhdr1") & "</td>")
        sbED.Append("<td class=""cellHdrLeft30"">" & int_pW_LanguageText.getMessage("rpt_exp_cellhdr2") & "</td>")
        sbED.Append("<td class=""cellHdrLeft30"">" & int_pW_LanguageText.getMessage("rpt_exp_cellhdr3") & "</td>")
        sbED.Append("<td class=""cellHdrRight20"">" & int_pW_LanguageText.getMessage("rpt_exp_cellhdr4") & "</td>")
        ' When WithMoney is False a blank cell takes the price header's place, keeping five
        ' columns in line with the data rows.
        If modMain.WithMoney = True Then sbED.Append("<td class=""cellHdrRight20"">" & int_pW_LanguageText.getMessage("rpt_exp_cellhdr5") & "</td>")
        If modMain.WithMoney = False Then sbED.Append("<td class=""cellHdrRight20"">" & "&nbsp" & "</td>")
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("</table>")
        sbED.Append(ControlChars.CrLf)
    End Sub
    Public Sub createReportBody()
        'daten einlesen
        loadData(dSet)
        ' Rows arrive sorted by the grouping column from loadData, so equal group values are
        ' adjacent; the change detection below depends on that order.
        For Each dRow In dSet.Tables(0).Rows
            'fode read einstellen
            Select Case selectedGroup
                Case 0
                    grpRead = dRow.Item("fldMarket")
                    If prtFirst = True Then prtFirst = False : grpPrevious = dRow.Item("fldMarket")
                Case 1
                    grpRead = dRow.Item("fldCat")
                    If prtFirst = True Then prtFirst = False : grpPrevious = dRow.Item("fldCat")
            End Select
            'auf zwischensumme prüfen
            Select Case selectedGroup
                Case 0, 1
                    ' With markets A, A, B the third row sees B differ from A, prints A's subtotal
                    ' from the first two prices, then makes B current; the subtotal is printed
                    ' before this row's price is added.
                    If grpRead <> grpPrevious Then
                        rowZwSumme()
                        grpPrevious = grpRead
                    End If
            End Select
            'check for new page with header
            If prtLines >= wkLines Then
                prtLines = 0
                'call pageheader
                createReportHeader()
            End If
            ' Values 1 to 5 each add one cell; 6 and 7 match no case. Case 1 opens a table and row
            ' before the first cell.
            For idx = 1 To 7
                Select Case idx
                    Case 1
                        rowTableStart()
                        sbED.Append("<tr>")
                        sbED.Append(ControlChars.CrLf)
                        sbED.Append("<td class=""cellLeft30"">" & dRow.Item("fldMarket") & "</td>")
                        sbED.Append(ControlChars.CrLf)
                    Case 2
                        sbED.Append("<td class=""cellLeft30"">" & dRow.Item("fldCat") & "</td>")
                        sbED.Append(ControlChars.CrLf)
                    Case 3
                        sbED.Append("<td class=""cellLeft30"">" & dRow.Item("fldArt") & "</td>")
                        sbED.Append(ControlChars.CrLf)
                    Case 4
                        sbED.Append("<td class=""cellRight20"">" & dRow.Item("fldQuantity") & "</td>")
                        sbED.Append(ControlChars.CrLf)
                    Case 5
                        ' The price cell is blanked rather than left out so the column count
                        ' matches the header.
                        If modMain.WithMoney = True Then
                            sbED.Append("<td class=""cellRight20"">" & dRow.Item("fldPrice") & "</td>")
                            sbED.Append(ControlChars.CrLf)
                        Else
                            sbED.Append("<td class=""cellRight20"">" & "&nbsp" & "</td>")
                            sbED.Append(ControlChars.CrLf)
                        End If
                End Select
            Next
            sbED.Append("</tr>")
            sbED.Append(ControlChars.CrLf)
            ' Totals add fldPrice whether or not WithMoney shows prices.
            wkTotal = wkTotal + dRow.Item("fldPrice")
            wkTotalGroup = wkTotalGroup + dRow.Item("fldPrice")
            ' Each data row counts as one line toward the page limit.
            prtLines = prtLines + 1
        Next
        sbED.Append("</table>")
        sbED.Append(ControlChars.CrLf)
        ' Closes out the last group, which no group change ever triggers. For selectedGroup 2
        ' grpPrevious is never set, so the label is empty and the amount equals the grand total.
        rowZwSumme()
        rowSumme()
    End Sub
    Public Sub emptyRow()
        sbED.Append("<table class=""emptyRow""><tr>")
        sbED.Append(ControlChars.CrLf)
        sbED.Append("<td class=""emptyRow""></td></tr></table>")
        sbED.Append(ControlChars.CrLf)
    End Sub
    Public Sub rowTableStart()
        sbED.Append("<table class=""hdrWidth"" cellspacing=""0"" cellpadding=""0"">")
        sbED.Append(ControlChars.CrLf)
    End Sub
    Public Sub rowTableEnde()
        sbED.Append("</table>")
        sbED.Append(ControlChars.CrLf)
    End Sub
    ''' <summary>
    ''' Prints the subtotal for grpPrevious from wkTotalGroup, formatted with "#,##0.00" so 1234.5
    ''' appears as 1,234.50 under a culture with comma grouping. Without WithMoney it emits only the
    ''' structural tags and spacer. It adds two to prtLines, matching the estimate in createHTML,
    ''' and restarts the group sum.
    ''' </summary>
    Public Sub rowZwSumme()
        rowTableEnde()
        rowTableStart()
        If modMain.WithMoney = True Then
            rowTableStart()
            sbED.Append("<tr>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft15"">" & int_pW_LanguageText.getMessage("rpt_grp_summe") & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft40"">" & grpPrevious & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft40"">" & "&nbsp" & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft45"">" & "&nbsp" & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTRight20"">" & "&nbsp" & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTRight20"">" & Format(wkTotalGroup, "#,##0.00") & "</td>")
            sbED.Append(ControlChars.CrLf)
        End If
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        rowTableEnde()
        'For Each Table leerzeile einfügen *********************************
        emptyRow()
        rowTableEnde()
        ' The subtotal row and the blank spacer row count as two lines.
        prtLines = prtLines + 2
        wkTotalGroup = 0
    End Sub
    ''' <summary>
    ''' Prints the grand total from wkTotal after the last subtotal; it does not change prtLines, as
    ''' no page break can follow it.
    ''' </summary>
    Public Sub rowSumme()
        rowTableStart()
        If modMain.WithMoney = True Then
            rowTableStart()
            sbED.Append("<tr>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft15"">" & int_pW_LanguageText.getMessage("rpt_grp_summe") & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft40"">" & int_pW_LanguageText.getMessage("rpt_grp_total") & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft40"">" & "&nbsp" & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTLeft45"">" & "&nbsp" & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTRight20"">" & "&nbsp" & "</td>")
            sbED.Append(ControlChars.CrLf)
            sbED.Append("<td class=""cellTRight20"">" & Format(wkTotal, "#,##0.00") & "</td>")
            sbED.Append(ControlChars.CrLf)
        End If
        sbED.Append("</tr>")
        sbED.Append(ControlChars.CrLf)
        rowTableEnde()
        'For Each Table leerzeile einfügen *********************************
        emptyRow()
        rowTableEnde()
    End Sub
    ''' <summary>
    ''' Writes one cell with the given width and the bottom-line class, adding right alignment when
    ''' cellAlignRight is True.
    ''' </summary>
    Public Sub printRow(ByVal cellWidth As String, ByVal cellValue As String, ByVal cellAlignRight As Boolean)
        If Not cellAlignRight Then
            sbEDwrite("<td width=" & cellWidth & " class=""linie_unten"">" & cellValue & "</td>")
        Else
            sbEDwrite("<td width=" & cellWidth & " " & "align=""right"" class=""linie_unten"">" & cellValue & "</td>")
        End If
    End Sub
    Public Sub sbEDwrite(ByVal htmlRow As String)
        sbED.Append(htmlRow)
        sbED.Append(ControlChars.CrLf)
    End Sub
    Public Sub createReportTrailer()
    End Sub
    ''' <summary>
    ''' A null list id is replaced by an empty string so the parameter always has a value. If a
    ''' SqlCeException occurs, the function falls through and returns False, the Boolean default.
    ''' </summary>
    Function checkCounter() As Boolean
        Dim strSQL As String
        Dim strList As String
        Dim sqlCmd As SqlCeCommand
        Try
            strList = selectedList
            If strList Is Nothing Then strList = ""
            strSQL = "Select count(*) from " & "tblListContent" & " where " & "fldListGuid" & " = @ListGuid"
            sqlCmd = New SqlCeCommand(strSQL, DBaseHandling.conDatabase)
            sqlCmd.Parameters.Add(New SqlCeParameter("@ListGuid", strList))
            ' The scalar count is converted through its string form to an Integer.
            wkCounter = CInt(sqlCmd.ExecuteScalar.ToString)
            If wkCounter > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As SqlCeException
        End Try
    End Function
    ''' <summary>
    ''' Chooses the column to group by; for a selectedGroup other than 0 to 2, sqlGroupBy keeps
    ''' whatever it held before. The function returns True in every case.
    ''' </summary>
    Function checkCounterGroup() As Boolean
        Select Case selectedGroup
            Case 0
                sqlGroupBy = "fldMarket"
            Case 1
                sqlGroupBy = "fldCat"
            Case 2
                sqlGroupBy = "fldArt"
        End Select
        Dim strSQL As String
        Dim strList As String
        Dim sqlCmd As SqlCeCommand
        Try
            strList = selectedList
            If strList Is Nothing Then strList = ""
            ' GROUP BY yields one row per distinct value, so the number of result rows is the
            ' number of groups.
            strSQL = "Select count(*) from " & "tblListContent" & " where " & "fldListGuid" & " = @ListGuid" & " group by " & sqlGroupBy
            sqlCmd = New SqlCeCommand(strSQL, DBaseHandling.conDatabase)
            sqlCmd.Parameters.Add(New SqlCeParameter("@ListGuid", strList))
            ' Each row of the grouped result is one group, so the rows are counted. On
            ' SqlCeException wkCounterGroup keeps its value.
            Dim grpCount As Integer = 0
            Dim sqlReader As SqlCeDataReader = sqlCmd.ExecuteReader()
            While sqlReader.Read()
                grpCount = grpCount + 1
            End While
            sqlReader.Close()
            wkCounterGroup = grpCount
        Catch ex As SqlCeException
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Builds an ORDER BY clause that starts with the grouping column so rows of one group are
    ''' adjacent, then loads all of the list's rows. It reuses the sqlGroupBy field for this clause,
    ''' overwriting the column name left by checkCounterGroup, which has already run by then.
    ''' </summary>
    Function loadData(ByRef dSet As DataSet)
        Dim sqlStr As String
        Dim strList As String

        Dim sqlOrderMarket As String = " order by fldMarket, fldCat, fldArt"
        Dim sqlOrderCat As String = " order by fldCat, fldArt"
        Dim sqlOrderArt As String = " order by fldArt"

        Select Case selectedGroup
            Case 0
                sqlGroupBy = sqlOrderMarket
            Case 1
                sqlGroupBy = sqlOrderCat
            Case 2
                sqlGroupBy = sqlOrderArt
        End Select

        Try
            strList = selectedList
            If strList Is Nothing Then strList = ""
            sqlStr = "Select * from " & "tblListContent" & " where " & "fldListGuid" & " = @ListGuid" & sqlGroupBy
            daSelect = New SqlCeDataAdapter(sqlStr, DBaseHandling.conDatabase)
            daSelect.SelectCommand.Parameters.Add(New SqlCeParameter("@ListGuid", strList))
            ' On SqlCeException no table is added; createReportBody's access to the first table
            ' then throws, and createHTML's Catch shows that message.
            daSelect.Fill(dSet, "tblListContent")
        Catch ex As SqlCeException
        End Try
    End Function
End Class
