Imports Resco.Controls

''' <summary>The program starts into the cart; the menus, the tool strip, the trial gate.</summary>
Public Class StartTests

    ''' <summary>
    ''' StartProgram(True) sets up a first run with the sample list. The test then checks that a
    ''' second start with False keeps the chosen list and clears swFirstRun.
    ''' </summary>
    <Fact>
    Public Sub StartOpensTheCartWithTheSampleListAndASecondStartKeepsTheData()
        Dim frm As frm_Main = StartProgram(True)
        Assert.Same(frm, frmMain)
        Assert.True(frm.pnlShopCart.Visible)
        Assert.Equal(" Sample list", frm.cmdListSelect.Text)
        Assert.True(frm.ladvCart.DataRows.Count > 3)
        Assert.Equal("Corner Shop", frm.cbxMarketSelect.Text)

        ' The new list is written straight into tblLists, so the picker has a second entry. The "
        ' Other" check after the restart shows that row 0 of ladvChoice is expected to be this
        ' list and that the choice survives the restart.
        Scalar("INSERT INTO tblLists (fldListName, fldShopDate) VALUES ('Other', '2000-01-01T00:00:00')")
        frm.cmdListSelect.PerformClick()
        ClickCell(frm.ladvChoice, 0, 0)
        frm = StartProgram(False)
        Assert.False(swFirstRun)
        Assert.Equal(" Other", frm.cmdListSelect.Text)
    End Sub

    <Fact>
    Public Sub EachMenuOpensItsListAndASecondClickClosesIt()
        Dim frm As frm_Main = StartProgram(True)
        ' Each menu is mapped to the row count its drop-down list must show. The menus are clicked
        ' in turn, and the one list control stays visible as it switches from menu to menu.
        Dim Menus As New Dictionary(Of MenuItem, Integer) From {{frm.sysMenuNew, 5}, {frm.sysMenuData, 5}, {frm.sysMenuStats, 4}, {frm.sysMenuExtras, 4}}
        For Each Menu As KeyValuePair(Of MenuItem, Integer) In Menus
            Menu.Key.PerformClick()
            Assert.True(frm.advL_MenuSys.Visible)
            Assert.Equal(Menu.Value, frm.advL_MenuSys.DataRows.Count)
        Next
        ' sysMenuExtras was the last menu opened, so a second click on it must hide the list.
        frm.sysMenuExtras.PerformClick()
        Assert.False(frm.advL_MenuSys.Visible)
    End Sub

    <Fact>
    Public Sub MenuRowsOpenTheirDialogsAndRegisteredRowsAnswerWithTheNotice()
        Dim frm As frm_Main = StartProgram(True)
        Dim Opened As New List(Of String)
        ' Each entry holds a menu, a row index clicked in column 1, and the form type that row
        ' must open. Stats rows 0 and 3 both lead to frm_Stats.
        Dim Dialogs() As Object = {New Object() {frm.sysMenuNew, 0, GetType(frm_Unity)}, New Object() {frm.sysMenuNew, 1, GetType(frm_Categories)},
                                   New Object() {frm.sysMenuNew, 2, GetType(frm_Articles)}, New Object() {frm.sysMenuNew, 3, GetType(frm_Markets)},
                                   New Object() {frm.sysMenuNew, 4, GetType(frm_List)}, New Object() {frm.sysMenuStats, 0, GetType(frm_Stats)},
                                   New Object() {frm.sysMenuStats, 3, GetType(frm_Stats)}, New Object() {frm.sysMenuData, 3, GetType(frm_createReport)},
                                   New Object() {frm.sysMenuExtras, 1, GetType(int_pW_ColorSetter)}, New Object() {frm.sysMenuExtras, 2, GetType(frm_Settings)},
                                   New Object() {frm.sysMenuExtras, 3, GetType(frm_Info)}}
        For Each Dialog As Object() In Dialogs
            CType(Dialog(0), MenuItem).PerformClick()
            ' The handler is set before the cell click so that it catches the form as it is shown.
            ' Cancelling returns control, and only the newest recorded name is compared.
            WhenShown(Of Form)(Sub(dlg)
                                   Opened.Add(dlg.GetType.Name)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
            ClickCell(frm.advL_MenuSys, CInt(Dialog(1)), 1)
            Assert.Equal(CType(Dialog(2), Type).Name, Opened(Opened.Count - 1))
        Next

        ' Data rows 1 and 2 open no dialog. AnswerMessage records the message text and answers OK,
        ' and the first recorded text must be the shareware notice.
        For Each Row As Integer In New Integer() {1, 2}
            Dim Seen As New List(Of String)
            frm.sysMenuData.PerformClick()
            AnswerMessage(DialogResult.OK, Seen)
            ClickCell(frm.advL_MenuSys, Row, 1)
            Assert.Equal(modMain.int_pW_LanguageText.getMessage("msgInf_NotIncludedInShareware"), Seen(0))
        Next

        ' Data row 0 opens the import panel inside the main form rather than a dialog.
        frm.sysMenuData.PerformClick()
        ClickCell(frm.advL_MenuSys, 0, 1)
        Assert.True(frm.pnlImport.Visible)
    End Sub

    <Fact>
    Public Sub ScrollButtonsMoveTheToolStripAndStopAtItsEnds()
        Dim frm As frm_Main = StartProgram(True)
        Assert.Equal(0, frm.pnlButtonScroll.Left)
        ' Back at the start must leave Left at 0. Five Next clicks must bring the strip's right
        ' edge to the container's width. One Back then moves it 30 pixels, so with a width of 200
        ' the right edge goes from 200 to 230.
        frm.cmdScrollBack.PerformClick()
        Assert.Equal(0, frm.pnlButtonScroll.Left)
        For i As Integer = 1 To 5
            frm.cmdScrollNext.PerformClick()
        Next
        Assert.Equal(frm.pnlButtonControl.Width, frm.pnlButtonScroll.Right)
        frm.cmdScrollBack.PerformClick()
        Assert.Equal(frm.pnlButtonControl.Width + 30, frm.pnlButtonScroll.Right)
    End Sub
End Class

Public Class TrialGateTests
    <Fact>
    Public Sub AFailingTrialOpensTheLicenceScreenAndEndsTheProgram()
        StartProgram(True)
        ' The stored first-start date in row 0 is set twenty days back, encrypted the way the
        ' licence code stores it, so that the next start fails the trial.
        Dim cmd As New SqlCeCommand("UPDATE tblConfigs SET fldP1 = @First WHERE fldID = 0", intConDatabase)
        cmd.Parameters.Add(New SqlCeParameter("@First", cylaRia.dev.License.EncryptDate(Date.Now.AddDays(-20).ToString)))
        cmd.ExecuteNonQuery()
        Dim Shown As Boolean
        ' The licence screen is frm_Info with dtvLicenseKey shown. Cancelling it must leave the
        ' main form hidden.
        WhenShown(Of frm_Info)(Sub(dlg)
                                   Shown = dlg.dtvLicenseKey.Visible
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        Dim frm As frm_Main = StartProgram(False)
        Assert.True(Shown)
        Assert.False(frm.Visible)
    End Sub
End Class
