' Imports markets and articles from a Pocket Access database, read through ADOCE, into the SQL
' Server CE database whose connection is passed to the constructor. DoImport first opens the
' source file from the install directory that GetKey reads from the registry, or from the running
' assembly's folder. It copies both source tables into a DataSet and closes the source before
' writing anything. It then inserts the missing markets and after that the missing articles, all
' inside one transaction on the target connection. Markets must go in first because each article's
' preferred market is resolved by name against tblMarkets. The target connection must already be
' open, and DoImport closes it when it finishes.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.IO
Imports InTheHand.Data.Adoce
Imports System.Reflection

Public Class int_pW_Import
    ''' <summary>
    ''' Target connection owned by the caller; it must be open before DoImport, and both the commit
    ''' and rollback paths close it.
    ''' </summary>
    Dim conDatabase As SqlCeConnection
    Dim conDBAccess As AdoceConnection
    ''' <summary>
    ''' Counts of rows actually inserted; they are never reset, so repeated DoImport calls on one
    ''' instance accumulate.
    ''' </summary>
    Dim MarketCount As Integer = 0
    Dim ArticleCount As Integer = 0

    Public ReadOnly Property MarketsImported()
        Get
            Return MarketCount
        End Get
    End Property

    Public ReadOnly Property ArticlesImported()
        Get
            Return ArticleCount
        End Get
    End Property

    Public Sub New(ByVal ActiveConnection As SqlCeConnection)
        Me.conDatabase = ActiveConnection
    End Sub
    ''' <summary>
    ''' Folder of the running assembly, used as the fallback location of the source database file.
    ''' </summary>
    Public Function AppPath() As String
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' Returns False if the source cannot be opened or a SqlCeException escapes the transaction,
    ''' and True after commit; SqlCeExceptions on single rows are swallowed so that row is skipped.
    ''' </summary>
    Public Function DoImport() As Boolean
        Try
            conDBAccess = New AdoceConnection
            ' An empty key means the registry entry is missing; if the stored folder fails to
            ' open, the inner Catch retries the assembly folder, and a failure there returns
            ' False.
            If GetKey() = "" Then
                Dim CurrentPath As String = AppPath() & "\shop2golite.cdb"
                conDBAccess = New AdoceConnection
                conDBAccess.Open(CurrentPath)
            Else
                Try
                    Dim CurrentPath2 As String = Me.GetKey & "\shop2golite.cdb"
                    conDBAccess = New AdoceConnection
                    conDBAccess.Open(CurrentPath2)
                Catch ex As Exception
                    Dim CurrentPath3 As String = AppPath() & "\shop2golite.cdb"
                    conDBAccess = New AdoceConnection
                    conDBAccess.Open(CurrentPath3)
                End Try
            End If
        Catch ex As Exception
            Return False
        End Try

        Dim dAdapter As AdoceDataAdapter
        Dim dSet As DataSet = New DataSet
        Dim strSQL As String

        'Open MDB and Copy Data to DataSet
        Try
            strSQL = "SELECT * FROM tblMarket"
            dAdapter = New AdoceDataAdapter(strSQL, conDBAccess)
            dAdapter.Fill(dSet, "tblMarket")

            strSQL = "SELECT * FROM tblArticle"
            dAdapter = New AdoceDataAdapter(strSQL, conDBAccess)
            dAdapter.Fill(dSet, "tblArticle")
        Finally
            'Close Access
            conDBAccess.Close()
        End Try

        'Insert new Markets to pW DB
        Dim ActiveTransaction As SqlCeTransaction
        Dim conCommand As SqlCeCommand
        Try
            ActiveTransaction = conDatabase.BeginTransaction()
            Dim row As DataRow
            ' Names are normalized by trimming leading spaces and dropping " (Food)" and "
            ' (NonFood)", so " Corner (Food)" and "Corner (NonFood)" both become "Corner" and only
            ' the first is inserted.
            For Each row In dSet.Tables("tblMarket").Rows
                Dim strName As String
                Try
                    strName = row("fldMarketName").ToString
                    strName = strName.TrimStart(" ")
                    strName = strName.Replace(" (NonFood)", "")
                    strName = strName.Replace(" (Food)", "")

                    ' Single quotes are doubled so the name can sit inside a SQL string literal.
                    strSQL = "SELECT fldMarketName FROM tblMarkets WHERE fldMarketName = '"
                    strSQL &= strName.Replace("'", "''") & "'"

                    conCommand = New SqlCeCommand(strSQL, conDatabase, ActiveTransaction)

                    ' Insert only when no target market with that name exists yet, which includes
                    ' markets inserted earlier in this same transaction.
                    If conCommand.ExecuteScalar = Nothing Then
                        strSQL = "INSERT INTO tblMarkets (fldMarketName, fldMarketDescr)"
                        strSQL &= " VALUES ('"
                        strSQL &= strName.Replace("'", "''")
                        strSQL &= "', 'Lite-Import')"
                        conCommand = New SqlCeCommand(strSQL, conDatabase, ActiveTransaction)
                        conCommand.ExecuteNonQuery()

                        MarketCount += 1
                    End If
                Catch ex As SqlCeException
                End Try
            Next row

            'Import Articles
            For Each row In dSet.Tables("tblArticle").Rows
                ' Finds the article's preferred market in the source DataSet by ID; with no match
                ' strMarket stays empty.
                Dim foundMarkets As DataRow() = dSet.Tables("tblMarket").Select("fldMarketID = '" & row("fldPrefMarketID") & "'")
                Dim strMarket As String = ""
                If foundMarkets.Length > 0 Then strMarket = foundMarkets(0)("fldMarketName").ToString
                ' Same normalization as the market loop, so the name matches the row inserted
                ' above.
                strMarket = strMarket.TrimStart(" ")
                strMarket = strMarket.Replace(" (NonFood)", "")
                strMarket = strMarket.Replace(" (Food)", "")

                Try
                    strSQL = "SELECT fldArticleName FROM tblArticle WHERE fldArticleName = '"
                    strSQL &= row("fldArticleName").ToString.Replace("'", "''") & "'"

                    conCommand = New SqlCeCommand(strSQL, conDatabase, ActiveTransaction)

                    ' Articles whose name already exists in the target are skipped.
                    If conCommand.ExecuteScalar = Nothing Then
                        Dim strCatInfo As String
                        Dim strUnityInfo As String
                        Dim strMarketInfo As String

                        ' Each new article gets the category and unit flagged as default in the
                        ' target.
                        strSQL = "SELECT fldCategoryName FROM tblCategory WHERE fldDefault = 1"
                        conCommand = New SqlCeCommand(strSQL, conDatabase, ActiveTransaction)
                        strCatInfo = conCommand.ExecuteScalar.ToString

                        strSQL = "SELECT fldUnityName FROM tblUnity WHERE fldDefault = 1"
                        conCommand.CommandText = strSQL
                        strUnityInfo = conCommand.ExecuteScalar.ToString

                        strSQL = "SELECT COUNT(*) as TotCount FROM tblMarkets WHERE fldMarketName = '" & strMarket.Replace("'", "''") & "'"
                        conCommand.CommandText = strSQL

                        ' When exactly one target market has the normalized name, it becomes both
                        ' the preferred and the best market, with prices 0.00 and quantity 1.
                        If conCommand.ExecuteScalar.ToString = 1 Then
                            strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
                            strSQL &= row("fldArticleName").ToString.Replace("'", "''") & "', 'Lite-Import', '"
                            strSQL &= strCatInfo.Replace("'", "''") & "', '"
                            strSQL &= strUnityInfo.Replace("'", "''") & "', '"

                            strSQL &= strMarket.Replace("'", "''") & "', 0.00, 1, '"

                            strSQL &= strMarket.Replace("'", "''") & "', 0.00)"
                            conCommand.CommandText = strSQL
                            conCommand.ExecuteNonQuery()

                            ArticleCount += 1
                        Else
                            ' Otherwise, for example with an empty market name, the target's
                            ' default market is used instead.
                            strSQL = "SELECT fldMarketName FROM tblMarkets WHERE fldDefault = 1"
                            conCommand.CommandText = strSQL
                            strMarketInfo = conCommand.ExecuteScalar.ToString

                            strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
                            strSQL &= row("fldArticleName").ToString.Replace("'", "''") & "', 'Lite-Import', '"
                            strSQL &= strCatInfo.Replace("'", "''") & "', '"
                            strSQL &= strUnityInfo.Replace("'", "''") & "', '"

                            strSQL &= strMarketInfo.Replace("'", "''") & "', 0.00, 1, '"

                            strSQL &= strMarketInfo.Replace("'", "''") & "', 0.00)"
                            conCommand.CommandText = strSQL
                            conCommand.ExecuteNonQuery()

                            ArticleCount += 1
                        End If
                    End If
                Catch ex As SqlCeException
                End Try
            Next row

            'Transaction COMMIT
            ActiveTransaction.Commit()
            'Clean up Objects
            If conCommand IsNot Nothing Then conCommand.Dispose()
            ActiveTransaction.Dispose()

            'Close pW DB
            conDatabase.Close()

            Return True
        Catch ex As SqlCeException
            'Transaction ROLLBACK
            If conCommand IsNot Nothing Then conCommand.Dispose()
            ' Discards every insert of this run, while MarketCount and ArticleCount keep the
            ' numbers counted before the failure.
            ActiveTransaction.Rollback()
            ActiveTransaction.Dispose()

            conDatabase.Close()

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the InstallDir value from a read-only HKLM key through OpenNETCF, returning "" when
    ''' the key is absent.
    ''' </summary>
    Private Function GetKey() As String
        Dim ThisKey As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Apps\cylaRia Shop2Go_Lite", False)
        If ThisKey Is Nothing Then
            Return ""
        Else
            Dim InstallDir As String = ThisKey.GetValue("InstallDir")
            ThisKey.Close()
            Return InstallDir
        End If
    End Function
End Class
