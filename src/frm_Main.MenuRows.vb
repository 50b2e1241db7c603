' Handles clicks in a shared popup row list that serves as the drop-down for several menus, plus
' the up/down row stepping buttons for the cart list and the market picker. wkMenuIndex, set
' before the popup is shown, decides what each row index means; the click handler hides the popup,
' acts on the row and always resets wkMenuIndex to None, as losing focus does too. Most menu rows
' open a modal form and, on OK, refresh the main view by running a section button's click handler
' or reloading the current list. The step buttons move the cart selection by one row and set which
' direction stays enabled.
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub advL_MenuSys_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles advL_MenuSys.CellClick

        ' The sound plays on every click, before it is known which menu the row belongs to.
        PlayMenuSound(Soundtype.MenuSelect)

        ' The same row index means different things per menu (row 0 is "new unity" under mnuNew
        ' but "lists" under mnuData), so the menu kind must be checked first.
        Select Case wkMenuIndex

            '-- MenuNew ---------------------------------------------------------------------------------------------
            Case MenuType.mnuNew

                ' This flips visibility; since the click came from the showing list, it hides the
                ' popup before any dialog opens over it.
                advL_MenuSys.Visible() = Not (advL_MenuSys.Visible)

                Select Case e.RowIndex

                    Case 0 ' new unity
                        ' WaitCursor is set before building the editor, because constructing the
                        ' form can take a moment.
                        Cursor.Current = Cursors.WaitCursor
                        ' The False and "" arguments open the editor for a new record rather than
                        ' an existing one.
                        Dim frmNew As New frm_Unity(False, "")
                        If frmNew.ShowDialog() = DialogResult.OK Then
                            ' On OK, the matching section button's click handler is run so the
                            ' main view reacts to the added record; on Cancel the view is left as
                            ' it was.
                            cmdUnity.PerformClick()
                        End If
                        ' Forms shown with ShowDialog are not disposed when they close, so each
                        ' editor is disposed here after its result is read.
                        frmNew.Dispose()

                    Case 1 ' new category
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmNew As New frm_Categories(False, "")
                        If frmNew.ShowDialog() = DialogResult.OK Then
                            cmdCategory.PerformClick()
                        End If
                        frmNew.Dispose()

                    Case 2 ' new article
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmNew As New frm_Articles(False, "")
                        If frmNew.ShowDialog() = DialogResult.OK Then
                            cmdArticles.PerformClick()
                        End If
                        frmNew.Dispose()

                    Case 3 ' new market
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmNew As New frm_Markets(False, "")
                        If frmNew.ShowDialog() = DialogResult.OK Then
                            cmdMarkets.PerformClick()
                        End If
                        frmNew.Dispose()

                    Case 4 ' new list
                        Cursor.Current = Cursors.WaitCursor
                        ' frm_List takes four arguments rather than two; the False/""/False values
                        ' follow the same new-record pattern as the other editors.
                        Dim frmNew As New frm_List(False, False, "", False)
                        If frmNew.ShowDialog() = DialogResult.OK Then
                            cmdLists.PerformClick()
                        End If
                        frmNew.Dispose()

                End Select

                '-- MenuStats ---------------------------------------------------------------------------------------------
            Case MenuType.mnuStats

                advL_MenuSys.Visible() = Not (advL_MenuSys.Visible)

                Select Case e.RowIndex

                    Case 0 ' admin stats
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmStatsAdmin As New frm_Stats(frm_Stats.StatsType.Admin)
                        frmStatsAdmin.ShowDialog()

                    Case 1 ' annual stats
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmStatsYearly As New frm_Stats(frm_Stats.StatsType.Yearly)
                        frmStatsYearly.ShowDialog()

                    Case 2 ' month stats
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmStatsMonth As New frm_Stats(frm_Stats.StatsType.Monthly)
                        frmStatsMonth.ShowDialog()

                    Case 3 ' category stats
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmStatsCategory As New frm_Stats(frm_Stats.StatsType.Category)
                        frmStatsCategory.ShowDialog()

                End Select

                '-- MenuExtra ---------------------------------------------------------------------------------------------
            Case MenuType.mnuExtra

                advL_MenuSys.Visible() = Not (advL_MenuSys.Visible)

                Select Case e.RowIndex

                    Case 0 ' help
                        ' Help texts come from the "S2GHelp" language section, looked up by the
                        ' keys below in display order.
                        Dim myLanguageClass As New int_pW_LanguageText("S2GHelp")
                        pnlHelp.Location = New Point(0, 0)

                        Dim sRowKeys() As String = {"Help_FirstSteps1", "Help_FirstSteps2", "Help_FirstSteps3", _
                                                    "Help_FirstSteps4", "Help_FirstSteps5", "Help_FirstSteps6", _
                                                    "Help_FirstSteps7", "Help_FirstSteps8", "Help_FirstSteps9", "Help_cmdHelp"}
                        Dim Row As Resco.Controls.Row
                        Dim sHelpText() As String

                        ' Old help rows are cleared first so reopening help does not append a
                        ' second copy.
                        ladvHelp.DataRows.Clear()
                        For Each skey As String In sRowKeys
                            With ladvHelp
                                Row = New Resco.Controls.Row(0, 0, 2)
                                ' Each message is split on "|" into a title and a text column;
                                ' sHelpText(1) needs at least one "|" in every message, and any
                                ' part after a second "|" is dropped.
                                sHelpText = myLanguageClass.getMessage(skey).Split("|".ToCharArray)
                                Row(0) = sHelpText(0)
                                Row(1) = sHelpText(1)
                                .DataRows.Add(Row)
                            End With
                        Next

                        ' The panel was moved to (0, 0) above and is brought to the front, so it
                        ' covers the main form.
                        pnlHelp.Visible = True
                        pnlHelp.BringToFront()

                        ' While help is open, toolbar button 2 shows pushed, button 3, the first
                        ' four main menu items and the minimize box are turned off; nothing here
                        ' turns them back on.
                        tbarMain.Buttons(2).Pushed = True
                        tbarMain.Buttons(3).Enabled = False
                        menuMain.MenuItems(0).Enabled = False
                        menuMain.MenuItems(1).Enabled = False
                        menuMain.MenuItems(2).Enabled = False
                        menuMain.MenuItems(3).Enabled = False
                        Me.MinimizeBox = False

                    Case 1 ' kleureninstellingen
                        Cursor.Current = Cursors.WaitCursor
                        ' Colors are reloaded only when the color dialog returns OK, but SetColors
                        ' runs either way and applies the colors currently loaded.
                        If int_pW_ColorSetter.ShowDialog() = DialogResult.OK Then
                            LoadColors()
                        End If
                        SetColors()

                    Case 2 ' algemene instellingen
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmSettings As New frm_Settings
                        If frmSettings.ShowDialog() = DialogResult.OK Then
                            ' After new settings, the scroll panel is moved back to the top, the
                            ' layout is redone and the current list is reloaded, so the new
                            ' settings apply to them.
                            pnlButtonScroll.Location = New Point(0, 0)
                            ' The resize handler is called directly, with the settings form as
                            ' sender, to redo the layout without a real resize.
                            frm_Main_Resize(frmSettings, New EventArgs)
                            LoadList(swCurrListID)

                            ' Without category headers, swExpandAll is cleared before cmdExpand's
                            ' handler runs, so that handler starts from the cleared state; the
                            ' button is then disabled while headers are off.
                            If Not InclCatHeader Then
                                swExpandAll = False
                                cmdExpand.PerformClick()
                                cmdExpand.Enabled = False
                            Else
                                cmdExpand.Enabled = True
                            End If
                        End If

                    Case 3 ' info
                        Cursor.Current = Cursors.WaitCursor
                        Dim frmShowInfo As New frm_Info
                        ' The info dialog's result is not used; it is only shown.
                        If frmShowInfo.ShowDialog() = DialogResult.OK Then
                        End If

                End Select
                '-- MenuData ---------------------------------------------------------------------------------------------
            Case MenuType.mnuData

                advL_MenuSys.Visible() = Not (advL_MenuSys.Visible)

                Select Case e.RowIndex

                    ' Select Case matches by value, so the reversed order of these cases has no
                    ' effect.
                    Case 4 ' exit Application
                        Application.Exit()

                    Case 3 ' export
                        Dim frmExport As New frm_createReport
                        frmExport.ShowDialog()

                    Case 2 ' database maintenance

                        ' Unregistered copies get a notice instead of the maintenance form, and
                        ' License.UnRegister is called after the message.
                        If License.REGISTERED = False Then
                            With modMain.int_pW_LanguageText
                                MessageBox.Show(.getMessage("msgInf_NotIncludedInShareware"), .getMessage("msgCapt_NotRegistered"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End With
                            License.UnRegister()
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            Dim frmMaint As New frm_Database
                            If frmMaint.ShowDialog() = DialogResult.OK Then
                                ' The current list ID is cleared before reloading, so no ID held
                                ' from before maintenance is passed to LoadList.
                                swCurrListID = ""
                                LoadList(swCurrListID)
                            End If
                        End If

                    Case 1 ' Browse import

                        If License.REGISTERED = False Then
                            With modMain.int_pW_LanguageText
                                MessageBox.Show(.getMessage("msgInf_NotIncludedInShareware"), .getMessage("msgCapt_NotRegistered"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End With
                            License.UnRegister()
                        Else
                            Cursor.Current = Cursors.WaitCursor
                            Dim frmImp As New frm_ListImp
                            If frmImp.ShowDialog() = DialogResult.OK Then
                            End If
                        End If

                    Case 0 ' lists
                        ' The section is changed first, because ShowPanels lays out the panels for
                        ' wkCurrSection.
                        wkCurrSection = Sections.Import
                        ShowPanels()

                End Select

        End Select

        ' Resetting here means a later click cannot act on a menu that is no longer shown.
        wkMenuIndex = MenuType.None

    End Sub

    Private Sub advL_MenuSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advL_MenuSys.LostFocus
        ' Leaving the popup closes it and forgets the menu, matching the reset at the end of a
        ' click.
        advL_MenuSys.Visible = False
        wkMenuIndex = MenuType.None
    End Sub

    Private Sub cmdLAdvDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLAdvDown.Click

        ' An open popup is closed first so it does not stay over the cart list.
        If advL_MenuSys.Visible Then
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If

        Try
            Dim iItem, iRecords As Integer
            ' The target is the row after the selected one. For example, with 5 rows and row 3
            ' selected, iItem is 4, which is Count - 1, so Down is disabled and Up is enabled.
            iItem = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow) + 1
            iRecords = ladvCart.DataRows.Count
            ladvCart.SelectedRow = ladvCart.DataRows.Item(iItem)

            ' The first-row check comes before the last-row check, so with a single row iItem 0
            ' disables Up and leaves Down enabled. FixedSingle marks a disabled button, Fixed3D an
            ' enabled one.
            If iItem = 0 Then
                cmdLAdvUp.Enabled = False
                cmdLAdvUp.BorderStyle = BorderStyle.FixedSingle
                cmdLAdvDown.Enabled = True
                cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D

            ElseIf iItem = ladvCart.DataRows.Count - 1 Then
                cmdLAdvUp.Enabled = True
                cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
                cmdLAdvDown.Enabled = False
                cmdLAdvDown.BorderStyle = BorderStyle.FixedSingle

            Else
                cmdLAdvUp.Enabled = True
                cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
                cmdLAdvDown.Enabled = True
                cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D

            End If

            ' Focus returns to the cart so the selected row stays highlighted after the button
            ' press.
            ladvCart.Focus()

        Catch ex As Exception
            ' If selecting the target row throws (for example when stepping past the end), the
            ' first row is selected instead, but only when a list is loaded and has rows.
            If swListLoaded AndAlso ladvCart.DataRows.Count <> 0 Then
                ladvCart.SelectedRow = ladvCart.DataRows.Item(0)
                ladvCart.Focus()
            End If
        End Try

    End Sub

    Private Sub cmdLAdvUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLAdvUp.Click

        If advL_MenuSys.Visible Then
            advL_MenuSys.Visible = False
            wkMenuIndex = MenuType.None
        End If

        Try

            Dim iItem, iRecords As Integer
            ' The target is the row before the selected one; with row 1 selected, iItem is 0 and
            ' Up becomes disabled.
            iItem = ladvCart.DataRows.IndexOf(ladvCart.SelectedRow) - 1
            ladvCart.SelectedRow = ladvCart.DataRows.Item(iItem)
            iRecords = ladvCart.DataRows.Count

            If iItem = 0 Then
                cmdLAdvUp.Enabled = False
                cmdLAdvUp.BorderStyle = BorderStyle.FixedSingle
                cmdLAdvDown.Enabled = True
                cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D

            ElseIf iItem = ladvCart.DataRows.Count - 1 Then
                cmdLAdvUp.Enabled = True
                cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
                cmdLAdvDown.Enabled = False
                cmdLAdvDown.BorderStyle = BorderStyle.FixedSingle

            Else
                cmdLAdvUp.Enabled = True
                cmdLAdvUp.BorderStyle = BorderStyle.Fixed3D
                cmdLAdvDown.Enabled = True
                cmdLAdvDown.BorderStyle = BorderStyle.Fixed3D

            End If

            ladvCart.Focus()

        Catch ex As Exception
            ' The same fallback as for Down applies: stepping above the first row lands on row 0
            ' when the list is loaded and not empty.
            If swListLoaded AndAlso ladvCart.DataRows.Count <> 0 Then
                ladvCart.SelectedRow = ladvCart.DataRows.Item(0)
                ladvCart.Focus()
            End If
        End Try

    End Sub

    Private Sub cbxMarketSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMarketSelect.SelectedIndexChanged
        If cbxMarketSelect.SelectedIndex <= 0 Then 'if All or nothing has been selected
            cmdNavigatorSet.Enabled = False
        Else
            cmdNavigatorSet.Enabled = True
        End If
        ' Market content is loaded for every selection, including index 0 and -1, using the
        ' displayed text rather than the index.
        LoadMarketContent(cbxMarketSelect.Text)
    End Sub

End Class
