Imports Resco.Controls

''' <summary>The dialogs the four menus open, driven from the program's start.</summary>
Public Class MenuDialogTests

    <Fact>
    Public Sub StatsAdminGroupsByYearMonthCategoryAndDeletesAGroup()
        Dim frm As frm_Main = StartProgram(True)
        ' The three sums are Dairy 3.50 in May 2023, Baking 1.25 in June 2023 and Dairy 2.00 in
        ' June 2024.
        SettleThreeLists()
        Dim Seen As New List(Of String)
        OpenFromMenu(Of frm_Stats)(frm.sysMenuStats, 0, Sub(dlg)
                                                            ' Choices 0 to 2 group by year, by month and by
                                                            ' category. For example, 2023 sums to 3.50 + 1.25 =
                                                            ' 4.75, and Dairy to 3.50 + 2.00 = 5.50.
                                                            For i As Integer = 0 To 2
                                                                dlg.cbxActionType.SelectedIndex = i
                                                                Seen.Add(Texts(dlg.ladvStats, 0) & "|" & Texts(dlg.ladvStats, 1))
                                                            Next
                                                            ' With category grouping still chosen, row 1 is
                                                            ' Dairy. Its delete cell removes both Dairy rows,
                                                            ' leaving Baking and a table count of 1.
                                                            AnswerMessage(DialogResult.Yes)
                                                            ClickCell(dlg.ladvStats, 1, 3)
                                                            Seen.Add(Texts(dlg.ladvStats, 0))
                                                            ClickToolbar(dlg.tbarMain, 0)
                                                        End Sub)
        Assert.Equal({"2023;2024|$4.75;$2.00", "May 2023;June 2023;June 2024|$3.50;$1.25;$2.00", "Baking;Dairy|$1.25;$5.50", "Baking"}, Seen)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM tblStatistics")))
    End Sub

    <Fact>
    Public Sub StatsHeadersShowTheSettledSumsAndExpandOneAtATime()
        Dim frm As frm_Main = StartProgram(True)
        SettleThreeLists()
        Dim Seen As New List(Of String)
        ' Menu rows 1, 2 and 3 open the statistics grouped by year, month and category.
        For Each Row As Integer In New Integer() {1, 2, 3}
            OpenFromMenu(Of frm_Stats)(frm.sysMenuStats, Row, Sub(dlg)
                                                                  Seen.Add(Texts(dlg.ladvStats, 1) & "|" & Texts(dlg.ladvStats, 2))
                                                                  ' Expanding the first group shows its amounts, for
                                                                  ' example 2023 gives $1.25 and $3.50. Expanding the
                                                                  ' last group closes the first one. Clicking the
                                                                  ' selected row closes it again, leaving only the
                                                                  ' headers.
                                                                  ClickCell(dlg.ladvStats, 0, 1)
                                                                  Seen.Add(Texts(dlg.ladvStats, 1))
                                                                  ClickCell(dlg.ladvStats, dlg.ladvStats.DataRows.Count - 1, 1)
                                                                  Seen.Add(Texts(dlg.ladvStats, 1))
                                                                  ClickCell(dlg.ladvStats, dlg.ladvStats.DataRows.IndexOf(dlg.ladvStats.SelectedRow), 1)
                                                                  Seen.Add(Texts(dlg.ladvStats, 1))
                                                                  ClickToolbar(dlg.tbarMain, 0)
                                                              End Sub)
        Next
        Assert.Equal({"2023;2024|$4.75;$2.00", "2023;$1.25;$3.50;2024", "2023;2024;$2.00", "2023;2024",
                      "May 2023;June 2023;June 2024|$3.50;$1.25;$2.00", "May 2023;$3.50;June 2023;June 2024", "May 2023;June 2023;June 2024;$2.00", "May 2023;June 2023;June 2024",
                      "Baking;Dairy|$1.25;$5.50", "Baking;$1.25;Dairy", "Baking;Dairy;$2.00;$3.50", "Baking;Dairy"}, Seen)
    End Sub

    <Fact>
    Public Sub HelpOfEachPageAndFirstStepsShowTextsWithIconsAndClose()
        Dim frm As frm_Main = StartProgram(True)
        ' The first action stays on the cart. The following ones open each page, and the last two
        ' open the first row of the data and extras menus.
        Dim Pages() As Action = {Sub()
                                 End Sub, AddressOf frm.cmdLists.PerformClick, AddressOf frm.cmdListSelect.PerformClick, AddressOf frm.cmdCash.PerformClick,
                                 AddressOf frm.cmdArticles.PerformClick, AddressOf frm.cmdMarkets.PerformClick, AddressOf frm.cmdCategory.PerformClick,
                                 AddressOf frm.cmdUnity.PerformClick, Sub()
                                                                          frm.sysMenuData.PerformClick()
                                                                          ClickCell(frm.advL_MenuSys, 0, 1)
                                                                      End Sub, Sub()
                                                                                   frm.sysMenuExtras.PerformClick()
                                                                                   ClickCell(frm.advL_MenuSys, 0, 1)
                                                                               End Sub}
        Dim Counts As New List(Of Integer)
        For i As Integer = 0 To Pages.Length - 1
            Pages(i)()
            ' Toolbar button 2 opens the help of the current page. The last action reaches its
            ' help texts through the extras menu alone, so it skips the button.
            If i < Pages.Length - 1 Then ClickToolbar(frm.tbarMain, 2)
            Assert.True(frm.pnlHelp.Visible)
            Counts.Add(frm.ladvHelp.DataRows.Count)
            For Each r As Row In frm.ladvHelp.DataRows
                ' Cell 0 of each help row must be a valid index into lstimg16, and the text in
                ' cell 1 must not contain '***'.
                Assert.InRange(CInt(r(0)), 0, frm.lstimg16.Images.Count - 1)
                Assert.DoesNotContain("***", CStr(r(1)))
            Next
            ' Button 2 closes the help again. Button 0 then returns from the page, except in the
            ' first round, which never left the cart.
            ClickToolbar(frm.tbarMain, 2)
            Assert.False(frm.pnlHelp.Visible)
            If i > 0 Then ClickToolbar(frm.tbarMain, 0)
        Next
        Assert.Equal({22, 8, 5, 4, 6, 8, 8, 8, 5, 10}, Counts)
        Assert.True(frm.menuMain.MenuItems(0).Enabled)
    End Sub

    <Fact>
    Public Sub ColoursChangeTheProgramAndStayAfterARestartAndCancelChangesNothing()
        Dim frm As frm_Main = StartProgram(True)
        Dim Before As Color = frm.pnlShopCart.BackColor
        Dim Shown As New List(Of Color)
        ' Cancel (button 1) runs first, then save (button 0). Shown collects swatch 0 on opening
        ' and the panel colour after closing: Before, Before, Before, then Olive.
        For Each Button As Integer In New Integer() {1, 0}
            OpenFromMenu(Of int_pW_ColorSetter)(frm.sysMenuExtras, 1, Sub(dlg)
                                                                         Dim Swatches As List(Of Button) = GetField(dlg, "Swatches")
                                                                         Shown.Add(Swatches(0).BackColor)
                                                                         Swatches(0).BackColor = Color.Olive
                                                                         Swatches(5).BackColor = Color.Teal
                                                                         ClickToolbar(GetField(dlg, "_tbarMain"), Button)
                                                                     End Sub)
            Shown.Add(frm.pnlShopCart.BackColor)
        Next
        Assert.Equal({Before, Before, Before, Color.Olive}.Select(Function(c) c.ToArgb), Shown.Select(Function(c) c.ToArgb))
        ' Swatch 5 sets the back colour of cart template 2.
        Assert.Equal(Color.Teal.ToArgb, frm.ladvCart.Templates(2).BackColor.ToArgb)
        ' StartProgram(False) starts again on the same data, and the saved colours are still in
        ' force.
        frm = StartProgram(False)
        Assert.Equal({Color.Olive.ToArgb, Color.Teal.ToArgb}, {frm.pnlShopCart.BackColor.ToArgb, frm.ladvCart.Templates(2).BackColor.ToArgb})
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndChangeTheCartAtOnceAndAfterARestart()
        Dim frm As frm_Main = StartProgram(True)
        Assert.True(frm.cmdCash.Visible AndAlso CategoryHeaders(frm) > 0)
        OpenFromMenu(Of frm_Settings)(frm.sysMenuExtras, 2, Sub(dlg)
                                                               ' Prices are turned off, the sound choice is set to
                                                               ' index 1 and category headers are disabled.
                                                               CType(dlg.detVSettings.Items("cbxPrices"), ItemComboBox).SelectedIndex = 0
                                                               CType(dlg.detVSettings.Items("cbxMenSound"), ItemComboBox).SelectedIndex = 1
                                                               CType(dlg.detVSettings.Items("chkCatHeader"), ItemCheckBox).Checked = False
                                                               ClickToolbar(dlg.tbarMain, 0)
                                                           End Sub)
        ' The three config flags are joined into one string, so a single assertion checks all of
        ' them.
        Assert.Equal("010", Scalar("SELECT fldWithMoney || fldAdd1 || fldAdd3 FROM tblConfigs"))
        ' The same effects are checked first in the running program and then after a restart.
        For Each Start As Boolean In New Boolean() {False, True}
            If Start Then frm = StartProgram(False)
            Assert.False(frm.cmdCash.Visible)
            Assert.False(frm.cmdExpand.Visible)
            Assert.True(PlaySound)
            Assert.DoesNotContain("$", frm.lblHeader.Text)
            Assert.Equal(0, CategoryHeaders(frm))
            Assert.True(frm.ladvCart.DataRows.Count > 2)
        Next
    End Sub

    <Fact>
    Public Sub InfoShowsVersionAndCultureAndRefusesAnyKeyWhileAnEmptyKeyChangesNothing()
        Dim frm As frm_Main = StartProgram(True)
        Dim Seen As New List(Of String)
        Dim Info As frm_Info = Nothing
        OpenFromMenu(Of frm_Info)(frm.sysMenuExtras, 3, Sub(dlg)
                                                           Info = dlg
                                                           Seen.Add(dlg.lblVersNr.Text)
                                                           Assert.True(dlg.dtvLicenseKey.Visible)
                                                           ' A typed key is refused with msgErr_WrongLicense
                                                           ' and the dialog stays visible. Clearing the key and
                                                           ' saving closes it with DialogResult.Cancel.
                                                           dlg.dtvLicenseKey.Items("dtvtxtLicenseKey").Text = "ABCD-1234"
                                                           AnswerMessage(DialogResult.OK, Seen)
                                                           ClickToolbar(dlg.tbarMain, 0)
                                                           Seen.Add(dlg.Visible.ToString)
                                                           dlg.dtvLicenseKey.Items("dtvtxtLicenseKey").Text = ""
                                                           ClickToolbar(dlg.tbarMain, 0)
                                                       End Sub)
        ' The version label holds the version followed by the culture name.
        Assert.Equal({GetVersion() & " en-US", int_pW_LanguageText.getMessage("msgErr_WrongLicense"), "True"}, Seen)
        Assert.Equal(DialogResult.Cancel, Info.DialogResult)
    End Sub

    <Fact>
    Public Sub ImportPageAddsCategoriesAndUnitsFromTheDataFileAndAnswersTheLiteImportWithTheNotice()
        Dim frm As frm_Main = StartProgram(True)
        ' Row 0 of the data menu leads to the import page.
        frm.sysMenuData.PerformClick()
        ClickCell(frm.advL_MenuSys, 0, 1)
        Dim Counts As New List(Of Integer)
        WhenShown(Of frm_Import)(Sub(dlg)
                                     ' The category dialog offers 11 entries. Clicking the first
                                     ' one leaves 1 row in ladvCatSort, and button 0 imports it.
                                     Counts.Add(dlg.ladvCategory.DataRows.Count)
                                     ClickCell(dlg.ladvCategory, 0, 1)
                                     Counts.Add(dlg.ladvCatSort.DataRows.Count)
                                     ClickToolbar(dlg.tbarMain, 0)
                                 End Sub)
        frm.cmdCatImport.PerformClick()
        WhenShown(Of frm_Import)(Sub(dlg)
                                     Counts.Add(dlg.ladvCategory.DataRows.Count)
                                     ' cmdDownAll moves all 9 units before saving, so 'kg' arrives
                                     ' with the description Kilogram.
                                     dlg.cmdDownAll.PerformClick()
                                     ClickToolbar(dlg.tbarMain, 0)
                                 End Sub)
        frm.cmdUnitImport.PerformClick()
        Assert.Equal({11, 1, 9}, Counts)
        Assert.Equal("Imported", Scalar("SELECT fldCategoryDescr FROM tblCategory WHERE fldCategoryName = 'Fruit'"))
        Assert.Equal("Kilogram", Scalar("SELECT fldUnityDescr FROM tblUnity WHERE fldUnityName = 'kg'"))

        Dim Seen As New List(Of String)
        ' With every unit imported, cmdUnitImport answers with msgInf_NoImportDataLeft. The
        ' registered handler would close a dialog with button 1 if one still opened. cmdLiteImport
        ' answers with msgInf_NotIncludedInShareware.
        WhenShown(Of frm_Import)(Sub(dlg) ClickToolbar(dlg.tbarMain, 1))
        AnswerMessage(DialogResult.OK, Seen)
        frm.cmdUnitImport.PerformClick()
        AnswerMessage(DialogResult.OK, Seen)
        frm.cmdLiteImport.PerformClick()
        Assert.Equal({int_pW_LanguageText.getMessage("msgInf_NoImportDataLeft"), int_pW_LanguageText.getMessage("msgInf_NotIncludedInShareware")}, Seen)
    End Sub

    <Fact>
    Public Sub ListExchangeExportsAListAndImportsItIntoAChosenListOrAsANewList()
        Dim frm As frm_Main = StartProgram(True)
        ' The export writes the list to the application folder under its name with the .S2Gl
        ' extension.
        Dim ExchangeFile As String = IO.Path.Combine(AppPath(), "Sample list.S2Gl")
        Dim Seen As New List(Of String)
        ' Actions run in the order export (0), import into the chosen list (2), then import as a
        ' new list (1).
        For Each Action As Integer In New Integer() {0, 2, 1}
            OpenGated(New frm_ListImp, Sub(dlg)
                                           Dim Fields As DetailView = CType(dlg, frm_ListImp).detView
                                           CType(Fields.Items("cbxAction"), ItemComboBox).SelectedIndex = Action
                                           CType(Fields.Items("cbxLocation"), ItemComboBox).SelectedIndex = 1
                                           ' Seen records the chosen list and the file name, or
                                           ' the chosen file for the imports, before saving.
                                           Seen.Add(Fields.Items("cbxList").Text & "|" & Fields.Items(If(Action = 0, "txtFileName", "cbxFiles")).Text)
                                           ClickToolbar(CType(dlg, frm_ListImp).tbarMain, 0)
                                       End Sub)
            If Action = 0 Then
                Assert.True(IO.File.Exists(ExchangeFile))
                ' Butter is removed so the following import can be seen restoring it. The No is
                ' set now for the next iteration's msgInf_DelImpFile question, which keeps the
                ' file for the last import.
                Scalar("DELETE FROM tblListContent WHERE fldArt = 'Butter'")
                AnswerMessages(Seen, DialogResult.No)
            ElseIf Action = 2 Then
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM tblListContent WHERE fldArt = 'Butter'")))
                ' These answers belong to the last import. No to msgQ_ImpListExists makes it
                ' create '1-Sample list', and Yes to msgInf_DelImpFile deletes the exchange file.
                AnswerMessages(Seen, DialogResult.No, DialogResult.Yes)
            End If
        Next
        ' The new list '1-Sample list' holds all 4 imported rows.
        Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM tblListContent c, tblLists l WHERE c.fldListGuid = l.fldListGuid AND l.fldListName = '1-Sample list'")))
        Assert.False(IO.File.Exists(ExchangeFile))
        Assert.Equal(Array.ConvertAll({"Sample list|Sample list", "Sample list|Sample list.S2Gl", "msgInf_DelImpFile", "Sample list|Sample list.S2Gl", "msgQ_ImpListExists", "msgInf_DelImpFile"},
                                      Function(t) If(t.Contains("|"), t, int_pW_LanguageText.getMessage(t))), Seen)
    End Sub

    <Fact>
    Public Sub DatabaseBackupRestoreAndCleanLeaveTheConnectionOpenAndAnExistingBackupIsNotOverwritten()
        StartProgram(True)
        Dim Backup As String = IO.Path.Combine(AppPath(), "Backup1.sdf")
        IO.File.Delete(Backup)
        Dim Seen As New List(Of String)
        Dim Names As New List(Of String)
        ' The actions are backup, backup again, restore and then action 2, each run on the file
        ' Backup1.
        For Each Action As Integer In New Integer() {0, 0, 1, 2}
            OpenGated(New frm_Database, Sub(dlg)
                                            Dim Fields As DetailView = CType(dlg, frm_Database).detView
                                            CType(Fields.Items("cbxAction"), ItemComboBox).SelectedIndex = Action
                                            CType(Fields.Items("cbxLocation"), ItemComboBox).SelectedIndex = 1
                                            Fields.Items("txtFileName").Text = "Backup1"
                                            If Action = 1 Then Fields.Items("cbxFiles").Text = "Backup1.sdf"
                                            ClickToolbar(CType(dlg, frm_Database).tbarMain, 0)
                                            ' If the dialog is still open after saving, button 1
                                            ' closes it so the loop can go on.
                                            If dlg.Visible Then ClickToolbar(CType(dlg, frm_Database).tbarMain, 1)
                                        End Sub)
            Assert.Equal(ConnectionState.Open, intConDatabase.State)
            Names.Add(CStr(Scalar("SELECT fldListName FROM tblLists WHERE fldDefault = 0")))
            ' After the first backup only, the list is renamed to 'Changed' and No is set for the
            ' second backup's overwrite question. The backup therefore still holds 'Sample list',
            ' which the restore brings back.
            If Action = 0 AndAlso Seen.Count = 0 Then
                Assert.True(IO.File.Exists(Backup))
                Scalar("UPDATE tblLists SET fldListName = 'Changed' WHERE fldDefault = 0")
                AnswerMessages(Seen, DialogResult.No)
            End If
        Next
        Assert.Equal({"Sample list", "Changed", "Sample list", "Sample list"}, Names)
        Assert.Equal({int_pW_LanguageText.getMessage("msgQ_FileExists")}, Seen)
        ' Afterwards the folder holds no other file whose name starts with dbShop2Go.sdf.
        Assert.Equal({"dbShop2Go.sdf"}, IO.Directory.GetFiles(AppPath(), "dbShop2Go.sdf*").Select(Function(f) IO.Path.GetFileName(f)))
        IO.File.Delete(Backup)
    End Sub

    <Fact>
    Public Sub ReportOfTheChosenListIsWrittenWhereTheSaveDialogSaysAndAListWithoutItemsIsRefused()
        Dim frm As frm_Main = StartProgram(True)
        Dim Report As String = IO.Path.Combine(IO.Path.GetTempPath(), "Shop2GoReport.htm")
        Dim Seen As New List(Of String)
        Dim Html As String = ""
        For Each Empty As Boolean In New Boolean() {False, True}
            IO.File.Delete(Report)
            ' The second round deletes every list item so that the report is refused.
            If Empty Then Scalar("DELETE FROM tblListContent")
            OpenFromMenu(Of frm_createReport)(frm.sysMenuData, 3, Sub(dlg)
                                                                     Seen.Add(dlg.dtlV_Report.Items("fldListe").Text)
                                                                     ' Grouping index 1 makes the report group by
                                                                     ' category, which the Dairy cell in the HTML shows.
                                                                     CType(dlg.dtlV_Report.Items("fldGruppierung"), ItemComboBox).SelectedIndex = 1
                                                                     ' SaveAs answers the save dialog with the temp path,
                                                                     ' and the created message names that path in place
                                                                     ' of FILENAME.
                                                                     SaveAs(Report)
                                                                     AnswerMessages(Seen, DialogResult.OK)
                                                                     dlg.cmdCreateReport.PerformClick()
                                                                     ClickToolbar(dlg.tbarMain, 0)
                                                                 End Sub)
            ' The HTML is read only in the first round, because the file is deleted at the start
            ' of each round and the empty list must not write it again.
            If Not Empty Then Html = IO.File.ReadAllText(Report)
        Next
        Assert.Equal({"Sample list", int_pW_LanguageText.getMessage("rpt_msgbox_created").Replace("FILENAME", Report), "", int_pW_LanguageText.getMessage("rpt_nodata")}, Seen)
        Assert.Contains(int_pW_LanguageText.getMessage("rpt_page1_text6"), Html)
        Assert.Contains("<td class=""cellTLeft40"">Dairy</td>", Html)
        Assert.False(IO.File.Exists(Report))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim frm As frm_Main = StartProgram(True)
        frm.sysMenuData.PerformClick()
        ' Row 4 of the data menu ends the program, and no form is left open afterwards.
        ClickCell(frm.advL_MenuSys, 4, 1)
        Assert.False(frm.Visible)
        Assert.Equal(0, Application.OpenForms.Count)
    End Sub

    ' Writes the sums of three settled lists the way frm_Settlement adds them to the statistics.
    Private Sub SettleThreeLists()
        ' Each value string gives the category, sum, year and month of one settled list.
        For Each Values As String In New String() {"'Dairy', 3.50, 2023, 5", "'Baking', 1.25, 2023, 6", "'Dairy', 2.00, 2024, 6"}
            Scalar("INSERT INTO tblStatistics (fldCat, fldSumCat, fldYear, fldMonth) VALUES (" & Values & ")")
        Next
    End Sub

    ' Opens a row of a menu; Action runs on the dialog of type T it opens.
    Private Sub OpenFromMenu(Of T As Form)(ByVal Menu As MenuItem, ByVal Row As Integer, ByVal Action As Action(Of T))
        Menu.PerformClick()
        WhenShown(Of T)(Action)
        ' The handler is registered before the menu row is clicked, so it is ready when the dialog
        ' opens.
        ClickCell(frmMain.advL_MenuSys, Row, 1)
    End Sub

    ' Opens a registered-only dialog behind the licence gate and drives it with Action.
    Private Sub OpenGated(ByVal Dialog As Form, ByVal Action As Action(Of Form))
        ' The handler is registered before ShowDialog, which returns only after the dialog closes.
        WhenShown(Of Form)(Action)
        Dialog.ShowDialog()
    End Sub

    Private Function CategoryHeaders(ByVal frm As frm_Main) As Integer
        ' It counts cart rows drawn with template 0 whose cell 2 is below 2. The settings test
        ' expects this to be 0 once category headers are off.
        Return frm.ladvCart.DataRows.Where(Function(r) r.TemplateIndex = 0 AndAlso CInt(r(2)) < 2).Count
    End Function

    Private Function Texts(ByVal List As AdvancedList, ByVal Cell As Integer) As String
        Dim s As New List(Of String)
        For Each r As Row In List.DataRows
            ' Convert.ToString turns Nothing and DBNull into empty text, so empty cells still keep
            ' their place between the semicolons.
            s.Add(Convert.ToString(r(Cell)))
        Next
        Return String.Join(";", s.ToArray)
    End Function
End Class
