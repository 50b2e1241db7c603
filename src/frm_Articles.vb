''' <summary>
''' Edits an existing article or creates a new one in a SQL Server Compact database, using a Resco
''' detail view with combo boxes for category, market and unit that are filled from lookup tables.
''' The constructor stores the edit flag and the article key. Load then fills the choices, sets
''' captions and colours and, in edit mode, reads the record through LoadData, which also keeps the
''' best market and best price in two fields. Saving happens in the Closing handler: unless the
''' dialog was cancelled, SaveData checks the numbers and the name, rejects a duplicate name, and
''' then updates or inserts inside a transaction; when editing, it also updates the matching
''' list-content rows. After an insert the generated key is read back and returned through NewUID. A
''' help panel toggled from the toolbar covers the editor and disables OK and Cancel while it is
''' shown, and Resize picks one of three fixed layouts from the form's height-to-width ratio.
''' </summary>
Public Class frm_Articles

    ''' <summary>
    ''' EditMode chooses between loading an existing record and creating a new one. UID is the
    ''' article key that LoadData and the edit-mode UPDATE use; it stays empty for a new article
    ''' until SaveData reads the generated key back after the insert.
    ''' </summary>
    Public Sub New(ByVal EditMode As Boolean, Optional ByVal UID As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        swEditMode = EditMode
        strUID = UID
    End Sub

#Region "Init and general dialog things"
    ''' <summary>
    ''' Chooses edit or new behaviour throughout the form: the captions, whether LoadData runs, and
    ''' which branch SaveData takes.
    ''' </summary>
    Dim swEditMode As Boolean = False
    ''' <summary>
    ''' Article key. The constructor sets it, and a successful insert replaces it with the key the
    ''' database generated.
    ''' </summary>
    Dim strUID As String
    ''' <summary>
    ''' Holds the three lookup tables behind the combo boxes. LoadChoices removes each table and
    ''' refills it under the same name, so a combo's DataSource always points at a freshly loaded
    ''' table.
    ''' </summary>
    Dim dset As New DataSet
    ''' <summary>
    ''' Command field shared by LoadData and SaveData; each database step assigns a new command to
    ''' it before running it.
    ''' </summary>
    Dim rs As SqlServerCe.SqlCeCommand
    ''' <summary>
    ''' Best market and its price. LoadData reads them, SaveData may replace them before writing
    ''' fldBestMarket and fldBestMarketPrice, and cmdChangePrefMarket_Click copies them into the
    ''' form. The price is held as text formatted by GetLocalMoney.
    ''' </summary>
    Dim tempBestMarket As String = ""
    Dim tempBestPrice As String = ""
    Dim swActiveBox As Object
    ''' <summary>
    ''' Stays False until Load has finished, so the ItemChanged, ItemGotFocus and ItemLostFocus
    ''' handlers ignore the events raised while the form fills its items.
    ''' </summary>
    Dim swLoaded As Boolean = False

    ''' <summary>
    ''' Selects which lookup table LoadChoices reloads; All reloads all three tables.
    ''' </summary>
    Enum ChoiceType
        Markets = 0
        Unity = 1
        Category = 2
        All = 3
    End Enum

    ''' <summary>
    ''' Lets the caller read the article key after the dialog closes. For a new article this is the
    ''' key read back after the insert.
    ''' </summary>
    Public ReadOnly Property NewUID() As String
        Get
            NewUID = strUID
        End Get
    End Property

