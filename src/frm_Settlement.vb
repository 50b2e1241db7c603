' Settles one shopping list, named by the GUID given to the constructor, against a SQL Server CE
' database. LoadData fills a detail view with a header per market and four items per article, each
' named with the article's index, and later steps find the items again by those names. When the
' form closes without Cancel, SaveData checks the entries and then, in one transaction, writes
' quantities, unit prices, article market prices and the list total. It also sets statDate, which
' MakeFav or DelList then use to add line totals to monthly category statistics before the list is
' kept as a favourite or deleted.
Imports MwText
Imports System.Data.SqlServerCe
Imports Resco.Controls
Imports cylaRia.dev

Public Class frm_Settlement

    ''' <summary>
    ''' UID is the fldListGuid of the list being settled. It is stored for the queries that select,
    ''' update or delete this list's rows, and its apostrophes are doubled before it goes inside SQL
    ''' string literals.
    ''' </summary>
    Public Sub New(ByVal UID As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.strUID = UID

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private strUID As String
    Private dset As New DataSet
    ''' <summary>
    ''' Command for LoadData's read only; SaveData, DelList and MakeFav build their own commands.
    ''' </summary>
    Private rs As SqlCeCommand
    Private tempBestMarket As String = ""
    Private tempBestPrice As String = ""
    ''' <summary>
    ''' Holds the text item that last got focus. detViewSettlement_ItemGotFocus sets it, and combo
    ''' items are never stored here.
    ''' </summary>
    Private swActiveBox As Object
    ''' <summary>
    ''' Stays False while LoadData adds items, so the focus handlers ignore events raised during the
    ''' build; it is set True as the last step of loading.
    ''' </summary>
    Private swLoaded As Boolean = False
    ''' <summary>
    ''' Index of the last article row, j - 1 after LoadData. Three articles give 2, so the loops run
    ''' 0 To 2; an empty list gives -1, and the loops 0 To -1 run no times.
    ''' </summary>
    Private tmpArtCount As Integer
    ''' <summary>
    ''' Year and month bucket for tblStatistics. SaveData sets it from the list's shop date or from
    ''' today, and DelList and MakeFav read it, so they depend on a successful SaveData first, the
    ''' order frm_Settlement_Closing keeps.
    ''' </summary>
    Dim statDate As Date

    ''' <summary>
    ''' The items must be built before swLoaded turns True, so focus events raised while items are
    ''' added neither recolour them nor enable SIP.
    ''' </summary>
    Private Sub frm_Settlement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MakeToolbar(Me.tbarMain, tbarType.dialog)
        SetCaptions()
        SetColors()
        LoadData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        swLoaded = True
    End Sub

    Private Sub SetCaptions()
        With int_pW_LanguageText
            Me.lblHeader_Help.Text = int_pW_LanguageText.getMessage("lbl_HeaderHelp")
            Me.lblHeader.Text = .getMessage("lbl_HeaderListSettlement")
        End With
        ' The help list's first cell template is an ImageCell; it takes its images from
        ' frmMain.lstimg16.
        CType(Me.ladvHelp.Templates(0).CellTemplates(0), ImageCell).ImageList = frmMain.lstimg16
    End Sub

    ''' <summary>
    ''' These colours match the ones the focus handlers restore: wkBackColor for the view and the
    ''' help list, and wkMenuBackColor for the headers.
    ''' </summary>
    Private Sub SetColors()
        Me.pnlControl.BackColor = wkBackColor
        Me.pnlHeader.BackColor = wkMenuBackColor
        Me.detViewSettlement.BackColor = wkBackColor
        Me.pnlHeaderHelp.BackColor = wkMenuBackColor
        Me.ladvHelp.BackColor = wkBackColor
        Me.ladvHelp.Templates(0).BackColor = wkBackColor
    End Sub

    Private Sub LoadData()
        Dim sqlQry As String
        ' fldTotalSum is computed per row as price times quantity, e.g. 1.50 * 2 = 3.00. Sorting
        ' by market first keeps each market's rows together, which the header logic below depends
        ' on, since a header is made only when the market changes.
        sqlQry = "SELECT *, (fldPrice * fldQuantity) AS fldTotalSum FROM tblListContent WHERE fldListGuid = '" & Replace(strUID, "'", "''") & "'" & " ORDER BY fldMarket ASC, fldArt ASC"
        rs = New SqlCeCommand(sqlQry, intConDatabase)
        Dim rsReader As SqlCeDataReader
        rsReader = rs.ExecuteReader
        Dim tmpMarket As String
        Dim j As Integer = 0
        Dim tmpN As Integer = 0
        With Me.detViewSettlement
            .Items.Clear()
            While rsReader.Read
                ' tmpMarket starts unassigned, and VB compares Nothing as equal to an empty
                ' string, so rows with an empty market at the start of the list get no header.
                If tmpMarket <> rsReader("fldMarket").ToString Then
                    tmpMarket = rsReader("fldMarket").ToString
                    Dim txtMarket As New ItemTextBox()
                    txtMarket.Height = 18
                    txtMarket.Label = rsReader("fldMarket")
                    txtMarket.LabelAlignment = HorizontalAlignment.Left
                    txtMarket.LabelFont = New Font("Tahoma", 10, FontStyle.Bold)
                    ' Headers and their fillers use their own counter, tmpN, and names of their
                    ' own, so the article lookups by index j never find them.
                    txtMarket.Name = "txtMarket" & tmpN
                    txtMarket.TextFont = New Font("Tahoma", 9, FontStyle.Regular)
                    txtMarket.Text = ""
                    txtMarket.Enabled = False
                    txtMarket.ItemBorder = ItemBorder.None
                    txtMarket.LabelBackColor = wkTabHeadColor
                    txtMarket.TextBackColor = wkTabHeadColor
                    .Items.Add(txtMarket)
                    tmpN += 1
                    Dim tmpFiller As New ItemTextBox()
                    tmpFiller.Height = 4
                    tmpFiller.ItemBorder = ItemBorder.None
                    tmpFiller.Label = ""
                    tmpFiller.LabelFont = New Font("Tahoma", 9, FontStyle.Regular)
                    tmpFiller.Name = "txtMarketFiller" & tmpN
                    tmpFiller.Enabled = False
                    tmpFiller.TextFont = New Font("Tahoma", 9, FontStyle.Regular)
                    .Items.Add(tmpFiller)
                End If
                ' Each article gets four items suffixed with j: this combo (Label holds fldArt,
                ' Tag holds fldMarket), a quantity box, a total box and a filler whose Tag carries
                ' fldCat. SaveData, DelList and MakeFav look them up by these names and read the
                ' article, market and category from that Label and those Tags.
                Dim cbxPriceType As New ItemComboBox
                With cbxPriceType
                    .DropDownStyle = Resco.Controls.RescoComboBoxStyle.DropDownList
                    .Label = rsReader("fldArt")
                    .Tag = rsReader("fldMarket")
                    .LabelFont = New Font("Tahoma", 9, FontStyle.Bold)
                    .Name = "cbxPriceType" & j
                    ' Index 0 is the default price and index 1 the special offer. SaveData
                    ' branches on SelectedIndex 0, so the order of this array matters.
                    .StringData = New String() {int_pW_LanguageText.getMessage("lbl_DefaultPrice"), int_pW_LanguageText.getMessage("lbl_SpecialOffer")}
                    .TextFont = New Font("Tahoma", 9, FontStyle.Regular)
                    .SelectedIndex = 0
                    .LabelBackColor = wkTabHeadColor
                    .TextBackColor = wkTabHeadColor
                End With
                .Items.Add(cbxPriceType)
                Dim txtQty As New ItemTextBox()
                txtQty.Label = int_pW_LanguageText.getMessage("lbl_Quantity")
                txtQty.LabelFont = New Font("Tahoma", 9, FontStyle.Regular)
                txtQty.Name = "txtQty" & j
                txtQty.TextFont = New Font("Tahoma", 9, FontStyle.Regular)
                ' Quantity and total are shown through DBaseHandling.GetLocalMoney. SaveData turns
                ' the entered text back into numbers with CDbl and into SQL form with MakeDBMoney.
                txtQty.Text = DBaseHandling.GetLocalMoney(rsReader("fldQuantity").ToString, False, False, False)
                .Items.Add(txtQty)
                Dim txtPriceTotal As New ItemTextBox()
                txtPriceTotal.Label = int_pW_LanguageText.getMessage("lbl_Sum")
                txtPriceTotal.LabelFont = New Font("Tahoma", 9, FontStyle.Regular)
                txtPriceTotal.Name = "txtPriceTotal" & j
                txtPriceTotal.TextFont = New Font("Tahoma", 9, FontStyle.Regular)
                txtPriceTotal.Text = DBaseHandling.GetLocalMoney(rsReader("fldTotalSum").ToString, True, True, False)
                .Items.Add(txtPriceTotal)
                Dim tmpFiller2 As New ItemTextBox()
                tmpFiller2.Height = 4
                tmpFiller2.ItemBorder = ItemBorder.None
                tmpFiller2.Label = ""
                tmpFiller2.Tag = rsReader("fldCat")
                tmpFiller2.LabelFont = New Font("Tahoma", 9, FontStyle.Regular)
                tmpFiller2.Name = "Filler" & j
                tmpFiller2.Enabled = False
                tmpFiller2.TextFont = New Font("Tahoma", 9, FontStyle.Regular)
                .Items.Add(tmpFiller2)
                j += 1
            End While
        End With
        Me.tmpArtCount = j - 1
        rsReader.Close()
        rsReader.Dispose()
        rs.Dispose()
    End Sub

    ''' <summary>
    ''' Returns False with nothing written when an entry fails the check, or when a SqlCe error
    ''' rolls the transaction back. The check of every article runs first, outside the transaction,
    ''' and only when all of them pass does the second loop write. Only SqlCeException is handled;
    ''' other exceptions, such as a failed CDbl on a total's text, reach the caller.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim tmpCmd As SqlCeCommand = Nothing
        Dim tmpCmd2 As SqlCeCommand = Nothing
        Dim tmpDataReader As SqlCeDataReader = Nothing
        Dim tmpTrans As SqlCeTransaction = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim tmpLaufv As Integer = Me.tmpArtCount
        Dim tmpI As Integer = 0
        ' First loop: parse each quantity and total. The first bad entry shows a message naming
        ' the article (the combo's Label), focuses that box and ends the method.
        For tmpLaufv = tmpI To tmpArtCount
            Try
                ' AllowDecimalPoint permits no sign and no thousands separator, so an entry like
                ' -1 is rejected. Convert.ToBoolean on a Decimal is True for any non-zero value,
                ' which Tag gets in the database form; 0 (not bought) is stored as 0.
                If Convert.ToBoolean(Decimal.Parse(detViewSettlement.Items("txtQty" & tmpLaufv).Value, Globalization.NumberStyles.AllowDecimalPoint)) Then
                    Me.detViewSettlement.Items("txtQty" & tmpLaufv).Tag = DBaseHandling.MakeDBMoney(detViewSettlement.Items("txtQty" & tmpLaufv).Value)
                Else
                    Me.detViewSettlement.Items("txtQty" & tmpLaufv).Tag = "0"
                End If
            Catch exr As Exception
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_WrongQuantByArt") & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End With
                detViewSettlement.Items("txtQty" & tmpLaufv).SetFocus()
                Return False
            End Try
            Try
                ' A total of 0 passes without setting Tag; the write loop reads the total from
                ' Text, not from Tag.
                If Convert.ToBoolean(Decimal.Parse(Me.detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Text, Globalization.NumberStyles.AllowDecimalPoint)) Then
                    Me.detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Tag = DBaseHandling.MakeDBMoney(detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Value)
                End If
            Catch exr As Exception
                With int_pW_LanguageText
                    MessageBox.Show(.getMessage("msgErr_WrongPriceByArt") & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Label, .getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End With
                detViewSettlement.Items("txtPriceTotal" & tmpLaufv).SetFocus()
                Return False
            End Try
        Next
        Try
            tmpTrans = intConDatabase.BeginTransaction()
            Dim sqlQry As String
            Dim tmpISOTotalSum As String
            sqlQry = "SELECT fldShopDate FROM tblLists WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCmd = New SqlCeCommand(sqlQry, intConDatabase, tmpTrans)
            ' A shop date equal to SqlDateTime.MinValue, the value MakeFav writes, means the list
            ' has no date, so statistics are booked on today. Otherwise the stored date is used,
            ' cut to its date part through the Short Date format.
            Dim tmpShopDate As String = tmpCmd.ExecuteScalar.ToString
            If tmpShopDate = System.Data.SqlTypes.SqlDateTime.MinValue.ToString Then
                Me.statDate = Date.Today
            Else
                Me.statDate = CDate(Format(tmpCmd.ExecuteScalar, "Short Date"))
            End If
            tmpLaufv = tmpArtCount
            Dim tmpI2 As Integer = 0
            For tmpLaufv = tmpI2 To tmpArtCount
                ' Update ListContent
                sqlQry = "UPDATE tblListContent SET fldBilled = 1, fldQuantity = "
                ' Tag holds the quantity in database form, set by the check loop, or "0" for a
                ' zero quantity.
                sqlQry = sqlQry & Me.detViewSettlement.Items("txtQty" & tmpLaufv).Tag
                ' The stored price is a unit price: a total of 3.00 for quantity 2 gives 1.50. An
                ' article left at quantity 0 was not bought: it keeps its price, and the price
                ' updates below skip it.
                If CDbl(detViewSettlement.Items("txtQty" & tmpLaufv).Text) <> 0 Then
                    sqlQry = sqlQry & ", fldPrice = " & DBaseHandling.MakeDBMoney(CDbl(detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Text) / CDbl(detViewSettlement.Items("txtQty" & tmpLaufv).Text))
                End If
                sqlQry = sqlQry & ", fldTimeStamp = GetDate(), fldSynced = 0"
                sqlQry = sqlQry & " WHERE fldArt = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Label.Replace("'", "''")
                sqlQry = sqlQry & "' AND fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
                ' tmpCmd was created for the shop-date query and is reused for each statement in
                ' this transaction by changing its CommandText.
                tmpCmd.CommandText = sqlQry
                tmpCmd.ExecuteNonQuery()
                If CDbl(detViewSettlement.Items("txtQty" & tmpLaufv).Text) = 0 Then Continue For

                ' Preis wird immer aktualisiert
                If CType(detViewSettlement.Items("cbxPriceType" & tmpLaufv), ItemComboBox).SelectedIndex = 0 Then
                    sqlQry = "UPDATE tblListContent SET fldPrice = "
                    sqlQry = sqlQry & DBaseHandling.MakeDBMoney(CDbl(detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Text) / CDbl(detViewSettlement.Items("txtQty" & tmpLaufv).Text))
                    sqlQry = sqlQry & ", fldSynced = 0"
                    sqlQry = sqlQry & " WHERE fldArt = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Label.Replace("'", "''")
                    sqlQry = sqlQry & "' AND fldMarket = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag.ToString.Replace("'", "''") & "'"
                    tmpCmd.CommandText = sqlQry
                    tmpCmd.ExecuteNonQuery()
                Else
                    ' normales Update
                    sqlQry = "UPDATE tblListContent SET fldPrice = "
                    sqlQry = sqlQry & DBaseHandling.MakeDBMoney(CDbl(detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Text) / CDbl(detViewSettlement.Items("txtQty" & tmpLaufv).Text))
                    sqlQry = sqlQry & ", fldSynced = 0"
                    sqlQry = sqlQry & " WHERE fldArt = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Label.Replace("'", "''")
                    sqlQry = sqlQry & "' AND fldMarket = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag.ToString.Replace("'", "''")
                    sqlQry = sqlQry & "' AND fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
                    tmpCmd.CommandText = sqlQry
                    tmpCmd.ExecuteNonQuery()
                End If
                ' Only default-price purchases feed tblArticle's preferred and best market prices;
                ' special offers leave them unchanged.
                If CType(detViewSettlement.Items("cbxPriceType" & tmpLaufv), ItemComboBox).SelectedIndex = 0 Then
                    sqlQry = "SELECT * FROM tblArticle WHERE fldArticleName = '"
                    sqlQry = sqlQry & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Label.Replace("'", "''") & "'"
                    tmpCmd2 = New SqlCeCommand(sqlQry, intConDatabase, tmpTrans)
                    tmpDataReader = tmpCmd2.ExecuteReader()
                    ' tmpISOTotalSum is the unit price in local form. It is compared with the
                    ' stored prices through CDbl after the same GetLocalMoney conversion, and it
                    ' goes into SQL through MakeDBMoney.
                    tmpISOTotalSum = DBaseHandling.GetLocalMoney(CDbl(detViewSettlement.Items("txtPriceTotal" & tmpLaufv).Text) / CDbl(detViewSettlement.Items("txtQty" & tmpLaufv).Text), False, True, False)

                    While tmpDataReader.Read
                        sqlQry = ""
                        ' Preferred and best market are the same. Buying there sets both prices to
                        ' the new unit price, while buying in another market below the stored best
                        ' moves the best market here. Example: best 1.60 and a purchase elsewhere
                        ' at 1.50 gives best 1.50 at this market; a purchase at 1.70 changes
                        ' nothing.
                        If tmpDataReader("fldPrefMarket") = tmpDataReader("fldBestMarket") Then
                            If tmpDataReader("fldPrefMarket") = detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag Then
                                sqlQry = "Update tblArticle SET "
                                sqlQry = sqlQry & "fldPrefMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum) & ", "
                                sqlQry = sqlQry & "fldBestMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum)
                            ElseIf CDbl(DBaseHandling.GetLocalMoney(tmpDataReader("fldBestMarketPrice").ToString, False, True, False)) > CDbl(tmpISOTotalSum) Then
                                sqlQry = "Update tblArticle SET "
                                sqlQry = sqlQry & "fldBestMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum) & ", "
                                sqlQry = sqlQry & "fldBestMarket = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag.ToString.Replace("'", "''") & "'"
                            End If
                        Else
                            ' The markets differ. Buying at the preferred market updates its
                            ' price, and if the new price is below the best price, the preferred
                            ' market also becomes the best one.
                            If tmpDataReader("fldPrefMarket") = detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag Then
                                sqlQry = "Update tblArticle SET "
                                sqlQry = sqlQry & "fldPrefMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum)
                                If CDbl(DBaseHandling.GetLocalMoney(tmpDataReader("fldBestMarketPrice").ToString, False, True, False)) > CDbl(tmpISOTotalSum) Then
                                    sqlQry = sqlQry & ", fldBestMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum) & ", "
                                    sqlQry = sqlQry & "fldBestMarket = fldPrefMarket"
                                End If
                            End If
                            ' Each assignment below starts a new statement, so if the ElseIf
                            ' applies after the branch above has built one, only the ElseIf's
                            ' statement runs. When this market is the best market, its price
                            ' follows the new price while that stays under the preferred price;
                            ' otherwise the best falls back to the preferred market and its price.
                            ' Example: preferred 2.00 and a new 1.80 keep the best here at 1.80,
                            ' while a new 2.20 makes the preferred market best at 2.00.
                            If tmpDataReader("fldBestMarket") = detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag Then
                                If CDbl(DBaseHandling.GetLocalMoney(tmpDataReader("fldPrefMarketPrice").ToString, False, True, False)) > CDbl(tmpISOTotalSum) Then
                                    sqlQry = "Update tblArticle SET "
                                    sqlQry = sqlQry & "fldBestMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum)
                                Else
                                    sqlQry = "Update tblArticle SET "
                                    sqlQry = sqlQry & "fldBestMarketPrice = fldPrefMarketPrice, "
                                    sqlQry = sqlQry & "fldBestMarket = fldPrefMarket"
                                End If
                            ElseIf CDbl(DBaseHandling.GetLocalMoney(tmpDataReader("fldBestMarketPrice").ToString, False, True, False)) > CDbl(tmpISOTotalSum) Then
                                sqlQry = "Update tblArticle SET "
                                sqlQry = sqlQry & "fldBestMarketPrice = " & DBaseHandling.MakeDBMoney(tmpISOTotalSum) & ", "
                                sqlQry = sqlQry & "fldBestMarket = '" & detViewSettlement.Items("cbxPriceType" & tmpLaufv).Tag.ToString.Replace("'", "''") & "'"
                            End If
                        End If
                        ' An empty sqlQry means no price changed for this tblArticle row. The
                        ' WHERE matches by name, so every tblArticle row with that article name
                        ' gets the same update.
                        If sqlQry <> "" Then
                            'Diese Tags werden für die Rückübertragung der geänderten Artkel benötigt
                            sqlQry = sqlQry & ", fldTimeStamp = GetDate(), fldSynced = 0 WHERE fldArticleName = '" & tmpDataReader("fldArticleName").ToString.Replace("'", "''") & "'"
                            tmpCmd.CommandText = sqlQry
                            tmpCmd.ExecuteNonQuery()
                        End If
                    End While
                    ' The reader and its command are closed for each article before the next
                    ' iteration creates new ones.
                    tmpDataReader.Close()
                    tmpDataReader.Dispose()
                    tmpCmd2.Dispose()
                End If
            Next
            'tblLists auf die neue Summe updaten
            sqlQry = "SELECT SUM(fldPrice * fldQuantity) AS TotalSum FROM tblListContent WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCmd.CommandText = sqlQry
            tmpISOTotalSum = ""
            tmpISOTotalSum = DBaseHandling.GetLocalMoney(tmpCmd.ExecuteScalar.ToString, True, True, False)
            tmpISOTotalSum = DBaseHandling.MakeDBMoney(tmpISOTotalSum)
            sqlQry = "UPDATE tblLists SET fldSumBrutto = " & tmpISOTotalSum & ", fldSynced = 0 WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCmd.CommandText = sqlQry
            tmpCmd.ExecuteNonQuery()

            ' Commit comes only after the list total is written, so the row updates, the article
            ' prices and the total are saved together or not at all.
            tmpTrans.Commit()
            tmpTrans.Dispose()
            tmpCmd.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return True
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
            tmpTrans.Rollback()
            tmpTrans.Dispose()
            tmpCmd.Dispose()
            If tmpCmd2 IsNot Nothing Then tmpCmd2.Dispose()
            If tmpDataReader IsNot Nothing Then
                tmpDataReader.Close()
                tmpDataReader.Dispose()
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Books this list into the monthly category statistics, then deletes the list and its rows,
    ''' all in one transaction. On a SqlCe error the whole call is rolled back, and False keeps the
    ''' form open.
    ''' </summary>
    Private Function DelList() As Boolean
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim tmpTrans As SqlCeTransaction = Nothing
        Dim tmpCMD As SqlCeCommand = Nothing
        Dim tmpDatReader As SqlCeDataReader = Nothing
        Try
            tmpTrans = intConDatabase.BeginTransaction()
            Dim sqlQery As String
            Dim i As Integer
            For i = 0 To tmpArtCount
                ' The UPDATE runs through ExecuteReader so that RecordsAffected shows whether a
                ' row exists for this category, year and month. If none does, the INSERT below
                ' creates one with this line total as its first sum. Example: with no row yet, two
                ' articles of one category with totals 3.00 and 2.00 give an INSERT of 3.00, then
                ' an UPDATE adding 2.00, for 5.00. The amount is whatever the total box shows,
                ' whatever the quantity.
                sqlQery = "UPDATE tblStatistics SET fldSumCat = "
                sqlQery = sqlQery & "fldSumCat + " & DBaseHandling.MakeDBMoney(Me.detViewSettlement.Items("txtPriceTotal" & i).Text)
                sqlQery = sqlQery & ", fldTimeStamp = GetDate(), fldSynced = 0 WHERE fldYear = " & Me.statDate.Year
                sqlQery = sqlQery & " AND fldMonth = " & Me.statDate.Month
                sqlQery = sqlQery & " AND fldCat = '" & Me.detViewSettlement.Items("Filler" & i).Tag.ToString.Replace("'", "''") & "'"
                tmpCMD = New SqlCeCommand(sqlQery, intConDatabase, tmpTrans)
                tmpDatReader = tmpCMD.ExecuteReader()
                If tmpDatReader.RecordsAffected = 0 Then
                    sqlQery = "INSERT INTO tblStatistics (fldCat, fldSumCat, fldYear, fldMonth) VALUES ('"
                    sqlQery = sqlQery & Me.detViewSettlement.Items("Filler" & i).Tag.ToString.Replace("'", "''") & "', "
                    sqlQery = sqlQery & DBaseHandling.MakeDBMoney(Me.detViewSettlement.Items("txtPriceTotal" & i).Text) & ", "
                    sqlQery = sqlQery & Me.statDate.Year & ", "
                    sqlQery = sqlQery & Me.statDate.Month & ")"
                    tmpCMD.CommandText = sqlQery
                    tmpCMD.ExecuteNonQuery()
                End If
                tmpDatReader.Close()
            Next
            ' Delete ListContent
            sqlQery = "DELETE FROM tblListContent WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCMD = New SqlCeCommand(sqlQery, intConDatabase, tmpTrans)
            tmpCMD.ExecuteNonQuery()
            ' Delete List
            sqlQery = "DELETE FROM tblLists WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCMD.CommandText = sqlQery
            tmpCMD.ExecuteNonQuery()
            'Insert deleted-Entries (Datasets which are deleted on the device must be deleted in the desktop-database too)
            If swDesktop Then
                sqlQery = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                sqlQery = sqlQery & "'tblListContent', 'fldListGuid', '''" & Replace(Me.strUID, "'", "''") & "''')"
                tmpCMD.CommandText = sqlQery
                tmpCMD.ExecuteNonQuery()
                sqlQery = "INSERT INTO tblDeleted (fldTableName, fldFieldName, fldKeyValue) VALUES ("
                sqlQery = sqlQery & "'tblLists', 'fldListGuid', '''" & Replace(Me.strUID, "'", "''") & "''')"
                tmpCMD.CommandText = sqlQery
                tmpCMD.ExecuteNonQuery()
            End If
            tmpTrans.Commit()
            tmpTrans.Dispose()
            tmpCMD.Dispose()
            tmpDatReader.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return True
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
            tmpTrans.Rollback()
            tmpTrans.Dispose()
            tmpCMD.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Books the statistics the same way as DelList, then keeps the list as a favourite. Its rows
    ''' are reset to unbilled and unsynced, and its shop date is set to SqlDateTime.MinValue, the
    ''' marker SaveData reads as no date.
    ''' </summary>
    Private Function MakeFav() As Boolean
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'ListContent fldSynced und fldBilled = 0
        Dim tmpTrans As SqlCeTransaction = Nothing
        Dim tmpCMD As SqlCeCommand = Nothing
        Dim tmpDatReader As SqlCeDataReader = Nothing
        Try
            tmpTrans = intConDatabase.BeginTransaction()
            Dim sqlQery As String
            Dim i As Integer
            For i = 0 To tmpArtCount
                ' Same category booking as in DelList, with RecordsAffected choosing between the
                ' UPDATE and the INSERT.
                sqlQery = "UPDATE tblStatistics SET fldSumCat = "
                sqlQery = sqlQery & "fldSumCat + " & DBaseHandling.MakeDBMoney(Me.detViewSettlement.Items("txtPriceTotal" & i).Text)
                sqlQery = sqlQery & ", fldTimeStamp = GetDate(), fldSynced = 0 WHERE fldYear = " & Me.statDate.Year
                sqlQery = sqlQery & " AND fldMonth = " & Me.statDate.Month
                sqlQery = sqlQery & " AND fldCat = '" & Me.detViewSettlement.Items("Filler" & i).Tag.ToString.Replace("'", "''") & "'"
                tmpCMD = New SqlCeCommand(sqlQery, intConDatabase, tmpTrans)
                tmpDatReader = tmpCMD.ExecuteReader()
                If tmpDatReader.RecordsAffected = 0 Then
                    sqlQery = "INSERT INTO tblStatistics (fldCat, fldSumCat, fldYear, fldMonth) VALUES ('"
                    sqlQery = sqlQery & Me.detViewSettlement.Items("Filler" & i).Tag.ToString.Replace("'", "''") & "', "
                    sqlQery = sqlQery & DBaseHandling.MakeDBMoney(Me.detViewSettlement.Items("txtPriceTotal" & i).Text) & ", "
                    sqlQery = sqlQery & Me.statDate.Year & ", "
                    sqlQery = sqlQery & Me.statDate.Month & ")"
                    tmpCMD.CommandText = sqlQery
                    tmpCMD.ExecuteNonQuery()
                End If
                tmpDatReader.Close()
            Next
            ' Update ListContent
            sqlQery = "UPDATE tblListContent SET fldSynced = 0, fldBilled = 0 WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCMD = New SqlCeCommand(sqlQery, intConDatabase, tmpTrans)
            tmpCMD.ExecuteNonQuery()
            ' Update List
            sqlQery = "UPDATE tblLists SET fldFavList = 1, fldSynced = 0, " & _
                "fldShopDate = '" & _
                Format(System.Data.SqlTypes.SqlDateTime.MinValue.Value, "s").ToString & _
                "' WHERE fldListGuid = '" & Replace(Me.strUID, "'", "''") & "'"
            tmpCMD.CommandText = sqlQery
            tmpCMD.ExecuteNonQuery()
            tmpTrans.Commit()
            tmpTrans.Dispose()
            tmpCMD.Dispose()
            tmpDatReader.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return True
        Catch ex As SqlCeException
            MessageBox.Show(ex.Message)
            tmpTrans.Rollback()
            tmpTrans.Dispose()
            tmpCMD.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Button index 0 is OK, 1 is Cancel and 2 is Help. Setting DialogResult on the modal dialog
    ''' closes it, so OK and Cancel both pass through frm_Settlement_Closing, where the saving
    ''' happens.
    ''' </summary>
    Private Sub tbarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbarMain.ButtonClick
        Select Case tbarMain.Buttons.IndexOf(e.Button)
            Case 0  'Ok
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case 1  'Cancel
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case 2  'Help
                ' Help toggles on the button's Pushed state. While shown, the help panel covers
                ' the form, and OK and Cancel stay disabled until it is hidden again.
                If e.Button.Pushed = True Then
                    Me.pnlHelp.Visible = False
                    e.Button.Pushed = False
                    tbarMain.Buttons(0).Enabled = True
                    tbarMain.Buttons(1).Enabled = True
                Else
                    If Me.SIP.Enabled = True Then
                        Me.SIP.Enabled = False
                    End If
                    Me.pnlHelp.Location = New Point(0, 0)
                    GetHelp()
                    Me.pnlHelp.Visible = True
                    Me.pnlHelp.BringToFront()
                    tbarMain.Buttons(0).Enabled = False
                    tbarMain.Buttons(1).Enabled = False
                    e.Button.Pushed = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' While help is open, a close request only hides help and is cancelled.
    ''' </summary>
    Private Sub frm_Settlement_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.tbarMain.Buttons(2).Pushed = True Then
            Me.pnlHelp.Visible = False
            tbarMain.Buttons(2).Pushed = False
            tbarMain.Buttons(0).Enabled = True
            tbarMain.Buttons(1).Enabled = True
            e.Cancel = True
        Else
            If Me.SIP.Enabled = True Then
                Me.SIP.Enabled = False
            End If
            ' Cancel leaves without writing anything, and an empty view closes as OK with nothing
            ' saved. Otherwise, Yes to settling runs SaveData and then, after a second question,
            ' MakeFav or DelList; No only runs SaveData and books no statistics. Any step
            ' returning False cancels the close, so the user stays on the entry SaveData focused.
            If Me.DialogResult <> DialogResult.Cancel Then
                If Me.detViewSettlement.Items.Count = 0 Then
                    Me.DialogResult = DialogResult.OK
                Else
                    With int_pW_LanguageText
                        If MessageBox.Show(.getMessage("msgQ_SettleUpList"), .getMessage("msgCapt_SettleUp"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            If SaveData() Then
                                If MessageBox.Show(.getMessage("msgQ_SettleUpSuccMakeFav"), .getMessage("msgCapt_Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                    If MakeFav() Then
                                        frmMain.swCurrListID = ""
                                        Me.DialogResult = DialogResult.OK
                                    Else
                                        e.Cancel = True
                                    End If
                                Else
                                    If DelList() Then
                                        frmMain.swCurrListID = ""
                                        Me.DialogResult = DialogResult.OK
                                    Else
                                        e.Cancel = True
                                    End If
                                End If
                            Else
                                e.Cancel = True
                            End If
                        Else
                            If SaveData() Then
                                Me.DialogResult = DialogResult.OK
                            Else
                                e.Cancel = True
                            End If
                        End If
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focused items turn white. Text boxes also select their whole text so typing replaces it,
    ''' enable SIP, and are remembered in swActiveBox.
    ''' </summary>
    Private Sub detViewSettlement_ItemGotFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detViewSettlement.ItemGotFocus
        If swLoaded Then
            If TypeOf e.item Is ItemComboBox Then
                CType(e.item, ItemComboBox).TextBackColor = Color.White
            Else
                CType(e.item, ItemTextBox).TextBackColor = Color.White
                CType(e.item, ItemTextBox).SelectionStart = 0
                CType(e.item, ItemTextBox).SelectionLength = CType(e.item, ItemTextBox).Text.Length
                If Me.SIP.Enabled = False Then
                    Me.SIP.Enabled = True
                End If
                swActiveBox = e.item
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the colours LoadData and SetColors use: wkTabHeadColor for combos and wkBackColor
    ''' for text boxes.
    ''' </summary>
    Private Sub detViewSettlement_ItemLostFocus(ByVal sender As Object, ByVal e As Resco.Controls.ItemEventArgs) Handles detViewSettlement.ItemLostFocus
        If swLoaded Then
            If TypeOf (e.item) Is ItemComboBox Then
                CType(e.item, ItemComboBox).TextBackColor = wkTabHeadColor
            ElseIf TypeOf e.item Is ItemTextBox Then
                CType(e.item, ItemTextBox).TextBackColor = wkBackColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shrinks the view by 81 pixels while SIP is enabled and restores it afterwards, choosing by
    ''' height divided by width. Example: a form 240 wide and 268 high has a ratio of about 1.12, so
    ''' the view is 165 with SIP and 246 without. The restored heights match those
    ''' frm_Settlement_Resize sets.
    ''' </summary>
    Private Sub SIP_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SIP.EnabledChanged
        If Me.SIP.Enabled Then
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                Me.detViewSettlement.Height = 85
            ElseIf Me.Height / Me.Width >= 1 Then
                Me.detViewSettlement.Height = 165
            Else
                Me.detViewSettlement.Height = 85
            End If
        Else
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                Me.detViewSettlement.Height = 166
            ElseIf Me.Height / Me.Width >= 1 Then
                Me.detViewSettlement.Height = 246
            Else
                Me.detViewSettlement.Height = 166
            End If
        End If
    End Sub
    Private Sub GetHelp()
        Dim tmpRow As Row
        ' Help texts come from a separate language source. Each key's message holds two parts
        ' separated by |, which fill the row's two cells; a message without | has no element 1,
        ' and reading it throws.
        Dim tmpInt_pW_LanguageText As New int_pW_LanguageText("S2GHelp")
        Dim tmpLangMsg() As String = {"Help_Settlement1", _
                                        "Help_Settlement2", _
                                        "Help_Settlement3", _
                                        "Help_cmdSave", _
                                        "Help_cmdCancel", _
                                        "Help_cmdHelp"}
        Dim strLangMsg As String
        Me.ladvHelp.DataRows.Clear()
        For Each strLangMsg In tmpLangMsg
            With Me.ladvHelp
                tmpRow = New Row(0, 0, 2)
                Dim tmpStrAry() As String = tmpInt_pW_LanguageText.getMessage(strLangMsg).Split(CChar("|"))
                tmpRow(0) = tmpStrAry(0)
                tmpRow(1) = tmpStrAry(1)
                .DataRows.Add(tmpRow)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Picks one of three layouts by height divided by width. Above 0.75 and below 1 gives 240-wide
    ''' panels 188 high, 1 or more gives 240 by 268, and anything else gives 320 by 188. Example:
    ''' 240 high and 320 wide is exactly 0.75, so it takes the 320-wide layout. Any exception raised
    ''' here is ignored.
    ''' </summary>
    Private Sub frm_Settlement_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
                Me.pnlControl.Size = New Size(240, 188)
                Me.detViewSettlement.Size = New Size(240, 166)
                Me.lblHeader.Width = 240
                Me.pnlHeader.Width = 240
                Me.pnlHelp.Size = New Size(240, 188)
                Me.pnlHeaderHelp.Width = 240
                Me.lblHeader_Help.Width = 240
                Me.ladvHelp.Size = New Size(240, 166)
            ElseIf Me.Height / Me.Width >= 1 Then
                Me.pnlControl.Size = New Size(240, 268)
                Me.detViewSettlement.Size = New Size(240, 246)
                Me.lblHeader.Width = 240
                Me.pnlHeader.Width = 240
                Me.pnlHelp.Size = New Size(240, 268)
                Me.pnlHeaderHelp.Width = 240
                Me.lblHeader_Help.Width = 240
                Me.ladvHelp.Size = New Size(240, 246)
            Else
                Me.pnlControl.Size = New Size(320, 188)
                Me.detViewSettlement.Size = New Size(320, 166)
                Me.lblHeader.Width = 320
                Me.pnlHeader.Width = 320
                Me.pnlHelp.Size = New Size(320, 188)
                Me.pnlHeaderHelp.Width = 320
                Me.lblHeader_Help.Width = 320
                Me.ladvHelp.Size = New Size(320, 166)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
