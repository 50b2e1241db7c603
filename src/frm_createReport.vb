' Lets the user pick a non-empty shopping list, a grouping mode and whether print info is
' included, then hands these choices to int_pW_CreateHTML to build the report. On Load,
' Initialisierung colours and labels the controls from language texts, fills the list combo from
' the SQL Server CE tables and selects the first entry of each combo. A help panel, filled by
' GetHelp, can cover the form. Whether it is open is tracked by the pushed state of toolbar button
' 2, which the toolbar handler, the print-info button and the Closing handler all read or set.
' Resize lays out the controls for three screen shapes, chosen by the height-to-width ratio.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.Data.SqlServerCe


Imports System
Imports System.Drawing


Imports Resco.Controls
Imports Resco.Controls.DetailView
Imports OpenNETCF.Windows.Forms


Partial Public Class frm_createReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs a list GUID (Value) with its display name (Text). loadShoppingList adds one per list,
    ''' and cmdCreateReport_Click reads both back from the selected entry.
    ''' </summary>
    Private Class ComboItem
        Private myValue As String
        Private myText As String

        Public Sub New(ByVal Value As String, ByVal Text As String)
            myValue = Value
            myText = Text
        End Sub

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return myText
            End Get
            Set(ByVal Text As String)
                myText = Text
            End Set
        End Property


    End Class

    ' --- Modulvariable
    Dim wkCounter As Integer ' für die anzahl der Listeneinträge
    Dim wkStandard As Integer ' für das Standard-Item in der cboCombo
    Dim wkSelIndex As Integer ' für Selektierten Index in der CBO-Combo

    ' Datenzugriff
    Dim cmd As SqlCeCommand
    ''' <summary>
    ''' Shared with cmd by loadShoppingList, which opens and closes it within one call.
    ''' </summary>
    Dim dtr As SqlCeDataReader
    Dim sSQL As String
    Dim cmdSQL As SqlCeCommand

    ' Formularstatus
    Private swFormLoaded As Boolean = False
    ''' <summary>
    ''' Set by loadShoppingList to the index of the last list added, so it is -1 when the query
    ''' returns no list.
    ''' </summary>
    Dim tmpCarIndex As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu.

    End Sub

#End Region


#Region " Form Load "


    ''' <summary>
    ''' swFormLoaded is False for the whole of Initialisierung and becomes True only once it
    ''' returns.
    ''' </summary>
    Private Sub frm_createReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' -- Form noch nicht geladen
        swFormLoaded = False

        Initialisierung()

        ' -- Form nun geladen

        swFormLoaded = True

    End Sub

    ''' <summary>
    ''' Order matters here. setText fills the grouping combo and loadShoppingList fills the list
    ''' combo before the two SelectedIndex lines run, so index 0 refers to an entry added during
    ''' this call.
    ''' </summary>
    Private Sub Initialisierung()

        setColor()
        setText()
        setButtons()
        setToolbar()

        loadShoppingList()

        ' Selects the first list returned by the query, which the report uses unless the user
        ' picks another.
        CType(Me.dtlV_Report.Items("fldListe"), ItemComboBox).SelectedIndex = 0
        CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).SelectedIndex = 0

    End Sub

    ' -- Farben festlegen
    Private Sub setColor()

        Me.BackColor = Shop2go.wkBackColor
        Me.pnl_Report.BackColor = Shop2Go.wkBackColor
        Me.pnl_lblHeader.BackColor = Shop2Go.wkTabHeadColor
        Me.dtlV_Report.BackColor = Shop2go.wkBackColor
        Me.pnlHeaderHelp.BackColor = Shop2Go.wkMenuBackColor
        Me.ladvHelp.BackColor = Shop2go.wkBackColor

        ' Template 0 of the help list also gets the form background, so help rows drawn with it
        ' match the panel.
        Me.ladvHelp.Templates(0).BackColor = shop2go.wkBackColor

    End Sub

    ' --- Texte setzen
    Private Sub setText()

        ' Every visible text is looked up by key in modMain.int_pW_LanguageText, so wording
        ' changes happen in that table rather than here.
        Me.lbl_header.Text = modMain.int_pW_LanguageText.getMessage("rptCreateHeader")
        Me.lbl_header.TextAlign = ContentAlignment.TopCenter

        Me.lblHeader_Help.Text = modMain.int_pW_LanguageText.getMessage("lbl_HeaderHelp")

        Me.dtlV_Report.Items("fldListe").Label = modMain.int_pW_LanguageText.getMessage("rpt_form_list")
        Me.dtlV_Report.Items("fldGruppierung").Label = modMain.int_pW_LanguageText.getMessage("rpt_form_group")
        Me.dtlV_Report.Items("fldIncludeInfo").Label = modMain.int_pW_LanguageText.getMessage("rpt_form_PrintInfo")

        ' Clearing first keeps the grouping entries from being added twice if setText runs again.
        ' The order of the three Add calls fixes the grouping index that createHTML receives.
        CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).Clear()
        CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).Add(modMain.int_pW_LanguageText.getMessage("rpt_form_grp1"))
        CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).Add(modMain.int_pW_LanguageText.getMessage("rpt_form_grp2"))
        CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).Add(modMain.int_pW_LanguageText.getMessage("rpt_form_grp3"))

        ' -- Defaultwert Gruppierung setzen
        CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).SelectedIndex = 0

        ' -- Defaultwert Druckinfo setzen
        CType(Me.dtlV_Report.Items("fldIncludeInfo"), ItemCheckBox).Checked = True

    End Sub

    ' --- Buttons einstellen
    Private Sub setButtons()

        ' -- CreateReport Button
        Me.cmdCreateReport.BackColor = Shop2go.wkButtonColor
        Me.cmdCreateReport.Text = modMain.int_pW_LanguageText.getMessage("cmd_createReport")
        Me.cmdCreateReport.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        ' Images 34 and 35 are taken by position from lstimg24 on modMain.frmMain, so reordering
        ' that image list changes these buttons.
        Me.cmdCreateReport.Image = modMain.frmMain.lstimg24.Images(34)
        Me.cmdCreateReport.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft

        ' -- PrintInfo Button
        Me.cmdPrintInfo.BackColor = Shop2go.wkButtonColor
        Me.cmdPrintInfo.Text = modMain.int_pW_LanguageText.getMessage("cmd_PrintInfo")
        Me.cmdPrintInfo.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdPrintInfo.Image = modMain.frmMain.lstimg24.Images(35)
        Me.cmdPrintInfo.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft


    End Sub

    ''' <summary>
    ''' MakeToolbar builds the buttons for tbarType.choice. Buttons 1 and 3 are then hidden, leaving
    ''' positions 0 (back) and 2 (help), which tbarMain_ButtonClick and the Closing handler address
    ''' by index.
    ''' </summary>
    Private Sub setToolbar()

        MakeToolbar(Me.tbarMain, tbarType.choice)

        Me.tbarMain.Buttons(1).Visible = False
        Me.tbarMain.Buttons(3).Visible = False

    End Sub

    ' --- Toolbar Control - Button für Zurück und Hilfe
    Private Sub toolBar_Control_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick

        ' Dispatches on the button's image index, not its position; tbarMain_ButtonClick handles
        ' the same event by position. Setting DialogResult to Cancel ends a form shown with
        ' ShowDialog, and image index 2 reloads the help texts.
        Select Case e.Button.ImageIndex

            Case 0
                ' Zurück
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

            Case 2
                Call GetHelp()


            Case Else


        End Select

    End Sub


    Private Sub cmdCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateReport.Click

        ' -- combo Item an Klasse übergeben
        Dim tmpSendCombo As New Shop2Go.int_pW_CreateHTML
        ' Arguments are list GUID, list name, grouping index and the include-notes flag. The
        ' grouping index is 0, 1 or 2, in the order setText adds rpt_form_grp1 to rpt_form_grp3.
        ' With no list to choose, Nothing is passed and createHTML answers that there is no data.
        tmpSendCombo.createHTML(CType(Me.dtlV_Report.Items("fldListe").Value, ComboItem)?.Value, CType(Me.dtlV_Report.Items("fldListe").Value, ComboItem)?.Text, _
        CInt(CType(Me.dtlV_Report.Items("fldGruppierung"), ItemComboBox).SelectedIndex), CType(Me.dtlV_Report.Items("fldIncludeInfo"), ItemCheckBox).Checked)


    End Sub

    ''' <summary>
    ''' Opens the help overlay the same way button 2 does in tbarMain_ButtonClick. Marking button 2
    ''' pushed lets the next press of it, or a close request, hide the panel again.
    ''' </summary>
    Private Sub cmdPrintInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintInfo.Click

        ' Panel üder diverse (Start, Suche, etc,) Panels zeigen
        Me.pnlHelp.Location = New Point(0, 0)

        ' Anzeige der Hilfetexte
        Call GetHelp()

        Me.pnlHelp.Visible = True
        Me.pnlHelp.BringToFront()


        ' Buttons 0 and 1 stay disabled while help is showing, so the back button cannot be used
        ' until help is left.
        Me.tbarMain.Buttons(0).Enabled = False
        Me.tbarMain.Buttons(1).Enabled = False
        Me.tbarMain.Buttons(2).Pushed = True


    End Sub

    ''' <summary>
    ''' The EXISTS subquery keeps only lists with at least one row in tblListContent, so empty lists
    ''' never appear. wkCounter is not reset here. Called once from Load, it starts at 0, so three
    ''' lists give wkCounter 3 and tmpCarIndex 2.
    ''' </summary>
    Private Sub loadShoppingList()

        CType(Me.dtlV_Report.Items("fldListe"), ItemComboBox).Clear()

        Try

            'Den Command initialisieren und die Datenbankverbindung und SQL-Abfrage übergeben
            cmd = New SqlCeCommand("SELECT * FROM tblLists WHERE EXISTS(SELECT tblListContent.fldListGuid FROM tblListContent WHERE tblLists.fldListGuid = tblListContent.fldListGuid)", DBaseHandling.conDatabase)

            'Die Abfrage auch abschicken (ausführen) und mit dem result Set (in dis Fall dtr) vollstopfen.
            dtr = cmd.ExecuteReader()

            'Und von result Set (dtr) die Listen in die Auswahl laden.
            Do While dtr.Read
                wkCounter = wkCounter + 1

                CType(Me.dtlV_Report.Items("fldListe"), ItemComboBox).Add(New ComboItem(dtr("fldListGuid").ToString, dtr("fldListName").ToString))

            Loop

            ' -- Reader schließen
            dtr.Close()

            tmpCarIndex = wkCounter - 1

        Catch cmdSQL As SqlCeException
            ' A database error is shown to the user. The combo is left with whatever lists were
            ' read before the failure, and tmpCarIndex is not updated.
            MessageBox.Show(cmdSQL.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Chooses a layout from the height-to-width ratio, computed as a Double. For example, 240 wide
    ''' by 188 high gives about 0.78, the QVGA landscape branch. 240 by 320 gives 1.33, the portrait
    ''' branch. 320 by 240 gives exactly 0.75, which fails the strict &gt; test and falls to the
    ''' 320-wide VGA landscape branch, as does every ratio up to 0.75.
    ''' </summary>
    Private Sub frm_createReport_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' -- Position der Panels anhand der Formabmessungen festlegen

        ' -- Standard - Panelposition setzen

        Try


            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then

                ' -- Landscape - QVGA

                Me.pnl_Report.Bounds = New Rectangle(0, 0, 240, 188)

                ' -- Panelgrößen verändern
                Me.pnl_lblHeader.Bounds = New Rectangle(0, 0, 240, 30)
                Me.lbl_header.Bounds = New Rectangle(0, 8, 240, 20)

                Me.dtlV_Report.Bounds = New Rectangle(0, 32, 220, 56)
                Me.cmdCreateReport.Bounds = New Rectangle(16, 96, 208, 32)
                Me.cmdPrintInfo.Bounds = New Rectangle(16, 134, 208, 32)

                Me.cmdCreateReport.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                Me.cmdCreateReport.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
                Me.cmdPrintInfo.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                Me.cmdPrintInfo.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter

                ' -- Helpfenster
                Me.pnlHelp.Size = New System.Drawing.Size(240, 188)
                Me.pnlHeaderHelp.Width = 240

                Me.lblHeader_Help.Width = 240
                Me.ladvHelp.Size = New Size(240, 166)


            ElseIf Me.Height / Me.Width >= 1 Then

                ' -- Portrait - QVGA
                Me.pnl_Report.Bounds = New Rectangle(0, 0, 240, 270)

                ' -- Panelgrößen verändern
                Me.pnl_lblHeader.Bounds = New Rectangle(0, 0, 240, 30)
                Me.lbl_header.Bounds = New Rectangle(0, 8, 240, 20)

                Me.dtlV_Report.Bounds = New Rectangle(0, 32, 220, 56)
                Me.cmdCreateReport.Bounds = New Rectangle(16, 96, 208, 32)
                Me.cmdPrintInfo.Bounds = New Rectangle(16, 134, 208, 32)

                Me.cmdCreateReport.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                Me.cmdCreateReport.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
                Me.cmdPrintInfo.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                Me.cmdPrintInfo.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter

                ' -- Helpfenster
                Me.pnlHelp.Size = New System.Drawing.Size(240, 268)
                Me.pnlHeaderHelp.Width = 240

                Me.lblHeader_Help.Width = 240
                Me.ladvHelp.Size = New Size(240, 246)

            Else

                ' -- Landscape VGA
                Me.pnl_Report.Bounds = New Rectangle(0, 0, 320, 188)

                ' -- Panelgrößen verändern
                Me.pnl_lblHeader.Bounds = New Rectangle(0, 0, 320, 30)
                Me.lbl_header.Bounds = New Rectangle(0, 8, 320, 20)

                Me.dtlV_Report.Bounds = New Rectangle(0, 32, 300, 56)
                Me.cmdCreateReport.Bounds = New Rectangle(16, 96, 288, 32)
                Me.cmdPrintInfo.Bounds = New Rectangle(16, 134, 288, 32)

                Me.cmdCreateReport.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                Me.cmdCreateReport.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
                Me.cmdPrintInfo.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
                Me.cmdPrintInfo.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter

                ' -- Helpfenster
                Me.pnlHelp.Size = New System.Drawing.Size(320, 188)
                Me.pnlHeaderHelp.Width = 320

                Me.lblHeader_Help.Width = 320
                Me.ladvHelp.Size = New Size(320, 166)


            End If

        Catch ex As Exception

        End Try

    End Sub


#End Region


    ''' <summary>
    ''' Encodes a sample string as UTF8, converts the bytes to ASCII and writes both strings to the
    ''' console. Encoding.ASCII replaces every character outside the ASCII range with a question
    ''' mark.
    ''' </summary>
    Public Sub convertAscii()

        ' Create two different encodings.
        Dim ascii As Encoding = Encoding.ASCII
        Dim [unicode] As Encoding = Encoding.UTF8

        ' Convert the string into a byte array.
        Dim unicodeString As String = "This string contains the unicode character Pi(" + ChrW(&HD0) + ")"
        Dim unicodeBytes As Byte() = [unicode].GetBytes(unicodeString)

        ' Perform the conversion from one encoding to the other.
        Dim asciiBytes As Byte() = Encoding.Convert([unicode], ascii, unicodeBytes)

        ' Convert the new byte[] into a char[] and then into a string.
        Dim asciiChars As Char() = New [Char](ascii.GetCharCount(asciiBytes, 0, asciiBytes.Length)) {}
        ascii.GetChars(asciiBytes, 0, asciiBytes.Length, asciiChars, 0)
        Dim asciiString As New String(asciiChars)

        ' Display the strings created before and after the conversion.
        Console.WriteLine("Original string: {0}", unicodeString)
        Console.WriteLine("Ascii converted string: {0}", asciiString)

    End Sub

    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick

        ' Dispatches on the button's position in tbarMain.Buttons. Position 0 sets DialogResult
        ' OK, which ends a form shown as a dialog unless the Closing handler cancels the close
        ' because help is open.
        Select Case Me.tbarMain.Buttons.IndexOf(e.Button)

            Case 0
                ' Zurück
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Case 1

                If Not (e.Button.Pushed) Then

                End If

            ' Pushed doubles as the help-visible flag. A pushed button means the panel is showing,
            ' so this branch hides it and re-enables buttons 0 and 1. Otherwise it reloads the
            ' texts, shows the panel on top, disables those buttons and marks this one pushed.
            Case 2

                If e.Button.Pushed Then

                    ' -- Helpanzeige ausblenden
                    Me.pnlHelp.Visible = False
                    e.Button.Pushed = False
                    Me.tbarMain.Buttons(0).Enabled = True
                    Me.tbarMain.Buttons(1).Enabled = True


                Else
                    ' -- Helpanzeige
                    ' Panel üder diverse (Start, Suche, etc,) Panels zeigen
                    Me.pnlHelp.Location = New Point(0, 0)

                    ' Anzeige der Hilfetexte
                    Call GetHelp()

                    Me.pnlHelp.Visible = True
                    Me.pnlHelp.BringToFront()


                    Me.tbarMain.Buttons(0).Enabled = False
                    Me.tbarMain.Buttons(1).Enabled = False

                    e.Button.Pushed = True


                End If

            Case Else


        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the help list from scratch on each call: it clears the rows, then adds one two-cell
    ''' row per key in arrHelpTexts. Each text is split at the separator character. Part 0 fills the
    ''' first cell and part 1 the second, so every text needs at least one separator, and any parts
    ''' after the second are dropped.
    ''' </summary>
    Private Sub GetHelp()

        ' Cursor auf "Sanduhr" setzen
        Cursor.Current = Cursors.WaitCursor

        Dim tmp() As String
        Dim helpTextRow As Row
        ' Uses its own int_pW_LanguageText on "S2GHelp", separate from the modMain instance that
        ' supplies the labels.
        Dim languageText As New Global.int_pW_LanguageText("S2GHelp")
        Dim arrHelpTexts(1) As String
        Dim Separator() As Char = {Chr(124)}

        ' --- Alte Einträge aus der Hilfeliste löschen
        ladvHelp.DataRows.Clear()

        ' -- Hilfetexte in Array einlesen
        arrHelpTexts(0) = "rpt_help_1"
        arrHelpTexts(1) = "rpt_help_2"

        For Each strID As String In arrHelpTexts

            helpTextRow = New Resco.Controls.Row(0, 0, 2)

            tmp = (languageText.getMessage(strID)).Split(Separator)

            helpTextRow(0) = tmp(0)
            helpTextRow(1) = tmp(1)

            ladvHelp.DataRows.Add(helpTextRow)


        Next


        ' Cursor auf "Normal" setzen
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' When help is open (button 2 pushed), a close request only hides the panel, restores buttons
    ''' 0 and 1 and cancels the close. A second request then closes the form.
    ''' </summary>
    Private Sub frm_createReport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Me.tbarMain.Buttons(2).Pushed Then

            Me.pnlHelp.Visible = False

            Me.tbarMain.Buttons(2).Pushed = False
            Me.tbarMain.Buttons(0).Enabled = True
            Me.tbarMain.Buttons(1).Enabled = True

            e.Cancel = True

        End If


    End Sub

End Class