#Region " General "

    ''' <summary>
    ''' The order of calls matters. The choices must be loaded before SetCaptions selects index 0 in
    ''' the combos and before LoadData assigns combo values. swLoaded is set only at the end, so the
    ''' item event handlers skip everything done during loading.
    ''' </summary>
    Private Sub frm_Articles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call MakeToolbar(tbarMain, tbarType.dialog)

        Call LoadChoices(ChoiceType.All)

        Call SetCaptions()

        Call SetColors()

        If swEditMode Then
            Call LoadData()
        End If
        ' The price labels are rebuilt here because LoadData may have changed the unit and
        ' quantity after SetCaptions first set them. For example, quantity 2 and unit text kg give
        ' the labels "1 kg" and "2 kg".
        detViewArticle.Items.Item("txtOneUnity").Label = "1 " & detViewArticle.Items.Item("cbxUnity").Text
        detViewArticle.Items.Item("txtQuantUnity").Label = detViewArticle.Items.Item("cbxQty").Text & " " & detViewArticle.Items.Item("cbxUnity").Text


        Cursor.Current = Cursors.Default
        swLoaded = True

        If Not swEditMode Then
            detViewArticle.Items.Item("txtName").SetFocus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads one lookup table, or all three, into dset and rebinds the matching combo box. Each
    ''' table is removed first because filling an existing table name would add rows to the old
    ''' table. DataTableCollection.Remove throws when the table is not there yet, as on the first
    ''' call, and the empty Catch absorbs that.
    ''' </summary>
    Private Sub LoadChoices(ByVal Choices As ChoiceType)
        Dim rs As SqlServerCe.SqlCeDataAdapter
        Dim strBuf As String
        If (Choices = ChoiceType.All) Or (Choices = ChoiceType.Category) Then
            Try
                dset.Tables.Remove("tblCategory")
            Catch
            End Try
            ' Rows with the highest fldDefault come first, then the rest by name. For a new
            ' article SetCaptions selects index 0, which is therefore the first of these rows.
            strBuf = "SELECT * FROM tblCategory ORDER BY fldDefault Desc, fldCategoryName ASC"
            rs = New SqlServerCe.SqlCeDataAdapter(strBuf, intConDatabase)
            rs.Fill(dset, "tblCategory")
            With CType(detViewArticle.Items.Item("cbxCategory"), Resco.Controls.ItemComboBox)
                .DataSource = dset.Tables("tblCategory")
                .DisplayMember = "fldCategoryName"
                ' The category name is both shown and stored, so the combo's Value is the name
                ' that SaveData writes into fldCat.
                .ValueMember = "fldCategoryName"
            End With
        End If
        If (Choices = ChoiceType.All) Or (Choices = ChoiceType.Markets) Then
            Try
                dset.Tables.Remove("tblMarkets")
            Catch
            End Try
            strBuf = "SELECT * FROM tblMarkets ORDER BY fldDefault Desc, fldMarketName ASC"
            rs = New SqlServerCe.SqlCeDataAdapter(strBuf, intConDatabase)
            rs.Fill(dset, "tblMarkets")
            With CType(detViewArticle.Items.Item("cbxMarket"), Resco.Controls.ItemComboBox)
                .DataSource = dset.Tables("tblMarkets")
                .DisplayMember = "fldMarketName"
                ' Markets also use the name for both display and value, so SaveData can read the
                ' market combo's Text or its Value and get the same string.
                .ValueMember = "fldMarketName"
            End With
        End If
        If (Choices = ChoiceType.All) Or (Choices = ChoiceType.Unity) Then
            Try
                dset.Tables.Remove("tblUnity")
            Catch
            End Try
            strBuf = "SELECT * FROM tblUnity ORDER BY fldDefault Desc, fldUnityName ASC"
            rs = New SqlServerCe.SqlCeDataAdapter(strBuf, intConDatabase)
            rs.Fill(dset, "tblUnity")
            With CType(detViewArticle.Items.Item("cbxUnity"), Resco.Controls.ItemComboBox)
                .DataSource = dset.Tables("tblUnity")
                ' The unit combo shows the description but stores the short name. Value, which is
                ' written to fldUnity, can therefore differ from Text, which is used in the price
                ' labels.
                .DisplayMember = "fldUnityDescr"
                .ValueMember = "fldUnityName"
            End With
        End If
        rs.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the localized labels and a header for new or edit mode. For a new article it also
    ''' selects the first combo entries and shows zero prices. The best-market tip and its button
    ''' start visible in edit mode, where LoadData may hide them again, and hidden for a new
    ''' article.
    ''' </summary>
    Private Sub SetCaptions()
        With int_pW_LanguageText
            lblHeader_Help.Text = int_pW_LanguageText.getMessage("lbl_HeaderHelp")
            If swEditMode Then
                lblHeader.Text = .getMessage("lbl_HeaderArticleEdit")
                detViewArticle.Items.Item("txtTipp").Visible = True
                cmdChangePrefMarket.Visible = True
            Else
                lblHeader.Text = .getMessage("lbl_HeaderArticleNew")
                ' Setting SelectedIndex = 0 needs the combos to be bound already, so LoadChoices
                ' must have run before this.
                CType(detViewArticle.Items.Item("cbxQty"), Resco.Controls.ItemComboBox).SelectedIndex = 0
                CType(detViewArticle.Items.Item("cbxCategory"), Resco.Controls.ItemComboBox).SelectedIndex = 0
                CType(detViewArticle.Items.Item("cbxMarket"), Resco.Controls.ItemComboBox).SelectedIndex = 0
                CType(detViewArticle.Items.Item("cbxUnity"), Resco.Controls.ItemComboBox).SelectedIndex = 0

                detViewArticle.Items.Item("txtTipp").Visible = False
                cmdChangePrefMarket.Visible = False

            End If
            detViewArticle.Items.Item("txtName").Label = .getMessage("lbl_UnityName")
            detViewArticle.Items.Item("txtDescr").Label = .getMessage("lbl_Descr")
            detViewArticle.Items.Item("cbxQty").Label = .getMessage("lbl_StdQuantity")
            detViewArticle.Items.Item("txtPriceFor").Label = .getMessage("lbl_PriceFor")
            detViewArticle.Items.Item("txtOneUnity").Label = "1 " & detViewArticle.Items.Item("cbxUnity").Text
            detViewArticle.Items.Item("txtQuantUnity").Label = detViewArticle.Items.Item("cbxQty").Text & " " & detViewArticle.Items.Item("cbxUnity").Text

            detViewArticle.Items.Item("cbxMarket").Label = .getMessage("lbl_Market")
            detViewArticle.Items.Item("cbxCategory").Label = .getMessage("lbl_Category")
            detViewArticle.Items.Item("cbxUnity").Label = .getMessage("lbl_Unity")
            detViewArticle.Items.Item("txtTipp").Label = .getMessage("lbl_MarketTipp")

        End With
        lblCurrSymb1.Text = intCurrency
        lblCurrSymb2.Text = intCurrency
        ' These images are taken by index from the image list on frmMain, so the icons depend on
        ' the order of that list.
        cmdChangePrefMarket.Image = frmMain.lstimg16.Images(9)
        cmdNewCategory.Image = frmMain.lstimg16.Images(2)
        cmdNewMarket.Image = frmMain.lstimg16.Images(1)
        cmdNewUnity.Image = frmMain.lstimg16.Images(4)

        If Not swEditMode Then
            ' A new article starts with zero for both the unit price and the total price,
            ' formatted through GetLocalMoney.
            detViewArticle.Items.Item("txtOneUnity").Text = DBaseHandling.GetLocalMoney("0.00", False, True, False)
            detViewArticle.Items.Item("txtQuantUnity").Text = DBaseHandling.GetLocalMoney("0.00", False, True, False)
        End If

        ' The first cell of each help row is an image cell, bound to the same image list on
        ' frmMain that the buttons use.
        CType(ladvHelp.Templates(0).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.lstimg16

    End Sub

    ''' <summary>
    ''' Applies the globally configured background, menu and button colours to the panels, the
    ''' detail view, the buttons and the help list.
    ''' </summary>
    Private Sub SetColors()

        Me.pnlControl.BackColor = wkBackColor
        Me.pnlHeader.BackColor = wkMenuBackColor
        Me.detViewArticle.BackColor = wkBackColor
        Me.cmdNewMarket.BackColor = wkButtonColor
        Me.cmdNewCategory.BackColor = wkButtonColor
        Me.cmdNewUnity.BackColor = wkButtonColor
        Me.cmdChangePrefMarket.BackColor = wkButtonColor


        Me.pnlHeaderHelp.BackColor = wkMenuBackColor
        Me.ladvHelp.BackColor = wkBackColor

        Me.ladvHelp.Templates(0).BackColor = wkBackColor

    End Sub

    ''' <summary>
    ''' Reads the article by key and fills the items. The computed fldTotalSum column is the unit
    ''' price times the preferred quantity; for example, quantity 2 at 1.50 gives 3.00. The loop
    ''' runs once for each matching row, and when no row matches it changes nothing.
    ''' </summary>
    Private Sub LoadData()
        Dim strSQL As String
        Dim rsRead As SqlServerCe.SqlCeDataReader
        ' Single quotes in the key are doubled so the value stays inside the SQL string literal.
        ' The same doubling is used in every statement in this form.
        strSQL = "SELECT *, (fldPrefQty * fldPrefMarketPrice) AS fldTotalSum FROM tblArticle WHERE fldArtGuid = '" & Replace(strUID, "'", "''") & "'"
        rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
        rsRead = rs.ExecuteReader
        While rsRead.Read
            With detViewArticle
                .Items.Item("txtName").Text = rsRead("fldArticleName")
                ' The loaded name is kept in Tag. SaveData uses it to find list-content rows still
                ' stored under the old name when the article is renamed.
                .Items.Item("txtName").Tag = rsRead("fldArticleName")
                .Items.Item("txtDescr").Text = rsRead("fldArticleDescr")
                .Items.Item("cbxQty").Text = DBaseHandling.GetLocalMoney(rsRead("fldPrefQty").ToString, False, False, False)
                CType(.Items.Item("cbxCategory"), Resco.Controls.ItemComboBox).Value = rsRead("fldCat")
                CType(.Items.Item("cbxMarket"), Resco.Controls.ItemComboBox).Value = rsRead("fldPrefMarket")
                .Items.Item("txtOneUnity").Text = DBaseHandling.GetLocalMoney(rsRead("fldPrefMarketPrice").ToString, False, True, False)
                .Items.Item("txtQuantUnity").Text = DBaseHandling.GetLocalMoney(rsRead("fldTotalSum").ToString, False, True, False)
                CType(.Items.Item("cbxUnity"), Resco.Controls.ItemComboBox).Value = rsRead("fldUnity")

                ' The best market and price are kept for SaveData and for the
                ' change-preferred-market button; the tip shows both together in one text.
                tempBestMarket = rsRead("fldBestMarket")
                tempBestPrice = DBaseHandling.GetLocalMoney(rsRead("fldBestMarketPrice").ToString, False, True, False)
                .Items.Item("txtTipp").Text = CStr(rsRead("fldBestMarket") & " - " & DBaseHandling.GetLocalMoney(rsRead("fldBestMarketPrice").ToString, True, True, True))
                ' The tip and its button are shown only when the best market differs from the
                ' preferred market and WithMoney is set; in every other case both are hidden.
                If Not tempBestMarket = rsRead("fldPrefMarket") Then
                    If WithMoney Then
                        .Items.Item("txtTipp").Visible = True
                        cmdChangePrefMarket.Visible = True
                    Else
                        .Items.Item("txtTipp").Visible = False
                        cmdChangePrefMarket.Visible = False
                    End If
                Else
                    .Items.Item("txtTipp").Visible = False
                    cmdChangePrefMarket.Visible = False
                End If
            End With
        End While
        rsRead.Close()
        rsRead.Dispose()
        rs.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only after a successful commit. On any validation or database failure it shows
    ''' a message, may focus the item at fault, and returns False, and the Closing handler then
    ''' cancels the close. The steps run in this order: parse the quantity, the unit price and the
    ''' total price; require a name; reject a name already used by another article; then update or
    ''' insert inside a transaction.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction
        Dim swExist As Object

        Dim strSQL As String

        Try
            ' Decimal.Parse with AllowDecimalPoint accepts only digits and the current culture's
            ' decimal point, so "2.5" passes where the point is the separator, while "-2" or a
            ' surrounding space fails. A failure lands in the Catch, which names the item by its
            ' label. Tag is set only when the value is not zero.
            If CBool(Decimal.Parse(detViewArticle.Items.Item("cbxQty").Text, Globalization.NumberStyles.AllowDecimalPoint)) Then
                detViewArticle.Items.Item("cbxQty").Tag = DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("cbxQty").Text)
            End If
        Catch ex As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongQuantByArt") & detViewArticle.Items.Item("cbxQty").Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            detViewArticle.Items.Item("cbxQty").SetFocus()
            Return False
        End Try

        Try
            ' Same check for the unit price; the error message names the item by its current
            ' label, such as "1 kg".
            If CBool(Decimal.Parse(detViewArticle.Items.Item("txtOneUnity").Text, Globalization.NumberStyles.AllowDecimalPoint)) Then
                detViewArticle.Items.Item("txtOneUnity").Tag = DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("txtOneUnity").Text)
            End If
        Catch ex As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongPriceByArt") & detViewArticle.Items.Item("txtOneUnity").Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            detViewArticle.Items.Item("txtOneUnity").SetFocus()
            Return False
        End Try

        Try
            If CBool(Decimal.Parse(detViewArticle.Items.Item("txtQuantUnity").Text, Globalization.NumberStyles.AllowDecimalPoint)) Then
                detViewArticle.Items.Item("txtQuantUnity").Tag = DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("txtQuantUnity").Text)
            End If
        Catch ex As Exception
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_WrongPriceByArt") & detViewArticle.Items.Item("txtQuantUnity").Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            detViewArticle.Items.Item("txtQuantUnity").SetFocus()
            Return False
        End Try


        ' An empty name is rejected before any database work starts.
        If detViewArticle.Items.Item("txtName").Text = "" Then
            With int_pW_LanguageText
                MessageBox.Show(.getMessage("msgErr_Saving") & detViewArticle.Items.Item("txtName").Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End With
            Return False
        ElseIf swEditMode Then
            ' In edit mode a name counts as taken only when an article with a different key has
            ' it, so saving without renaming passes this check.
            strSQL = "SELECT fldArticleName FROM tblArticle WHERE fldArticleName = '"
            strSQL += detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "'"
            strSQL += " AND NOT fldArtGuid = '" & Replace(strUID, "'", "''") & "'"

            rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
            swExist = rs.ExecuteScalar

            ' ExecuteScalar returns Nothing when no row matches, which means the name is free.
            If swExist = Nothing Then
                Try
                    ' The entered unit price becomes the best price when it is not above the
                    ' stored best price, or when the stored best price is zero. For example, a
                    ' stored 2.00 and an entered 1.80 make the current market and 1.80 the best. A
                    ' higher entered price replaces the best only when the current market already
                    ' is the best market, so the best entry follows that market's new price.
                    If (CDbl(DBaseHandling.GetLocalMoney(detViewArticle.Items.Item("txtOneUnity").Text, False, False, False)) <= CDbl(tempBestPrice)) Or (CDbl(tempBestPrice) = 0) Then
                        tempBestPrice = detViewArticle.Items.Item("txtOneUnity").Text
                        tempBestMarket = detViewArticle.Items.Item("cbxMarket").Text
                    Else
                        If tempBestMarket = detViewArticle.Items.Item("cbxMarket").Value Then
                            tempBestPrice = detViewArticle.Items.Item("txtOneUnity").Text
                            tempBestMarket = detViewArticle.Items.Item("cbxMarket").Text
                        End If
                    End If

                    ' All four statements below run on one command bound to this transaction, so a
                    ' failure in any of them rolls back the article and the list-content changes
                    ' together.
                    trans = intConDatabase.BeginTransaction

                    ' Writes every field, including the best market and price that may have just
                    ' been updated, resets fldSynced to 0 and sets a new timestamp. The row is
                    ' found by key rather than by name, so a rename takes effect here.
                    strSQL = "UPDATE tblArticle SET fldArticleName = '" & detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "', fldArticleDescr = '"
                    strSQL = strSQL & detViewArticle.Items.Item("txtDescr").Text.Replace("'", "''") & "', fldCat = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxCategory").Value.ToString.Replace("'", "''") & "', fldUnity = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxUnity").Value.ToString.Replace("'", "''") & "', fldPrefMarket = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxMarket").Value.ToString.Replace("'", "''") & "', fldPrefMarketPrice = "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("txtOneUnity").Text) & ", fldPrefQty = "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("cbxQty").Text) & ", fldBestMarket = '"
                    strSQL = strSQL & tempBestMarket.ToString.Replace("'", "''") & "', fldBestMarketPrice = "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(tempBestPrice) & ", fldTimeStamp = "
                    strSQL += "GetDate(), fldSynced = 0 WHERE fldArtGuid = '"
                    strSQL = strSQL & strUID.ToString.Replace("'", "''") & "'"

                    rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
                    rs.Transaction = trans
                    rs.ExecuteNonQuery()

                    ' List-content rows still carry the old name held in txtName.Tag, so they are
                    ' matched by it. This first pass gives the rows of the preferred market the
                    ' entered unit price.
                    strSQL = "UPDATE tblListContent SET fldArt = '" & detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "', fldCat = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxCategory").Value.ToString.Replace("'", "''") & "', fldUnity = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxUnity").Value.ToString.Replace("'", "''") & "', fldPrice = "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("txtOneUnity").Text) & ", fldTimeStamp = "
                    strSQL += "GetDate(), fldSynced = 0 WHERE fldArt = '"
                    strSQL = strSQL & CStr(detViewArticle.Items.Item("txtName").Tag).Replace("'", "''") & "' AND fldMarket = '"
                    strSQL = strSQL & CStr(detViewArticle.Items.Item("cbxMarket").Value).Replace("'", "''") & "'"

                    rs.CommandText = strSQL
                    rs.ExecuteNonQuery()

                    ' The second pass gives the rows of the best market the best price. When the
                    ' best market is the preferred market, it rewrites the same rows with
                    ' tempBestPrice.
                    strSQL = "UPDATE tblListContent SET fldArt = '" & detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "', fldCat = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxCategory").Value.ToString.Replace("'", "''") & "', fldUnity = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxUnity").Value.ToString.Replace("'", "''") & "', fldPrice = "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(tempBestPrice) & ", fldTimeStamp = "
                    strSQL += "GetDate(), fldSynced = 0 WHERE fldArt = '"
                    strSQL = strSQL & CStr(detViewArticle.Items.Item("txtName").Tag).Replace("'", "''") & "' AND fldMarket = '"
                    strSQL = strSQL & tempBestMarket.ToString.Replace("'", "''") & "'"

                    rs.CommandText = strSQL
                    rs.ExecuteNonQuery()

                    ' The last pass renames and recategorizes every row of the article in any
                    ' market, without touching prices. It has to come last because it changes
                    ' fldArt, which the two earlier passes match against the old name.
                    strSQL = "UPDATE tblListContent SET fldArt = '" & detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "', fldCat = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxCategory").Value.ToString.Replace("'", "''") & "', fldUnity = '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxUnity").Value.ToString.Replace("'", "''") & "', fldTimeStamp = "
                    strSQL += "GetDate(), fldSynced = 0 WHERE fldArt = '"
                    strSQL = strSQL & CStr(detViewArticle.Items.Item("txtName").Tag).Replace("'", "''") & "'"

                    rs.CommandText = strSQL
                    rs.ExecuteNonQuery()

                    rs.Dispose()

                    trans.Commit()
                    trans.Dispose()

                    ' Tag moves to the new name only after the commit, so a later save matches
                    ' list rows under the name now stored.
                    detViewArticle.Items.Item("txtName").Tag = detViewArticle.Items.Item("txtName").Text

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    ' This particular HResult is reported as an existing article; any other
                    ' database error gets the general saving message. In both cases the
                    ' transaction is rolled back and the method returns False.
                    If ex.HResult = &H80040E2F Then
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_ArticleExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    Else
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    End If
                    rs.Dispose()
                    trans.Rollback()
                    trans.Dispose()
                    Return False
                End Try
            Else
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_ArticleExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End With
                Return False
            End If
        Else
            ' For a new article, any existing row with the same name blocks the insert.
            strSQL = "SELECT fldArticleName FROM tblArticle WHERE fldArticleName = '"
            strSQL += detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "'"

            rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
            swExist = rs.ExecuteScalar
            rs.Dispose()
            If swExist = Nothing Then

                Try
                    ' A new article's best market and best price start out as its preferred market
                    ' and its entered unit price.
                    trans = intConDatabase.BeginTransaction
                    strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
                    strSQL = strSQL & detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "', '"
                    strSQL = strSQL & detViewArticle.Items.Item("txtDescr").Text.Replace("'", "''") & "', '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxCategory").Value.ToString.Replace("'", "''") & "', '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxUnity").Value.ToString.Replace("'", "''") & "', '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxMarket").Value.ToString.Replace("'", "''") & "', "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("txtOneUnity").Text) & ", "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("cbxQty").Text) & ", '"
                    strSQL = strSQL & detViewArticle.Items.Item("cbxMarket").Value.ToString.Replace("'", "''") & "', "
                    strSQL = strSQL & DBaseHandling.MakeDBMoney(detViewArticle.Items.Item("txtOneUnity").Text) & ")"
                    rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
                    rs.ExecuteNonQuery()
                    rs.Dispose()
                    trans.Commit()
                    trans.Dispose()

                    ' The key is not part of the INSERT, so it is read back by the name just
                    ' inserted, which the earlier check kept unique; NewUID then returns it.
                    strSQL = "SELECT fldArtGuid FROM tblArticle WHERE fldArticleName = '"
                    strSQL = strSQL & detViewArticle.Items.Item("txtName").Text.Replace("'", "''") & "'"

                    rs = New SqlServerCe.SqlCeCommand(strSQL, intConDatabase)
                    strUID = rs.ExecuteScalar.ToString
                    rs.Dispose()

                    Return True
                Catch ex As SqlServerCe.SqlCeException
                    If ex.HResult = &H80040E2F Then
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_ArticleExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    Else
                        With int_pW_LanguageText
                            MessageBox.Show(.getMessage("msgErr_Saving"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End With
                    End If
                    trans.Rollback()
                    trans.Dispose()
                    Return False
                End Try
            Else
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_ArticleExists"), .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End With
                Return False
            End If
        End If

    End Function
#End Region

#End Region

#Region " Toolbar "
    ''' <summary>
    ''' Buttons 0 and 1 set the dialog result to OK or Cancel. That closes the modal dialog and runs
    ''' the Closing handler, where any result other than Cancel leads to SaveData. Button 2 toggles
    ''' the help panel: while the panel is shown it covers the form and disables OK and Cancel, and
    ''' pressing the button again hides it and enables them.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 2
                ' Pushed is managed by hand here and reflects the state before this click.
                If e.Button.Pushed = True Then
                    pnlHelp.Visible = False
                    e.Button.Pushed = False
                    tbarMain.Buttons(0).Enabled = True
                    tbarMain.Buttons(1).Enabled = True
                Else
                    If SIP.Enabled = True Then SIP.Enabled = False
                    pnlHelp.Location = New Point(0, 0)
                    GetHelp()
                    pnlHelp.Visible = True
                    pnlHelp.BringToFront()
                    tbarMain.Buttons(0).Enabled = False
                    tbarMain.Buttons(1).Enabled = False
                    e.Button.Pushed = True
                End If

        End Select
    End Sub
#End Region


#Region " Controls "

    ''' <summary>
    ''' Opens the market dialog for a new entry. On OK the market table is reloaded first, so the
    ''' new name already exists in the combo when it is selected by value.
    ''' </summary>
    Private Sub cmdNewMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewMarket.Click
        Cursor.Current = Cursors.WaitCursor
        Dim dlgMarket As New frm_Markets(False, "")

        If dlgMarket.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call LoadChoices(ChoiceType.Markets)
            detViewArticle.Items.Item("cbxMarket").Value = dlgMarket.txtMarketName.Text
        End If
    End Sub

    Private Sub cmdNewCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewCategory.Click
        Cursor.Current = Cursors.WaitCursor
        Dim dlgCat As New frm_Categories(False, "")

        If dlgCat.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Same pattern as for markets: reload the categories, then select the new category by
            ' its name.
            Call LoadChoices(ChoiceType.Category)
            detViewArticle.Items.Item("cbxCategory").Value = dlgCat.txtCatName.Text
        End If
    End Sub

    Private Sub cmdNewUnity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewUnity.Click
        Cursor.Current = Cursors.WaitCursor
        Dim dlgUnity As New frm_Unity(False, "")

        If dlgUnity.ShowDialog = Windows.Forms.DialogResult.OK Then
            Call LoadChoices(ChoiceType.Unity)
            ' Unit combo values are short names, so the dialog's short-name text is used to select
            ' the new unit, not its description.
            detViewArticle.Items.Item("cbxUnity").Value = dlgUnity.txtUnityShort.Text
        End If
    End Sub

    ''' <summary>
    ''' After the user confirms, copies the remembered best market and price into the preferred
    ''' market and the unit price. Nothing is saved until the dialog closes with OK.
    ''' </summary>
    Private Sub cmdChangePrefMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangePrefMarket.Click
        Dim dlgResult As DialogResult

        With int_pW_LanguageText
            dlgResult = MessageBox.Show(.getMessage("msgQ_ChangeBestToPref"), .getMessage("msgCapt_Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End With

        If dlgResult = DialogResult.Yes Then
            detViewArticle.Items.Item("cbxMarket").Value = tempBestMarket

            detViewArticle.Items.Item("txtOneUnity").Text = DBaseHandling.GetLocalMoney(tempBestPrice, False, True, False)
        End If


    End Sub

#End Region

#Region "Close"
    ''' <summary>
    ''' While help is showing, closing only hides the help, enables the buttons again and cancels
    ''' the close. Otherwise every result except Cancel runs SaveData, and a failed save cancels the
    ''' close so the user can correct the input.
    ''' </summary>
    Private Sub frm_Articles_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If tbarMain.Buttons(2).Pushed = True Then
            pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
        Else

            If SIP.Enabled Then SIP.Enabled = False
            ' Focus moves to a button outside the detail view before saving, so the lost-focus
            ' handling of the item being edited runs before SaveData reads the fields.
            cmdNewCategory.Focus()

            If Not Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
                If SaveData() Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

#End Region

#Region " Detailview "

    ''' <summary>
    ''' Changing the unit refreshes both price labels; for example, unit text kg and quantity 3 give
    ''' "1 kg" and "3 kg".
    ''' </summary>
    Private Sub detViewArticle_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detViewArticle.ItemChanged

        If swLoaded Then
            If e.item Is detViewArticle.Items.Item("cbxUnity") Then
                detViewArticle.Items.Item("txtOneUnity").Label = "1 " & detViewArticle.Items.Item("cbxUnity").Text
                detViewArticle.Items.Item("txtQuantUnity").Label = detViewArticle.Items.Item("cbxQty").Text & " " & detViewArticle.Items.Item("cbxUnity").Text
            ElseIf TypeOf e.item Is Resco.Controls.ItemTextBox Then
                ' A text of length 1 holds the first character typed, so uppercasing it
                ' capitalises the start of every text field. SelectionStart = 1 keeps the caret
                ' after it.
                If CType(e.item, Resco.Controls.ItemTextBox).Text.Length = 1 Then
                    CType(e.item, Resco.Controls.ItemTextBox).Text = CType(e.item, Resco.Controls.ItemTextBox).Text.ToUpper
                    CType(e.item, Resco.Controls.ItemTextBox).SelectionStart = 1
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Highlights the focused item in white. Combo boxes switch SIP off, while text boxes select
    ''' their whole text and switch SIP on. Any item that is not a combo box is cast to a text box
    ''' here.
    ''' </summary>
    Private Sub detViewArticle_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detViewArticle.ItemGotFocus

        If swLoaded Then

            If TypeOf e.item Is Resco.Controls.ItemComboBox Then
                CType(e.item, Resco.Controls.ItemComboBox).TextBackColor = Drawing.Color.White
                If Me.SIP.Enabled Then Me.SIP.Enabled = False
            Else 'currently only this type is in use...
                CType(e.item, Resco.Controls.ItemTextBox).TextBackColor = Drawing.Color.White
                CType(e.item, Resco.Controls.ItemTextBox).SelectionStart = 0
                CType(e.item, Resco.Controls.ItemTextBox).SelectionLength = CType(e.item, Resco.Controls.ItemTextBox).Text.Length
                If Not Me.SIP.Enabled Then Me.SIP.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Restores the background colour and keeps the two prices consistent with the quantity.
    ''' Leaving the quantity or the unit price recomputes total = unit price × quantity, and leaving
    ''' the total recomputes unit price = total ÷ quantity. Conversion errors are swallowed, and the
    ''' fields keep their values.
    ''' </summary>
    Private Sub detViewArticle_ItemLostFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detViewArticle.ItemLostFocus
        If swLoaded Then

            If TypeOf e.item Is Resco.Controls.ItemComboBox Then
                CType(e.item, Resco.Controls.ItemComboBox).TextBackColor = wkBackColor
                If e.item Is detViewArticle.Items.Item("cbxQty") Then
                    Try
                        ' Only a quantity that converts to a non-zero integer updates the label
                        ' and the total. For example, quantity 3 and unit price 1.20 give a total
                        ' of 3.60.
                        If CType(detViewArticle.Items.Item("cbxQty").Text, Integer) Then
                            detViewArticle.Items.Item("txtQuantUnity").Label = detViewArticle.Items.Item("cbxQty").Text & " " & detViewArticle.Items.Item("cbxUnity").Text
                            detViewArticle.Items.Item("txtQuantUnity").Text = DBaseHandling.GetLocalMoney(CType(detViewArticle.Items.Item("txtOneUnity").Text, Double) * CType(detViewArticle.Items.Item("cbxQty").Text, Double), False, True, False)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            ElseIf TypeOf e.item Is Resco.Controls.ItemTextBox Then
                CType(e.item, Resco.Controls.ItemTextBox).TextBackColor = wkBackColor
                If e.item Is detViewArticle.Items.Item("txtOneUnity") Then
                    Try
                        ' A zero unit price leaves the total as it is.
                        If CBool(CDec(detViewArticle.Items.Item("txtOneUnity").Text)) Then
                            detViewArticle.Items.Item("txtQuantUnity").Text = DBaseHandling.GetLocalMoney(CType(detViewArticle.Items.Item("txtOneUnity").Text, Double) * CType(detViewArticle.Items.Item("cbxQty").Text, Double), False, True, False)
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf e.item Is detViewArticle.Items.Item("txtQuantUnity") Then
                    Try
                        ' A zero total leaves the unit price as it is. Otherwise, for example, a
                        ' total of 5.00 and a quantity of 4 give a unit price of 1.25.
                        If CBool(CDec(detViewArticle.Items.Item("txtQuantUnity").Text)) Then
                            detViewArticle.Items.Item("txtOneUnity").Text = DBaseHandling.GetLocalMoney(CType(detViewArticle.Items.Item("txtQuantUnity").Text, Double) / CType(detViewArticle.Items.Item("cbxQty").Text, Double), False, True, False)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
    End Sub

#End Region

#Region " Help "
    ''' <summary>
    ''' Rebuilds the help list from localized help texts. Each text is split at "|" into two cells,
    ''' so every text needs at least one "|" or strSpl(1) throws.
    ''' </summary>
    Private Sub GetHelp()
        'fill array with resource strings
        Dim HelpStrings() As String = {"Help_StdQty", "Help_Unity", "Help_ArtPrice", "Help_Market", "Help_Category", _
                                       "Help_Tipp", "Help_cmdSave", "Help_cmdCancel", "Help_cmdHelp"}
        Dim strBuf As String
        Dim tempRow As Resco.Controls.Row
        Dim strSpl() As String

        ' Help texts come from a separate int_pW_LanguageText instance created for the S2GHelp
        ' set, not from the shared one used for captions.
        Dim langHelp As New int_pW_LanguageText("S2GHelp")

        ladvHelp.DataRows.Clear()
        For Each strBuf In HelpStrings
            With ladvHelp
                tempRow = New Resco.Controls.Row(0, 0, 2)
                strSpl = langHelp.getMessage(strBuf).Split(CChar("|"))
                tempRow(0) = strSpl(0)
                tempRow(1) = strSpl(1)
                .DataRows.Add(tempRow)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Picks one of three fixed layouts from the height-to-width ratio: above 3/4 and below 1, from
    ''' 1 upward, or otherwise (3/4 and below). For example, 240 wide by 320 high gives 1.33 and
    ''' takes the second branch, while 320 by 240 gives 0.75 and takes the third branch, because the
    ''' first one needs more than 0.75. Any exception is swallowed.
    ''' </summary>
    Private Sub frm_Articles_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Try
            If Me.Height / Me.Width > 3 / 4 And Me.Height / Me.Width < 1 Then
                pnlHeader.Width = 227
                lblHeader.Width = 224

                ' WithMoney shows the three price items. Without it they are hidden, and the
                ' category and market buttons move up, to 122 and 145 instead of 174 and 197, to
                ' follow the shorter list.
                If WithMoney Then
                    pnlControl.Size = New System.Drawing.Size(227, 268)
                    detViewArticle.Items.Item("txtPriceFor").Visible = True
                    detViewArticle.Items.Item("txtOneUnity").Visible = True
                    detViewArticle.Items.Item("txtQuantUnity").Visible = True
                    lblCurrSymb1.Location = New Point(203, 139)
                    lblCurrSymb2.Location = New Point(203, 157)
                    lblCurrSymb1.Visible = False
                    lblCurrSymb2.Visible = False
                    detViewArticle.Size = New System.Drawing.Size(209, 246)
                    cmdNewUnity.Location = New Point(203, 94)
                    cmdNewCategory.Location = New Point(203, 174)
                    cmdNewMarket.Location = New Point(203, 197)
                    cmdChangePrefMarket.Location = New Point(203, 220)
                Else
                    pnlControl.Size = New System.Drawing.Size(240, 188)
                    detViewArticle.Items.Item("txtPriceFor").Visible = False
                    detViewArticle.Items.Item("txtOneUnity").Visible = False
                    detViewArticle.Items.Item("txtQuantUnity").Visible = False
                    lblCurrSymb1.Location = New Point(216, 139)
                    lblCurrSymb2.Location = New Point(216, 157)
                    lblCurrSymb1.Visible = False
                    lblCurrSymb2.Visible = False
                    detViewArticle.Size = New System.Drawing.Size(222, 246)
                    cmdNewUnity.Location = New Point(216, 94)
                    cmdNewCategory.Location = New Point(216, 122)
                    cmdNewMarket.Location = New Point(216, 145)
                    cmdChangePrefMarket.Location = New Point(216, 220)
                End If

                lblHeader.Width = 240
                pnlHeader.Width = 240

                pnlHelp.Size = New Drawing.Size(240, 188)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New System.Drawing.Size(240, 166)

            ElseIf Me.Height / Me.Width >= 1 Then
                pnlHeader.Width = 240
                lblHeader.Width = 224

                If WithMoney Then
                    pnlControl.Size = New System.Drawing.Size(240, 268)
                    detViewArticle.Items.Item("txtPriceFor").Visible = True
                    detViewArticle.Items.Item("txtOneUnity").Visible = True
                    detViewArticle.Items.Item("txtQuantUnity").Visible = True
                    lblCurrSymb1.Location = New Point(216, 139)
                    lblCurrSymb2.Location = New Point(216, 157)
                    lblCurrSymb1.Visible = False
                    lblCurrSymb2.Visible = False
                    detViewArticle.Size = New System.Drawing.Size(222, 246)
                    cmdNewUnity.Location = New Point(216, 94)
                    cmdNewCategory.Location = New Point(216, 174)
                    cmdNewMarket.Location = New Point(216, 197)
                    cmdChangePrefMarket.Location = New Point(216, 220)
                Else
                    pnlControl.Size = New System.Drawing.Size(240, 268)
                    detViewArticle.Items.Item("txtPriceFor").Visible = False
                    detViewArticle.Items.Item("txtOneUnity").Visible = False
                    detViewArticle.Items.Item("txtQuantUnity").Visible = False
                    lblCurrSymb1.Location = New Point(216, 139)
                    lblCurrSymb2.Location = New Point(216, 157)
                    lblCurrSymb1.Visible = False
                    lblCurrSymb2.Visible = False
                    detViewArticle.Size = New System.Drawing.Size(222, 246)
                    cmdNewUnity.Location = New Point(216, 94)
                    cmdNewCategory.Location = New Point(216, 122)
                    cmdNewMarket.Location = New Point(216, 145)
                    cmdChangePrefMarket.Location = New Point(216, 220)
                End If

                lblHeader.Width = 240
                pnlHeader.Width = 240

                ' In this portrait layout the help panel and its list are taller (268 and 246)
                ' than in the other two layouts (188 and 166).
                pnlHelp.Size = New Drawing.Size(240, 268)
                pnlHeaderHelp.Width = 240
                lblHeader_Help.Width = 240
                ladvHelp.Size = New System.Drawing.Size(240, 246)
            Else
                pnlHeader.Width = 320
                lblHeader.Width = 304

                If WithMoney Then
                    pnlControl.Size = New System.Drawing.Size(307, 268)
                    detViewArticle.Items.Item("txtPriceFor").Visible = True
                    detViewArticle.Items.Item("txtOneUnity").Visible = True
                    detViewArticle.Items.Item("txtQuantUnity").Visible = True
                    lblCurrSymb1.Location = New Point(283, 139)
                    lblCurrSymb2.Location = New Point(283, 157)
                    lblCurrSymb1.Visible = False
                    lblCurrSymb2.Visible = False
                    detViewArticle.Size = New System.Drawing.Size(289, 246)
                    cmdNewUnity.Location = New Point(283, 94)
                    cmdNewCategory.Location = New Point(283, 174)
                    cmdNewMarket.Location = New Point(283, 197)
                    cmdChangePrefMarket.Location = New Point(283, 220)
                Else
                    pnlControl.Size = New System.Drawing.Size(320, 188)
                    detViewArticle.Items.Item("txtPriceFor").Visible = False
                    detViewArticle.Items.Item("txtOneUnity").Visible = False
                    detViewArticle.Items.Item("txtQuantUnity").Visible = False
                    lblCurrSymb1.Location = New Point(296, 139)
                    lblCurrSymb2.Location = New Point(296, 157)
                    lblCurrSymb1.Visible = False
                    lblCurrSymb2.Visible = False
                    detViewArticle.Size = New System.Drawing.Size(302, 246)
                    cmdNewUnity.Location = New Point(296, 94)
                    cmdNewCategory.Location = New Point(296, 122)
                    cmdNewMarket.Location = New Point(296, 145)
                    cmdChangePrefMarket.Location = New Point(296, 220)
                End If

                lblHeader.Width = 320
                pnlHeader.Width = 320

                pnlHelp.Size = New Drawing.Size(320, 188)
                pnlHeaderHelp.Width = 320
                lblHeader_Help.Width = 320
                ladvHelp.Size = New System.Drawing.Size(320, 166)

            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
