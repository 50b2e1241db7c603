Imports System.Data.SqlServerCe

''' <summary>
''' Moves shopping-list data between the local SQL Server Compact database (through the shared
''' connection intConDatabase) and XML files. ExportList writes one list's row from tblLists and its
''' items from tblListContent into a DataSet file. ImportList reads such a file and creates or
''' reuses the list row. ImportListInto adds a file's items to a list whose GUID the caller
''' supplies. Both import methods add missing market, category, unit and article rows by name before
''' inserting each item, then recompute the list's gross sum and clear its synced flag.
''' Parameterised statements go through ExecuteBound, which reuses one command object.
''' </summary>
Public Class int_pW_Exchange
    Public Function ImportList(ByVal sourceFile As String) As Boolean

        ' Any exception not handled inside ends in the outer Catch and the method returns False;
        ' this includes an unreadable file or a file without a tblLists table.
        Try

            Dim cmdOtherDB As SqlCeCommand
            Dim DsSource As New DataSet
            Dim drListContent As DataRow
            ' Holds the GUID of the list that receives the items; after the loop it is the GUID
            ' set for the last tblLists row in the file.
            Dim CreateNewListGuid As String

            'Quelldatei in ein DataSet einlesen
            DsSource.ReadXml(sourceFile)

            'Tabelle mit Listeneigenschaften anhand des Listennamens auf Existenz prüfen
            For Each drListContent In DsSource.Tables("tblLists").Rows
                Dim ListName As String = drListContent.Item("fldListName")
                Dim ListNameNew As Integer = 1
                Dim ListExists As Boolean = False
                ' The name literal is left open here, and the closing quote comes with the
                ' favourite clause below. A favourite list named Bob's gives WHERE fldListName =
                ' 'Bob''s' AND fldFavList = 1, so a list only matches when both name and favourite
                ' flag agree.
                Dim sqlSelect As String = "SELECT fldListGuid FROM tblLists WHERE fldListName = '" & ListName.ToString.Replace("'", "''")
                If drListContent.Item("fldFavList") = True Then
                    sqlSelect &= "' AND fldFavList = 1"
                Else
                    sqlSelect &= "' AND fldFavList = 0"
                End If
                cmdOtherDB = New SqlCeCommand(sqlSelect, intConDatabase)
                ' ExecuteScalar returns Nothing when no row matches, so a new list row is inserted
                ' only when no list with this name and flag exists.
                If cmdOtherDB.ExecuteScalar() Is Nothing Then
                    'Listeneigenschaften in tblLists einfügen und die erstellte ListGUID abrufen
                    Dim sqlInsertList As String = "INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto, fldFavList, fldFavDescr, fldDefault, fldTimeStamp) VALUES ('"

                    'Ersetzen von ' durch '' um SQL-Fehler zu vermeiden
                    sqlInsertList &= drListContent.Item("fldListName").ToString.Replace("'", "''") & "', '"

                    Try
                        ' The "s" pattern gives sortable year-month-dayThh:mm:ss text. If
                        ' fldShopDate is missing, DBNull or not convertible, CDate throws and the
                        ' Catch writes SqlDateTime.MinValue in the same format instead.
                        sqlInsertList &= Format(CDate(drListContent.Item("fldShopDate")), "s") & "', "
                    Catch ex As Exception
                        sqlInsertList &= Format(CDate(SqlTypes.SqlDateTime.MinValue.ToString), "s") & "', "
                    End Try

                    ' fldSumBrutto is bound as @p0 rather than concatenated, and ExecuteBound
                    ' below fills it from DBaseHandling.MakeDBMoney applied to the file's text
                    ' value. The sum is recomputed from the items at the end in any case.
                    sqlInsertList &= "@p0, "

                    If drListContent.Item("fldFavList") = True Then
                        sqlInsertList &= "1, '" & drListContent.Item("fldFavDescr").ToString.Replace("'", "''") & "', "
                    Else
                        sqlInsertList &= "0, '" & drListContent.Item("fldFavDescr").ToString.Replace("'", "''") & "', "
                    End If

                    If drListContent.Item("fldDefault") = True Then
                        ' GetDate() stamps fldTimeStamp with the current time, which the GUID
                        ' read-back below depends on.
                        sqlInsertList &= "1, GetDate())"
                    Else
                        sqlInsertList &= "0, GetDate())"
                    End If

                    ExecuteBound(cmdOtherDB, sqlInsertList, DBaseHandling.MakeDBMoney(drListContent.Item("fldSumBrutto").ToString))

                    ' The new GUID is taken from the row with the latest fldTimeStamp, so this
                    ' relies on the row just inserted carrying the newest timestamp in tblLists.
                    Dim sqlGetListguid As String = "SELECT fldListGuid FROM tblLists ORDER BY fldTimeStamp DESC"
                    cmdOtherDB.CommandText = sqlGetListguid
                    CreateNewListGuid = cmdOtherDB.ExecuteScalar.ToString

                Else
                    ' Yes merges the file's items into the existing list; No creates a copy under
                    ' a numbered name.
                    If MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_ImpListExists"), int_pW_LanguageText.getMessage("msgCapt_ImpList"), _
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        ' cmdOtherDB still holds the lookup from above, so running it again
                        ' returns the existing list's GUID.
                        CreateNewListGuid = cmdOtherDB.ExecuteScalar.ToString

                    Else

                        ' Tries the prefixes 1-, 2-, ... until a free name is found. Example:
                        ' importing Weekly when Weekly and 1-Weekly exist. The first pass finds
                        ' 1-Weekly and increments, and the second finds no 2-Weekly and inserts
                        ' it.
                        While Not ListExists

                            Try
                                Dim sqsListExists As String = "SELECT fldListGuid FROM tblLists WHERE fldListName = '" & ListNameNew & "-" & ListName.ToString.Replace("'", "''")
                                If drListContent.Item("fldFavList") = True Then
                                    sqsListExists &= "' AND fldFavList = 1"
                                Else
                                    sqsListExists &= "' AND fldFavList = 0"
                                End If

                                cmdOtherDB = New SqlCeCommand(sqsListExists, intConDatabase)

                                If cmdOtherDB.ExecuteScalar() Is Nothing Then
                                    ' Same insert as for a new list, except that the stored name
                                    ' carries the numeric prefix; shop date, favourite and default
                                    ' flags come unchanged from the file.
                                    Dim sqlInsertList As String = "INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto, fldFavList, fldFavDescr, fldDefault, fldTimeStamp) VALUES ('" & ListNameNew & "-"
                                    'Ersetzen von ' durch '' um SQL-Fehler zu vermeiden
                                    sqlInsertList &= drListContent.Item("fldListName").ToString.Replace("'", "''") & "', '"

                                    Try
                                        sqlInsertList &= Format(CDate(drListContent.Item("fldShopDate")), "s") & "', "
                                    Catch ex As Exception
                                        sqlInsertList &= Format(CDate(SqlTypes.SqlDateTime.MinValue.ToString), "s") & "', "
                                    End Try

                                    sqlInsertList &= "@p0, "
                                    If drListContent.Item("fldFavList") = True Then
                                        sqlInsertList &= "1, '" & drListContent.Item("fldFavDescr").ToString.Replace("'", "''") & "', "
                                    Else
                                        sqlInsertList &= "0, '" & drListContent.Item("fldFavDescr").ToString.Replace("'", "''") & "', "
                                    End If

                                    If drListContent.Item("fldDefault") = True Then
                                        sqlInsertList &= "1, GetDate())"
                                    Else
                                        sqlInsertList &= "0, GetDate())"
                                    End If

                                    ExecuteBound(cmdOtherDB, sqlInsertList, DBaseHandling.MakeDBMoney(drListContent.Item("fldSumBrutto").ToString))

                                    Dim sqlGetListguid As String = "SELECT fldListGuid FROM tblLists ORDER BY fldTimeStamp DESC"
                                    cmdOtherDB.CommandText = sqlGetListguid
                                    CreateNewListGuid = cmdOtherDB.ExecuteScalar.ToString
                                    ' The loop ends only after both the insert and the GUID
                                    ' read-back have succeeded.
                                    ListExists = True
                                Else
                                    ListNameNew += 1
                                End If

                            Catch ex As SqlCeException When ex.NativeError = 25016
                                ' A SqlCeException with native error 25016 moves on to the next
                                ' number. Any other exception leaves the loop and reaches the
                                ' outer Catch, so the method returns False.
                                ListNameNew += 1

                            End Try

                        End While

                    End If

                End If

            Next

            'Artikel in die neue Liste kopieren
            Try
                ' For each item, its market, category, unit and article are ensured to exist by
                ' name, and then it is added to the target list unless that article is already
                ' there. cmdOtherDB is reused from the list step and so carries the shared
                ' connection.
                For Each drListContent In DsSource.Tables("tblListContent").Rows
                    'Nicht in der Datenbank vorhandene Daten soweit notwendig anfügen
                    Try
                        Dim sqlChkMarket As String = "SELECT fldMarketGuid FROM tblMarkets WHERE fldMarketName = '"
                        sqlChkMarket &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkMarket

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            Dim sqlInsertMarket As String = "INSERT INTO tblMarkets (fldMarketName) VALUES ('"
                            'Ersetzen von ' durch '' um SQL-Fehler zu verhindern
                            sqlInsertMarket &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "')"
                            cmdOtherDB.CommandText = sqlInsertMarket : cmdOtherDB.ExecuteNonQuery()
                        End If
                    Catch sqlEx As SqlCeException
                        ' Native error 25016 is ignored and the item goes on to the next step. Any
                        ' other SqlCeException returns False at once, and rows already written for
                        ' earlier items stay in the database.
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try

                    Try
                        Dim sqlChkCat As String = "SELECT fldCatGuid FROM tblCategory WHERE fldCategoryName = '"
                        sqlChkCat &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkCat

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            Dim sqlInsertCat As String = "INSERT INTO tblCategory (fldCategoryName) VALUES ('"
                            sqlInsertCat &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "')"
                            cmdOtherDB.CommandText = sqlInsertCat : cmdOtherDB.ExecuteNonQuery()
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try

                    Try
                        Dim sqlChkUnity As String = "SELECT fldUnityGuid FROM tblUnity WHERE fldUnityName = '"
                        sqlChkUnity &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkUnity

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            ' The unit's name is stored as its description too.
                            Dim sqlInsertUnity As String = "INSERT INTO tblUnity (fldUnityName, fldUnityDescr) VALUES ('"
                            sqlInsertUnity &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "', '"
                            sqlInsertUnity &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "')"
                            cmdOtherDB.CommandText = sqlInsertUnity : cmdOtherDB.ExecuteNonQuery()
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try

                    Try
                        Dim sqlChkArt As String = "SELECT fldArtGuid FROM tblArticle WHERE fldArticleName = '"
                        sqlChkArt &= drListContent.Item("fldArt").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkArt

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            ' For a new article, the file's market fills both the preferred and
                            ' the best market. fldPrice fills both prices (@p0 and @p2), and
                            ' fldQuantity fills fldPrefQty (@p1). An article that already exists
                            ' is left untouched.
                            Dim sqlInsertArt As String = "INSERT INTO tblArticle (fldArticleName, fldCat, fldUnity, "
                            sqlInsertArt &= "fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
                            sqlInsertArt &= drListContent.Item("fldArt").ToString.Replace("'", "''") & "', '"
                            sqlInsertArt &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "', '"
                            sqlInsertArt &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "', '"

                            'Andere Listen haben keinen pref. Market daher wird hier die Fillialen als BestMarket abgefüllt (Allesimport)
                            sqlInsertArt &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "', "
                            sqlInsertArt &= "@p0, "

                            sqlInsertArt = sqlInsertArt & "@p1, '"

                            sqlInsertArt &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "', "
                            sqlInsertArt &= "@p2)"

                            ' Values are bound in text form, and their order must match @p0, @p1,
                            ' @p2 in the statement.
                            ExecuteBound(cmdOtherDB, sqlInsertArt, drListContent.Item("fldPrice").ToString(), drListContent.Item("fldQuantity").ToString(), drListContent.Item("fldPrice").ToString())
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try


                    ' With SELECT *, ExecuteScalar yields the first column of the first match or
                    ' Nothing, and only the Nothing case matters. If a file names the same article
                    ' twice, it is added once, with the first row's price and quantity.
                    Dim sqlCheckListContent As String = "SELECT * FROM tblListContent WHERE fldListGuid = '" & CreateNewListGuid
                    sqlCheckListContent &= "' AND fldArt = '" & drListContent.Item("fldArt").ToString.Replace("'", "''") & "'"

                    cmdOtherDB.CommandText = sqlCheckListContent
                    'Listenartikel anfügen wenn noch nicht in der Liste vorhanden
                    If cmdOtherDB.ExecuteScalar() Is Nothing Then

                        Dim sqlInsertListContent As String = "INSERT INTO tblListContent (fldListGuid, fldArt, "
                        sqlInsertListContent &= "fldCat, fldUnity, fldBilled, fldMarket, fldPrice, fldQuantity) VALUES ('"
                        sqlInsertListContent &= CreateNewListGuid & "', '"
                        sqlInsertListContent &= drListContent.Item("fldArt").ToString.Replace("'", "''") & "', '"
                        sqlInsertListContent &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "', '"
                        sqlInsertListContent &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "', "

                        ' fldBilled is written as 1 or 0 from the file's flag.
                        If drListContent.Item("fldBilled") = True Then
                            sqlInsertListContent &= "1, '"
                        Else
                            sqlInsertListContent &= "0, '"
                        End If

                        sqlInsertListContent &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "', "
                        sqlInsertListContent &= "@p0, "

                        sqlInsertListContent = sqlInsertListContent & "@p1)"

                        ' Price and quantity are bound as @p0 and @p1 in that order.
                        ExecuteBound(cmdOtherDB, sqlInsertListContent, drListContent.Item("fldPrice").ToString(), drListContent.Item("fldQuantity").ToString())
                    End If
                Next
            Catch ex As Exception
                ' An error not handled per item stops the remaining items but is only reported
                ' here, not rethrown. The sum is still recomputed and the method can still return
                ' True.
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_NoArticlesImport"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End Try

            ' Example: items at 2.50 × 2 and 1.00 × 3 give 8.00. For a list with no items SUM
            ' yields DBNull, which the next line turns into 0D.
            Dim sqlSumBrutto As String = "SELECT SUM(fldPrice * fldQuantity) AS SumBrutto FROM tblListContent WHERE fldListGuid = '" & CreateNewListGuid & "'"
            cmdOtherDB.CommandText = sqlSumBrutto
            Dim SumBrutto As Object = cmdOtherDB.ExecuteScalar()
            If SumBrutto Is Nothing OrElse IsDBNull(SumBrutto) Then SumBrutto = 0D

            'neu einlesen
            Dim sqlUpdateSumBrutto As String = "UPDATE tblLists SET fldSumBrutto = @p0, fldSynced = 0 WHERE fldListGuid = '" & CreateNewListGuid & "'"
            ' Stores the recomputed sum and sets fldSynced to 0, marking the list as changed.
            ExecuteBound(cmdOtherDB, sqlUpdateSumBrutto, SumBrutto)

            If MessageBox.Show(int_pW_LanguageText.getMessage("msgInf_DelImpFile"), int_pW_LanguageText.getMessage("msgCapt_ImpList"), _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' The source file is deleted only when the user answers Yes; either way the import
                ' returns True.
                IO.File.Delete(sourceFile)
            End If

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' ListName is compared with fldListGuid in every query, so the caller must pass the target
    ''' list's GUID. No list row is created or checked; if the GUID matches no list, the items are
    ''' still inserted and the sum update changes no row.
    ''' </summary>
    Public Function ImportListInto(ByVal sourceFile As String, ByVal ListName As String) As Boolean

        Try

            Dim cmdOtherDB As SqlCeCommand
            Dim DsSource As New DataSet
            Dim drListContent As DataRow

            'Quelldatei einlesen
            DsSource.ReadXml(sourceFile)

            ' The command is built here with the shared connection because, unlike ImportList, no
            ' list step runs first to create it.
            cmdOtherDB = New SqlCeCommand
            cmdOtherDB.Connection = intConDatabase

            'hier hat man direkt den Namen übergeben bekommen, soll eine vorhandene Liste erweitert werden
            Dim CreateNewListGuid As String = ListName
            Try
                For Each drListContent In DsSource.Tables("tblListContent").Rows
                    'Nicht in der Datenbank vorhandene Daten soweit notwendig anfügen
                    Try
                        ' Selects the name column instead of the GUID; only whether a row comes
                        ' back is used.
                        Dim sqlChkMarket As String = "SELECT fldMarketName FROM tblMarkets WHERE fldMarketName = '"
                        sqlChkMarket &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkMarket

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            Dim sqlInsertMarket As String = "INSERT INTO tblMarkets (fldMarketName) VALUES ('"
                            'Ersetzen von ' durch '' um SQL-Fehler zu verhindern
                            sqlInsertMarket &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "')"
                            cmdOtherDB.CommandText = sqlInsertMarket : cmdOtherDB.ExecuteNonQuery()
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try

                    Try
                        Dim sqlChkCat As String = "SELECT fldCategoryName FROM tblCategory WHERE fldCategoryName = '"
                        sqlChkCat &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkCat

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            Dim sqlInsertCat As String = "INSERT INTO tblCategory (fldCategoryName) VALUES ('"
                            sqlInsertCat &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "')"
                            cmdOtherDB.CommandText = sqlInsertCat : cmdOtherDB.ExecuteNonQuery()
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try

                    Try
                        Dim sqlChkUnity As String = "SELECT fldUnityName FROM tblUnity WHERE fldUnityName = '"
                        sqlChkUnity &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkUnity

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            Dim sqlInsertUnity As String = "INSERT INTO tblUnity (fldUnityName, fldUnityDescr) VALUES ('"
                            sqlInsertUnity &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "', '"
                            sqlInsertUnity &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "')"
                            cmdOtherDB.CommandText = sqlInsertUnity : cmdOtherDB.ExecuteNonQuery()
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try

                    Try
                        Dim sqlChkArt As String = "SELECT fldArticleName FROM tblArticle WHERE fldArticleName = '"
                        sqlChkArt &= drListContent.Item("fldArt").ToString.Replace("'", "''") & "'"
                        cmdOtherDB.CommandText = sqlChkArt

                        If cmdOtherDB.ExecuteScalar() Is Nothing Then
                            Dim sqlInsertArt As String = "INSERT INTO tblArticle (fldArticleName, fldCat, fldUnity, "
                            sqlInsertArt &= "fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
                            sqlInsertArt &= drListContent.Item("fldArt").ToString.Replace("'", "''") & "', '"
                            sqlInsertArt &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "', '"
                            sqlInsertArt &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "', '"

                            'Andere Listen haben keinen pref. Market daher wird hier die Fillialen als BestMarket abgefüllt (Allesimport)
                            sqlInsertArt &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "', "
                            sqlInsertArt &= "@p0, "

                            sqlInsertArt = sqlInsertArt & "@p1, '"

                            sqlInsertArt &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "', "
                            sqlInsertArt &= "@p2)"

                            ExecuteBound(cmdOtherDB, sqlInsertArt, drListContent.Item("fldPrice").ToString(), drListContent.Item("fldQuantity").ToString(), drListContent.Item("fldPrice").ToString())
                        End If
                    Catch sqlEx As SqlCeException
                        If sqlEx.NativeError = 25016 Then
                            'geschlossene tabelle
                        Else
                            Return False
                        End If
                    End Try


                    ' Articles already in the target list are skipped, so their existing price and
                    ' quantity in that list are kept.
                    Dim sqlCheckListContent As String = "SELECT * FROM tblListContent WHERE fldListGuid = '" & CreateNewListGuid
                    sqlCheckListContent &= "' AND fldArt = '" & drListContent.Item("fldArt").ToString.Replace("'", "''") & "'"

                    cmdOtherDB.CommandText = sqlCheckListContent
                    'nur einfügen bei noch nicht vorhandenen artikeln
                    If cmdOtherDB.ExecuteScalar() Is Nothing Then

                        Dim sqlInsertListContent As String = "INSERT INTO tblListContent (fldListGuid, fldArt, "
                        sqlInsertListContent &= "fldCat, fldUnity, fldBilled, fldMarket, fldPrice, fldQuantity) VALUES ('"
                        sqlInsertListContent &= CreateNewListGuid & "', '"
                        sqlInsertListContent &= drListContent.Item("fldArt").ToString.Replace("'", "''") & "', '"
                        sqlInsertListContent &= drListContent.Item("fldCat").ToString.Replace("'", "''") & "', '"
                        sqlInsertListContent &= drListContent.Item("fldUnity").ToString.Replace("'", "''") & "', "

                        If drListContent.Item("fldBilled") = True Then
                            sqlInsertListContent &= "1, '"
                        Else
                            sqlInsertListContent &= "0, '"
                        End If

                        sqlInsertListContent &= drListContent.Item("fldMarket").ToString.Replace("'", "''") & "', "
                        sqlInsertListContent &= "@p0, "

                        sqlInsertListContent = sqlInsertListContent & "@p1)"

                        ExecuteBound(cmdOtherDB, sqlInsertListContent, drListContent.Item("fldPrice").ToString(), drListContent.Item("fldQuantity").ToString())
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_NoArticlesImport"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, _
                                 MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try

            ' The sum covers every item of the list, both those already there and those just
            ' added.
            Dim sqlSumBrutto As String = "SELECT SUM(fldPrice * fldQuantity) AS SumBrutto FROM tblListContent WHERE fldListGuid = '" & CreateNewListGuid & "'"
            cmdOtherDB.CommandText = sqlSumBrutto
            Dim SumBrutto As Object = cmdOtherDB.ExecuteScalar()
            If SumBrutto Is Nothing OrElse IsDBNull(SumBrutto) Then SumBrutto = 0D

            'neu einlesen
            Dim sqlUpdateSumBrutto As String = "UPDATE tblLists SET fldSumBrutto = @p0, fldSynced = 0 WHERE fldListGuid = '" & CreateNewListGuid & "'"
            ExecuteBound(cmdOtherDB, sqlUpdateSumBrutto, SumBrutto)


            If MessageBox.Show(int_pW_LanguageText.getMessage("msgInf_DelImpFile"), int_pW_LanguageText.getMessage("msgCapt_ImpList"), _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                IO.File.Delete(sourceFile)
            End If


            Return True


        Catch ex As Exception
            Return False

        End Try


    End Function
    ''' <summary>
    ''' Writes the list row and its items into one XML file whose tables, tblLists and
    ''' tblListContent, are the ones the import methods read. An unknown ListID gives empty tables
    ''' and still returns True, while any exception returns False.
    ''' </summary>
    Public Function ExportList(ByVal ListID As String, ByVal destFile As String) As Boolean

        Try


            Dim daListToExport As SqlCeDataAdapter
            Dim DsDestination As New DataSet
            Dim strSql As String

            'Stückliste auslesen
            strSql = "SELECT * FROM tblLists WHERE fldListGuid = '" & ListID & "'"
            daListToExport = New SqlCeDataAdapter(strSql, intConDatabase)
            ' The table name given to Fill becomes the element name for its rows in the XML.
            daListToExport.Fill(DsDestination, "tblLists")


            'Listeninhalt auslesen
            strSql = "SELECT * FROM tblListContent WHERE fldListGuid = '" & ListID & "'"
            daListToExport = New SqlCeDataAdapter(strSql, intConDatabase)
            daListToExport.Fill(DsDestination, "tblListContent")

            ' WriteXml with only a path writes the data without an inline schema, so ReadXml in
            ' the import methods infers the columns from the data.
            DsDestination.WriteXml(destFile)
            daListToExport.Dispose()

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    Private Shared Sub ExecuteBound(ByVal cmd As SqlCeCommand, ByVal sql As String, ByVal ParamArray values() As Object)
        cmd.CommandText = sql
        ' Cleared first so that parameters left from an earlier use of the command are not sent
        ' again.
        cmd.Parameters.Clear()
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.Add(New SqlCeParameter("@p" & i.ToString(), values(i)))
        Next
        Try
            cmd.ExecuteNonQuery()
        Finally
            ' Cleared again in Finally, even when execution throws, because callers go on to reuse
            ' the same command for plain-text queries by setting CommandText directly.
            cmd.Parameters.Clear()
        End Try
    End Sub
End Class
