' Keeps a local .cdb database of markets, articles and shopping-cart rows in the program's folder,
' and copies each change into a DataSet that the caller owns. The constructor opens the file, or
' first creates and seeds it, through the shared connection conDBase, and every other method uses
' that connection, so Dispose should come last. Load methods drop a named DataTable and refill it
' from the file. Insert, update and delete methods change the file through a SQL command or a
' Recordset edit, then either patch the matching DataSet rows by hand or reload whole tables. Row
' keys are GUID strings from GetGUID, and market ID 0 serves as the default market.
Imports System.Data
Imports InTheHand.Data.Adoce
Imports InTheHand.AdoceNet
Imports OpenNETCF
Imports System.IO
Imports System.Reflection

Public Class cls_DBaseFunc

    ''' <summary>
    ''' The one connection every query runs on. The constructor opens it through ConnectDBase, and
    ''' createDatabase replaces it with a new object while it builds the file.
    ''' </summary>
    Private conDBase As AdoceConnection
    ''' <summary>
    ''' Shared by both market loaders; each call replaces it with a new adapter.
    ''' </summary>
    Private daMarket As AdoceDataAdapter
    Private clsDatabase As New dialog_it_dll.clsDBaseFunctions

#Region "DB FUNCTIONS"

    ''' <summary>
    ''' If createDatabase returns False, ConnectDBase is not called, so conDBase stays as
    ''' createDatabase left it.
    ''' </summary>
    Sub New()
        'Check whether or not the required DB Exists with in this folder
        If existsDataBase() = True Then
            ConnectDBase(True)
        Else
            'If the db dont exist-create it
            If createDatabase() = True Then
                'Initialize database
                ConnectDBase(True)
                'Set first run as true. Used to initialize database
                swFirstRun = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' GetDirectoryName returns the folder without a trailing separator, which is why every caller
    ''' adds a backslash before the file name.
    ''' </summary>
    Public Shared Function AppPath() As String
        Return Path.GetDirectoryName( _
            Assembly.GetExecutingAssembly.Location _
        )
    End Function

    Private Function existsDataBase() As Boolean
        'Check if the file exists
        Dim lFileExists As Boolean = System.IO.File.Exists(AppPath() & "\shop2golite.cdb")
        Return lFileExists
    End Function

    ''' <summary>
    ''' The steps must run in this order: an unbound connection issues CREATE DATABASE, the
    ''' connection closes and reopens on the new file, then three tables and their key indexes are
    ''' created and the default market is inserted. Any exception is shown in a message box and
    ''' gives False. If the failure comes after CREATE DATABASE, the file stays on disk, so the next
    ''' start takes the existsDataBase path.
    ''' </summary>
    Private Function createDatabase() As Boolean
        Try
            Dim strDbase As String = AppPath() & "\shop2golite.cdb"

            conDBase = New AdoceConnection()
            ' Opened without a file so that CREATE DATABASE can run before the target exists.
            conDBase.Open()

            'Createdb and close
            Dim strQueryString As String = "CREATE DATABASE " & Chr(34) & strDbase & Chr(34)
            Dim acmd As New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()
            conDBase.Close()

            ' Reopening on the new file makes the CREATE TABLE statements below apply to it.
            conDBase.Open(strDbase)

            'Create tblShoppingCart
            strQueryString = ""
            ' fldAutoID is the cart row key. fldArticleID and fldMarketID hold keys from
            ' tblArticle and tblMarket, and fldBilled marks a row as billed.
            strQueryString = "CREATE TABLE tblShoppingCart (" & _
                                        "fldAutoID Text, " & _
                                        "fldArticleID Text, " & _
                                        "fldBilled Bit, " & _
                                        "fldMarketID Text, " & _
                                        "fldQuantity Int)"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            strQueryString = ""
            strQueryString = "CREATE INDEX fldAutoID on tblShoppingCart (fldAutoID ASC)"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            strQueryString = ""
            strQueryString = "CREATE TABLE tblMarket (fldMarketID Text, fldMarketName Text)"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            strQueryString = ""
            strQueryString = "CREATE INDEX fldMarketID on tblMarket (fldMarketID ASC)"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            strQueryString = ""
            strQueryString = "CREATE TABLE tblArticle (fldArtID Text, fldArticleName Text, fldPrefMarketID Text)"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            strQueryString = ""
            strQueryString = "CREATE INDEX fldArtID on tblArticle (fldArtID ASC)"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            'Insert a default market
            strQueryString = ""
            ' Market 0 is the target DeleteMarket moves orphaned articles and cart rows to. The
            ' leading space in its name sorts it ahead of names that start with a letter under
            ' LoadMarkets' ORDER BY.
            strQueryString = "INSERT INTO tblMarket (fldMarketID, fldMarketName) " & _
                                   "VALUES (0, ' Not Allocated')"

            acmd = New AdoceCommand(strQueryString, conDBase)
            acmd.ExecuteNonQuery()
            acmd.Dispose()

            ' The file is left closed here; the constructor reopens it through ConnectDBase.
            conDBase.Close()

            Return True
        Catch lExp As Exception
            MessageBox.Show(lExp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True opens a new connection object on the database file; False closes the current one.
    ''' </summary>
    Private Sub ConnectDBase(ByVal boolStatus As Boolean)
        'Connect or disconnect the database
        If boolStatus = True Then
            Dim strDbase As String = AppPath() & "\shop2golite.cdb"
            conDBase = New AdoceConnection()
            conDBase.Open(strDbase)
        Else
            conDBase.Close()
        End If
    End Sub

    ''' <summary>
    ''' After this the shared connection is closed, so later calls on this instance have nothing
    ''' open to run on.
    ''' </summary>
    Public Sub Dispose()
        'Disconnect dbase
        ConnectDBase(False)
    End Sub

    ''' <summary>
    ''' Only the NewGuid result is returned; its string form is the key for markets, articles and
    ''' cart rows.
    ''' </summary>
    Public Function GetGUID() As String
        Dim lGUID As GuidEx
        lGUID = New GuidEx()
        lGUID = GuidEx.Empty
        lGUID = GuidEx.NewGuid()
        Return lGUID.ToString()

    End Function

#End Region

#Region "MARKET FUNCTIONS"

    ''' <summary>
    ''' Rebuilds the DataSet's tblMarket from the file, sorted by fldMarketName.
    ''' </summary>
    Public Function LoadMarkets(ByRef dsetShop2Go As DataSet)
        'Refreshes the dataset
        Try
            ' Remove throws when the table is not in the DataSet yet, as on the first load; the
            ' empty Catch lets that case go on to the fill.
            dsetShop2Go.Tables.Remove("tblMarket")
        Catch ex As Exception
        End Try

        Dim strSQL$ = "SELECT * FROM tblMarket ORDER BY fldMarketName ASC"
        daMarket = New AdoceDataAdapter(strSQL, conDBase)
        daMarket.Fill(dsetShop2Go, "tblMarket")
    End Function

    ''' <summary>
    ''' Builds tblCartMarkets, which holds each market with at least one row in the DataSet's
    ''' tblShoppingCart. LoadShoppingCart must have run first. Errors are shown in a message box,
    ''' not thrown.
    ''' </summary>
    Public Function LoadMarketsCart(ByRef dset As DataSet)
        Try 'normal
            dset.Tables.Remove("tblCartMarkets")
        Catch ex As Exception
            'If new
        End Try

        Dim strSQL$ = "SELECT * FROM tblMarket"

        Try
            daMarket = New AdoceDataAdapter(strSQL, conDBase)
            daMarket.Fill(dset, "tblCartMarkets")

            'Remove markets that have no items in the shopping cart
            Dim dtr As DataRow()

            Dim dr As DataRow
            For Each dr In dset.Tables("tblCartMarkets").Rows
                ' Rows filled by the adapter are Unchanged, so Delete only marks them and they
                ' stay in the collection until AcceptChanges. That keeps this For Each valid while
                ' rows are deleted.
                dtr = dset.Tables("tblShoppingCart").Select("fldMarketID = '" & dr("fldMarketID") & "'")
                'remove if no record exists
                If dtr.GetUpperBound(0) < 0 Then
                    dr.Delete()
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the market with a new GUID key, then adds it to the DataSet by hand unless the
    ''' DataSet table is empty.
    ''' </summary>
    Public Function InsertMarket(ByVal Marketname As String, ByRef dset As DataSet) As Boolean
        'Inserts a record into the market table

        'Create a unique identifier
        Dim strIdentifier As String = GetGUID()

        Dim lAdoceCmd As AdoceCommand
        Dim strQueryString As String = "INSERT INTO tblMarket (fldMarketID, fldMarketName) VALUES ('"
        strQueryString = strQueryString & strIdentifier & "', '"
        ' Single quotes are doubled, so a name such as Joe's stays inside the SQL string literal
        ' as Joe''s.
        strQueryString = strQueryString & Marketname.Replace("'", "''") & "')"

        lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
        lAdoceCmd.ExecuteNonQuery()
        lAdoceCmd.Dispose()

        ' When the table is empty, the row is read back through LoadMarkets. Otherwise it is
        ' appended at the end of the table, not placed in the name order a reload would give.
        If dset.Tables("tblMarket").Rows.Count = 0 Then
            'no record exists
            'Reload the table
            LoadMarkets(dset)
        Else

            Dim dr As DataRow
            dr = dset.Tables("tblMarket").NewRow()
            dr("fldMarketID") = strIdentifier
            dr("fldMarketName") = Marketname
            dset.Tables("tblMarket").Rows.Add(dr)
        End If

    End Function

    ''' <summary>
    ''' Deletes the market, moves each article that prefers it and each cart row that uses it to
    ''' market 0, then reloads markets, articles, cart and cart markets in that order. The order
    ''' matters because LoadMarketsCart filters against the cart just loaded.
    ''' </summary>
    Public Function DeleteMarket(ByVal MarketID As String, ByRef dset As DataSet) As Boolean
        'Delete the record
        Dim lAdoceCmd As AdoceCommand
        Dim strQueryString As String = "DELETE FROM tblMarket WHERE fldMarketID = '" & Replace(MarketID, "'", "''") & "'"
        lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
        lAdoceCmd.ExecuteNonQuery()
        lAdoceCmd.Dispose()

        '-------------------------------------------------------------------------------------------
        'Move articles that prefer this market to the default market
        strQueryString = "SELECT * FROM tblArticle WHERE fldPrefMarketID = '" & Replace(MarketID, "'", "''") & "'"
        Dim rs As New Recordset
        With rs
            ' Optimistic locking lets each row be changed and saved with Update while the loop
            ' walks the recordset.
            .Open(strQueryString, conDBase, LockType.adLockOptimistic)
            ' Count is checked first so that MoveFirst is never called on an empty recordset.
            If Not rs.Count = 0 Then
                .MoveFirst()
                Do While Not .EOF
                    ' Writing 0 links the article to the default market that createDatabase
                    ' seeded.
                    .Fields("fldPrefMarketID").Value = 0
                    .Update()
                    .MoveNext()
                Loop
            End If
            .Close()
        End With
        '-------------------------------------------------------------------------------------------
        'Move carts that may exist with this market to the default market
        strQueryString = "SELECT * FROM tblShoppingCart WHERE fldMarketID = '" & Replace(MarketID, "'", "''") & "'"
        rs = New Recordset
        With rs
            .Open(strQueryString, conDBase, LockType.adLockOptimistic)
            If Not rs.Count = 0 Then
                .MoveFirst()
                Do While Not .EOF
                    .Fields("fldMarketID").Value = 0
                    .Update()
                    .MoveNext()
                Loop
            End If
            .Close()
        End With
        '-------------------------------------------------------------------------------------------

        'Reload Database
        LoadMarkets(dset)
        LoadArticles(dset)
        LoadShoppingCart(dset)
        LoadMarketsCart(dset)
    End Function

    ''' <summary>
    ''' Renames one market in the file and in the DataSet. The ID must exist in both, because the
    ''' first recordset row and dr(0) are used without a check.
    ''' </summary>
    Public Function UpdateMarket(ByVal MarketID As String, ByVal Marketname As String, ByRef dset As DataSet) As Boolean
        'Update record

        Dim rs As New Recordset
        Dim strQuery As String = "SELECT * FROM tblMarket WHERE fldMarketID = '" & Replace(MarketID, "'", "''") & "'"

        With rs
            .Open(strQuery, conDBase, LockType.adLockOptimistic)

            'Go to the top of the record
            .MoveFirst()

            'Assign new values

            .Fields("fldMarketName").Value = Marketname
            'Update the returnds recordset
            .Update()
            .Close()
        End With

        'Force dset to update changes
        dset.AcceptChanges()

        Dim dr As DataRow()
        dr = dset.Tables("tblMarket").Select("fldMarketID = '" & MarketID & "'")

        With dr(0)
            .Item("fldMarketName") = Marketname
        End With

        ' Marks the edited row Unchanged, since the file already holds the new name. The earlier
        ' AcceptChanges has also committed any pending rows, such as those InsertMarket added.
        dset.AcceptChanges()
    End Function

#End Region

#Region "SHOPPING CART FUNCTIONS"

    ''' <summary>
    ''' The INNER JOIN gives each cart row its fldArticleName. It also leaves out cart rows whose
    ''' article is no longer in tblArticle, for example after DeleteArticle.
    ''' </summary>
    Public Function LoadShoppingCart(ByRef dsetShop2Go As DataSet)
        'Refreshes the dataset
        Dim daCart As AdoceDataAdapter
        Try
            dsetShop2Go.Tables.Remove("tblShoppingCart")
        Catch ex As Exception
        End Try

        Dim strSQL$ = "SELECT tblShoppingCart.*, tblArticle.fldArticleName " & _
                      "FROM tblArticle INNER JOIN tblShoppingCart ON " & _
                      "tblShoppingCart.fldArticleID = tblArticle.fldArtID"

        daCart = New AdoceDataAdapter(strSQL, conDBase)
        daCart.Fill(dsetShop2Go, "tblShoppingCart")
    End Function

    ''' <summary>
    ''' Inserts an unbilled cart row with a new GUID key, then copies it into the DataSet. The copy
    ''' includes fldArticleName, which the cart table in the file lacks and which otherwise comes
    ''' only from the join in LoadShoppingCart.
    ''' </summary>
    Public Function InsertCart(ByVal ArticleID As String, ByVal ArticleName As String, ByVal MarketID As String, ByVal Quantity As Integer, ByRef dset As DataSet) As Boolean
        'Inserts a record into the shopping cart table

        'Create a unique identifier
        Dim strIdentifier As String = GetGUID()

        Dim lAdoceCmd As AdoceCommand
        Dim strQueryString As String = "INSERT INTO tblShoppingCart (fldAutoID, fldArticleID, fldMarketID, fldQuantity, fldBilled) VALUES ('"
        strQueryString = strQueryString & strIdentifier & "', '"
        strQueryString = strQueryString & Replace(ArticleID, "'", "''") & "', '"
        strQueryString = strQueryString & Replace(MarketID, "'", "''") & "', '"
        ' Quantity is written inside quotes, for example '3' for 3, and fldBilled is written as
        ' False, so every new row starts unbilled.
        strQueryString = strQueryString & Quantity & "', False)"

        lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
        lAdoceCmd.ExecuteNonQuery()
        lAdoceCmd.Dispose()

        If dset.Tables("tblShoppingCart").Rows.Count = 0 Then
            'no record exists
            'Reload the table
            LoadShoppingCart(dset)
        Else

            Dim dr As DataRow
            dr = dset.Tables("tblShoppingCart").NewRow()
            dr("fldAutoID") = strIdentifier
            dr("fldArticleID") = ArticleID
            dr("fldArticleName") = ArticleName
            dr("fldMarketID") = MarketID
            dr("fldQuantity") = Quantity
            dr("fldBilled") = False

            dset.Tables("tblShoppingCart").Rows.Add(dr)
        End If

    End Function

    ''' <summary>
    ''' Sets quantity and market on one cart row in the file and in the DataSet. It does not call
    ''' AcceptChanges, so the DataSet row stays Modified until the caller commits it, as
    ''' UpdateArticleInCart does.
    ''' </summary>
    Public Function UpdateCart(ByVal AutoID As String, ByVal MarketID As String, ByVal Quantity As Integer, ByRef dset As DataSet)
        'Update record

        Dim rs As New Recordset
        Dim strQuery As String = "SELECT * FROM tblShoppingCart WHERE fldAutoID = '" & Replace(AutoID, "'", "''") & "'"

        With rs
            .Open(strQuery, conDBase, LockType.adLockOptimistic)

            'Go to the top of the record
            .MoveFirst()

            'Assign new values
            .Fields("fldQuantity").Value = Quantity
            .Fields("fldMarketID").Value = MarketID

            'Update the returnds recordset
            .Update()
            .Close()
        End With

        Dim dr As DataRow()
        dr = dset.Tables("tblShoppingCart").Select("fldAutoID = '" & AutoID & "'")

        With dr(0)
            .Item("fldQuantity") = Quantity
            .Item("fldMarketID") = MarketID
        End With

    End Function

    ''' <summary>
    ''' Returns False if any step throws, including an AutoID that is not found, which reaches
    ''' MoveFirst or dr(0). True means both the file row and the DataSet row were updated.
    ''' </summary>
    Public Function SetBilledStatus(ByVal AutoID As String, ByVal Status As Boolean, ByRef dset As DataSet) As Boolean
        'Toggles the billed status of a cart.
        'True if cart is billed
        Try

            Dim rs As New Recordset
            Dim strQuery As String = "SELECT * FROM tblShoppingCart WHERE fldAutoID = '" & Replace(AutoID, "'", "''") & "'"

            With rs
                .Open(strQuery, conDBase, LockType.adLockOptimistic)

                'Go to the top of the record
                .MoveFirst()

                'Assign new values
                .Fields("fldBilled").Value = Status

                'Update the returnds recordset
                .Update()
                .Close()
            End With

            'Force dset to update changes
            dset.AcceptChanges()

            Dim dr As DataRow()
            dr = dset.Tables("tblShoppingCart").Select("fldAutoID = '" & AutoID & "'")

            With dr(0)
                .Item("fldBilled") = Status
            End With

            dset.AcceptChanges()

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes the list of billed rows for one market from the DataSet, not from the file, and
    ''' deletes each one from both.
    ''' </summary>
    Public Function DeleteBilledItems(ByVal MarketID As String, ByRef dset As DataSet) As Boolean
        'Delete all billed items for the specified market

        'Remove cart information for selected market from local ds
        Dim dr As DataRow()
        dr = dset.Tables("tblShoppingCart").Select("fldMarketID = '" & MarketID & "' AND fldBilled = TRUE")

        ' The upper bound of the match array: -1 with no matches, so the loop runs zero times;
        ' with three matches it is 2, so i goes from 0 to 2.
        Dim iCount As Integer = dr.GetUpperBound(0)
        ' Committing here makes each matched row Unchanged, so Delete marks it and the final
        ' AcceptChanges removes it. The dr array keeps its own references, so dr(i) stays valid
        ' while rows are deleted.
        dset.AcceptChanges()

        Dim lAdoceCmd As AdoceCommand
        Dim strQueryString As String
        For i As Integer = 0 To iCount
            strQueryString = "DELETE FROM tblShoppingCart WHERE fldAutoID = '" & dr(i).Item("fldAutoID") & "'"
            lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
            lAdoceCmd.ExecuteNonQuery()
            lAdoceCmd.Dispose()
            dr(i).Delete()

        Next

        dset.AcceptChanges()
    End Function

    ''' <summary>
    ''' Deletes every cart row for one article from the file and reloads the cart; the article stays
    ''' in tblArticle. Any exception gives False.
    ''' </summary>
    Public Function DeleteArtFromList(ByVal ArticleID As String, ByRef dset As DataSet) As Boolean
        Try

            'Delete records

            '-------------------------------------------------------------------------------------------
            Dim lAdoceCmd As AdoceCommand
            Dim strQueryString As String = "DELETE FROM tblShoppingCart WHERE fldArticleID = '" & Replace(ArticleID, "'", "''") & "'"
            lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
            lAdoceCmd.ExecuteNonQuery()
            lAdoceCmd.Dispose()

            LoadShoppingCart(dset)
            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

#End Region

#Region "ARTICLE FUNCTIONS"

    ''' <summary>
    ''' Rebuilds tblArticle from the file in stored order. As in LoadMarkets, the error from a
    ''' missing table is ignored.
    ''' </summary>
    Public Function LoadArticles(ByRef dsetshop2go As DataSet)
        'Refreshes the dataset
        Dim daArticle As AdoceDataAdapter
        Try
            dsetshop2go.Tables.Remove("tblArticle")
        Catch ex As Exception
        End Try

        Dim strSQL$ = "SELECT * FROM tblArticle"
        daArticle = New AdoceDataAdapter(strSQL, conDBase)
        daArticle.Fill(dsetshop2go, "tblArticle")
    End Function

    ''' <summary>
    ''' Unlike the other inserts, this one returns the new GUID, so the caller can pass it on, for
    ''' example as InsertCart's ArticleID.
    ''' </summary>
    Public Function InsertArticle(ByVal ArticleName As String, ByVal PrefMarket As String, ByRef dset As DataSet) As String
        'Inserts a record into the article table

        'Create a unique identifier
        Dim strIdentifier As String = GetGUID()

        Dim lAdoceCmd As AdoceCommand
        Dim strQueryString As String = "INSERT INTO tblArticle (fldArtID, fldArticleName, fldPrefMarketID) VALUES ('"
        strQueryString = strQueryString & strIdentifier & "', '"
        strQueryString = strQueryString & ArticleName.Replace("'", "''") & "', '"
        strQueryString = strQueryString & Replace(PrefMarket, "'", "''") & "')"

        lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
        lAdoceCmd.ExecuteNonQuery()
        lAdoceCmd.Dispose()

        If dset.Tables("tblArticle").Rows.Count = 0 Then
            'no record exists
            'Reload the table
            LoadArticles(dset)
        Else

            Dim dr As DataRow
            dr = dset.Tables("tblArticle").NewRow()
            dr("fldArtID") = strIdentifier
            dr("fldArticleName") = ArticleName
            dr("fldPrefMarketID") = PrefMarket
            dset.Tables("tblArticle").Rows.Add(dr)
        End If

        Return strIdentifier
    End Function

    ''' <summary>
    ''' Changes one article's preferred market in the file and in the DataSet. The article must
    ''' exist in both, because the first row is used without a check.
    ''' </summary>
    Public Function UpdateArticleMarket(ByVal ArticleID As String, ByVal PrefMarketID As String, ByRef dset As DataSet) As Boolean
        'Updates a market related to the article

        Dim rs As New Recordset
        Dim strQuery As String = "SELECT * FROM tblArticle WHERE fldArtID = '" & Replace(ArticleID, "'", "''") & "'"

        With rs
            .Open(strQuery, conDBase, LockType.adLockOptimistic)

            'Go to the top of the record
            .MoveFirst()

            'Assign new values
            .Fields("fldPrefMarketID").Value = PrefMarketID

            'Update the returnds recordset
            .Update()
            .Close()
        End With

        'Force dset to update changes
        dset.AcceptChanges()

        Dim dr As DataRow()
        dr = dset.Tables("tblArticle").Select("fldArtID = '" & ArticleID & "'")

        With dr(0)
            .Item("fldPrefMarketID") = PrefMarketID
        End With

        dset.AcceptChanges()

    End Function

    ''' <summary>
    ''' Changes the article's name and preferred market, then moves cart row CartAutoID to that same
    ''' market with the new quantity. The final AcceptChanges also commits the DataSet edits that
    ''' UpdateCart leaves pending.
    ''' </summary>
    Public Function UpdateArticleInCart(ByVal CartAutoID As String, ByVal ArticleID As String, ByVal ArticleName As String, ByVal PrefMarketID As String, ByVal Quantity As Integer, ByRef dset As DataSet) As Boolean
        'Updates article and its cart information

        Dim rs As New Recordset
        Dim strQuery As String = "SELECT * FROM tblArticle WHERE fldArtID = '" & Replace(ArticleID, "'", "''") & "'"

        With rs
            .Open(strQuery, conDBase, LockType.adLockOptimistic)

            'Go to the top of the record
            .MoveFirst()

            'Assign new values
            .Fields("fldArticleName").Value = ArticleName
            .Fields("fldPrefMarketID").Value = PrefMarketID

            'Update the returnds recordset
            .Update()
            .Close()
        End With

        'Force dset to update changes
        dset.AcceptChanges()

        Dim dr As DataRow()
        dr = dset.Tables("tblArticle").Select("fldArtID = '" & ArticleID & "'")

        With dr(0)
            .Item("fldArticleName") = ArticleName
            .Item("fldPrefMarketID") = PrefMarketID
        End With

        UpdateCart(CartAutoID, PrefMarketID, Quantity, dset)

        dset.AcceptChanges()

    End Function

    ''' <summary>
    ''' Deletes the article from the file and reloads tblArticle. Its cart rows stay in the file but
    ''' drop out of the next LoadShoppingCart join; DeleteArtFromList is the method that deletes
    ''' those rows.
    ''' </summary>
    Public Function DeleteArticle(ByVal ArticleID As String, ByRef dset As DataSet) As Boolean
        Try

            'Delete records
            Dim lAdoceCmd As AdoceCommand
            Dim strQueryString As String = "DELETE FROM tblArticle WHERE fldArtID = '" & Replace(ArticleID, "'", "''") & "'"
            lAdoceCmd = New AdoceCommand(strQueryString, conDBase)
            lAdoceCmd.ExecuteNonQuery()
            lAdoceCmd.Dispose()

            LoadArticles(dset)
            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

#End Region

End Class
