' Click handlers for the main form's page buttons, all driven by the shared wkCurrSection field.
' The section buttons store a section and let ShowPanels show the matching panels. The detail-view
' button moves the cart rows between two template pairs, and swDetailView records which pair is in
' use. The back button closes the list or import panel, returns to the cart and reloads the
' current list.
#If PocketPC Then
Imports OpenNETCF
Imports OpenNETCF.Windows.Forms
#End If

Imports Microsoft.WindowsCE.Forms
Imports System.Drawing.Imaging
Imports System.Data.SqlServerCe
Imports MwText
Imports Shop2Go.BrirabexCore
Imports Shop2Go.BrirabexCore.UI
Imports Shop2Go.BrirabexCore.UserData
Imports Shop2Go.BrirabexCore.www
Imports Resco.Controls
Imports pocketWorks.int.ColorSelector

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "New Code 7/03"
    Private Sub cmdMarkets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMarkets.Click

        ' ShowPanels decides what to show from wkCurrSection, so the section must be set before it
        ' is called.
        Me.wkCurrSection = Sections.Markets

        Me.ShowPanels()
    End Sub

    Private Sub cmdArticles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArticles.Click

        Me.wkCurrSection = Sections.Articles

        Me.ShowPanels()
    End Sub

    Private Sub cmdCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCategory.Click

        Me.wkCurrSection = Sections.Categories

        Me.ShowPanels()
    End Sub

    Private Sub cmdUnity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnity.Click

        Me.wkCurrSection = Sections.Unity

        Me.ShowPanels()
    End Sub

    Private Sub cmdDetailView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetailView.Click

        ' An open system menu is closed and wkMenuIndex is reset so that it no longer counts as
        ' open.
        If Me.advL_MenuSys.Visible Then
            Me.advL_MenuSys.Visible = False
            Me.wkMenuIndex = MenuType.None
        End If

        ' Without a loaded list nothing changes, including the button image and swDetailView.
        If Me.swListLoaded Then

            If Me.swDetailView Then

                ' Rows showing template 3 or 4 get 1 as normal and 2 as selected; rows showing any
                ' other index keep their templates.
                Dim cartRow As Row
                For Each cartRow In Me.ladvCart.DataRows
                    If cartRow.CurrentTemplateIndex = 3 Then
                        cartRow.TemplateIndex = 1
                        cartRow.SelectedTemplateIndex = 2
                    ElseIf cartRow.CurrentTemplateIndex = 4 Then
                        cartRow.TemplateIndex = 1
                        cartRow.SelectedTemplateIndex = 2
                    End If
                Next

                ' The button image switches between list images 18 and 19 so it always matches
                ' swDetailView.
                cmdDetailView.Image = lstimg24.Images.Item(18)
                Me.swDetailView = False
            Else

                Dim cartRow As Row
                For Each cartRow In Me.ladvCart.DataRows
                    If cartRow.CurrentTemplateIndex = 1 Then
                        cartRow.TemplateIndex = 3
                        cartRow.SelectedTemplateIndex = 4
                    ElseIf cartRow.CurrentTemplateIndex = 2 Then
                        cartRow.TemplateIndex = 3
                        cartRow.SelectedTemplateIndex = 4
                    End If
                Next

                cmdDetailView.Image = lstimg24.Images.Item(19)
                Me.swDetailView = True
            End If

        End If

    End Sub

    Private Sub cmdChoiceBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChoiceBack.Click

        ' Only the Lists and Import sections have a panel to hide here; other sections go straight
        ' back to the cart.
        If Me.wkCurrSection = Sections.Lists Then
            Me.pnlTList.Visible = False
        ElseIf Me.wkCurrSection = Sections.Import Then
            Me.pnlImport.Visible = False
        End If

        Me.wkCurrSection = Sections.Cart
        ShowPanels()

        ' The list is reloaded after the cart panels have been shown.
        Me.LoadList(Me.swCurrListID)
    End Sub

#End Region

End Class
