' Adds two event handlers to the main form. The first turns a click on a column header of the
' Resco AdvancedList ladvChoice into a jump to the first data row whose key text starts with one
' of the letters tied to that header. The second opens the list dialog for the currently selected
' list and, when that dialog closes with OK, reloads the market content. The header handler reads
' the shared section state wkCurrSection to decide which cell holds the key text. The quick-add
' handler relies on swCurrListID having been set elsewhere, and while it is empty the button does
' nothing. Option Strict Off lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Microsoft.WindowsCE.Forms

Imports System.Data.Common

Imports OpenNETCF
Imports OpenNETCF.Drawing

Imports Resco.Controls           'AdvancedList (Resco)

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Class level declarations --------------------------------------------------"

#End Region    'Class level declarations ----------------------------------------------

#Region "Methods-------------------------------------------------------------------"


    '****************************************************************************
    '*  SUB:                                                                    *
    '*  -  Capture 'View Header Click' and perform action                       *
    '*                                                                          *
    '*  Called from: ladvChoice.HeaderClick                                     *
    '*                                                                          *
    '*  Input: Sender,e (Cell Header click event args)                          *
    '*                                                                          *
    '*                                                                          *
    '*  Calls:                                                                  *
    '*                                                                          *
    '*  Output:                                                                 *
    '*                                                                          *
    '*                                                                          *
    '*  Issues / Details:                                                       *
    '*                                                                          *
    '*  Rev:                                                                    *
    '****************************************************************************
    Private Sub ladvChoice_HeaderClick(ByVal sender As Object,
                                       ByVal e As Resco.Controls.CellEventArgs) _
                                        Handles ladvChoice.HeaderClick

        ' The row under test; after an Exit For it is the row that was scrolled into view.
        Dim lrwCurRow As Resco.Controls.Row
        ' Holds the row's key text first, then only its first character, so every test below
        ' compares a single character.
        Dim lswAZ As String
        ' Used only as the Catch variable, which throws away the exception Int32.Parse raises when
        ' the first character is not a digit.
        Dim lexError As Exception

        ' Even header indices 0 to 16 each map to a letter group: 0 takes digits 1-9 plus A and B,
        ' 2 takes C-E, and so on in threes up to 16 for X-Z. Any other index, including every odd
        ' one, matches no Case and leaves the list where it is.
        Select Case e.CellIndex                             'Capture click event for Column Header.

            ' Column 0 is the only group that also accepts rows starting with a digit.
            Case 0
                ' Rows are walked in display order, so the first row matching any letter of the
                ' group wins, not the earliest letter. For example, rows "Bay", "Ash" scroll to
                ' "Bay" because it is reached first. If no row matches, the loop ends without
                ' scrolling.
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    ' In the Unity section the key text sits in cell 0, and in every other section
                    ' it sits in cell 1, so the same header works for both layouts.
                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    ' Only the first character is kept; the digit and letter tests below work on
                    ' this one character.
                    lswAZ = lswAZ.Substring(0, 1)

                    ' Parsing a single character succeeds only for "0" to "9". A letter throws,
                    ' the Catch swallows it, and control falls through to the letter tests.
                    Try
                        ' A row starting "7" parses to 7 and is shown. A row starting "0" parses
                        ' to 0 and is passed over, so zero-led rows are never a target.
                        Dim lintAZ As Integer = Int32.Parse(lswAZ)      'if it's a number then
                        'carry on
                        If lintAZ <> 0 Then
                            ' Scrolls ladvChoice so this row is in view; the Exit For that follows
                            ' stops the walk at this first hit.
                            ladvChoice.EnsureVisible(lrwCurRow, True)
                            Exit For
                        End If
                    Catch lexError
                        'blank for end of Try-Catch
                    End Try

                    ' ToUpper makes the test case-insensitive, so "apple" and "Apple" both stop
                    ' here.
                    If (lswAZ.ToUpper = "A") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "B") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' Same walk as column 0 but without the digit test, looking for C, D or E.
            Case 2
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    ' The three separate tests act as one test for C, D or E, since each exits the
                    ' loop the same way.
                    If (lswAZ.ToUpper = "C") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "D") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "E") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' F, G or H. With rows "Apple", "Fig", "Grape", "Apple" fails all three tests and
            ' "Fig" is the first match.
            Case 4
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "F") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "G") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "H") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' I, J or K, using the same walk and key-cell choice as the groups above.
            Case 6
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "I") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "J") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "K") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' L, M or N, using the same walk and key-cell choice as the groups above.
            Case 8
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "L") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "M") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "N") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' O, P or Q, using the same walk and key-cell choice as the groups above.
            Case 10
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "O") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "P") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "Q") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' R, S or T, using the same walk and key-cell choice as the groups above.
            Case 12
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "R") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "S") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "T") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' U, V or W, using the same walk and key-cell choice as the groups above.
            Case 14
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "U") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "V") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "W") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

            ' X, Y or Z ends the alphabet. A first character outside 1-9 and A-Z, such as
            ' punctuation, belongs to no group and is never a jump target.
            Case 16
                For Each lrwCurRow In ladvChoice.DataRows      'loop thru data rows

                    If wkCurrSection = Sections.Unity Then
                        lswAZ = CType(lrwCurRow.Item(0), System.String)          'Pick Out First Letter (start)
                    Else
                        lswAZ = CType(lrwCurRow.Item(1), System.String)          'Pick Out First Letter (start)
                    End If

                    lswAZ = lswAZ.Substring(0, 1)

                    If (lswAZ.ToUpper = "X") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "Y") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                    If (lswAZ.ToUpper = "Z") Then
                        ladvChoice.EnsureVisible(lrwCurRow, True)
                        Exit For
                    End If

                Next

        End Select


    End Sub



    '****************************************************************************
    '*  SUB:                                                                    *
    '*  -  Quick Add to current list                                            *
    '*                                                                          *
    '*  Called from:                                                            *
    '*                                                                          *
    '*  Input:                                                                  *
    '*                                                                          *
    '*                                                                          *
    '*  Calls:                                                                  *
    '*                                                                          *
    '*  Output:                                                                 *
    '*                                                                          *
    '*                                                                          *
    '*  Issues / Details:                                                       *
    '*                                                                          *
    '*  Rev:                                                                    *
    '****************************************************************************
    Private Sub cmdQuickAdd_Click(ByVal sender As System.Object,
                                  ByVal e As System.EventArgs) _
                        Handles cmdQuickAdd.Click

        'only  valid to add if an existing list is currently selected
        If (Me.swCurrListID = "") Then
            'do nothing
        Else
            ' Shows the wait cursor while the list dialog is built and loaded.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim lfrmList As frm_List
            ' The dialog receives the current list ID so it opens on that list; the Boolean flags
            ' are passed as they stand.
            lfrmList = New frm_List(True, False, Me.swCurrListID, True)

            Try
                ' ShowDialog blocks until the dialog closes. Only an OK result triggers a reload,
                ' so cancelling leaves the current view untouched.
                If lfrmList.ShowDialog() = DialogResult.OK Then

                    ' Reloads using the market name currently shown in cbxMarketSelect, so the
                    ' main view reflects whatever the dialog changed.
                    Me.LoadMarketContent(Me.cbxMarketSelect.Text)

                End If
            Finally
                ' The Finally block disposes the dialog whether ShowDialog returns normally or the
                ' reload throws, so its resources are released in both cases.
                lfrmList.Dispose()
            End Try
        End If
    End Sub   'cmdQuickAdd_Click

#End Region    'Methods----------------------------------------------------------------

End Class
