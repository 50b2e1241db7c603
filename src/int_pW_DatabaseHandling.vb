' Manages the application's local SQL Server Compact database, a password-protected file in the
' folder returned by AppPath. The constructor opens this file, or first creates it with every
' table, a configuration row and sample data. While swDBEventEnabled is True, the StateChange
' handler keeps the shared connection conDatabase open. checkTrial compares dates stored encrypted
' in the configuration row with the clock and the program file's write time, and moves the
' last-seen date forward on success. The remaining functions convert amounts between SQL text and
' the local decimal separator, or upgrade an older schema in place and record the program version
' in that row.
Imports System.Data.SqlServerCe
Imports cylaRia

Public Class int_pW_DatabaseHandling
    ''' <summary>
    ''' Connection used by the constructor, createDatabase, connectDataBase, FillData and the final
    ''' update of AlterTableConfigs. Because it is declared WithEvents, each connection object
    ''' assigned to it is wired to OnStatusChanged through the Handles clause.
    ''' </summary>
    Public WithEvents conDatabase As SqlCeConnection

#Region " Events "
    ''' <summary>
    ''' Reacts to every state change of conDatabase, so while swDBEventEnabled is True any
    ''' transition to Closed is followed at once by a reopen. The flag must be False for a
    ''' deliberate Close, such as the one in createDatabase, to leave the connection closed.
    ''' </summary>
    Private Sub OnStatusChanged(ByVal sender As Object, ByVal e As StateChangeEventArgs) Handles conDatabase.StateChange
        If swDBEventEnabled = True Then
            ' A broken connection is closed first, and Open is attempted only once Close has
            ' actually left it in the Closed state.
            If conDatabase.State = ConnectionState.Broken Then
                conDatabase.Close()
                If conDatabase.State = ConnectionState.Closed Then
                    conDatabase.Open()
                End If
            ElseIf conDatabase.State = ConnectionState.Closed Then
                conDatabase.Open()
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Either opens an existing database file or builds a new one and then opens it. createDatabase
    ''' closes its own connection at the end, so connectDataBase always supplies the connection that
    ''' stays open after construction.
    ''' </summary>
    Public Sub New()
        If Me.existsDataBase = True Then
            'connect to databse
            Me.connectDataBase(True)
        Else
            ' When creation fails, createDatabase has already deleted the file and no connection
            ' is opened. conDatabase is then Nothing, or the closed connection left over from the
            ' failed attempt.
            If Me.createDatabase = True Then
                Me.connectDataBase(True)
            End If
        End If
        ' Runs after either branch; InitHandler skips the subscription when no connection object
        ' was ever assigned.
        InitHandler()
    End Sub

    Private Sub InitHandler()
        If conDatabase IsNot Nothing Then
            AddHandler conDatabase.StateChange, AddressOf OnStatusChanged
        End If
    End Sub

#Region " GUID "
    ''' <summary>
    ''' Returns the text of a freshly generated OpenNETCF GuidEx, typed as Object.
    ''' </summary>
    Public ReadOnly Property NewGUID() As Object
        Get
            Dim intGuid As New OpenNETCF.GuidEx
            Return OpenNETCF.GuidEx.NewGuid.ToString
        End Get
    End Property
#End Region

#Region " Trial "
    ''' <summary>
    ''' Returns True only when the first-run date is at most 15 whole days old and no date involved
    ''' lies ahead of the clock or behind the program file's write time. On success it records the
    ''' current time as the last-seen date and sets iDaysLeft. Every query here runs on
    ''' intConDatabase rather than conDatabase.
    ''' </summary>
    Public Function checkTrial() As Boolean
        Dim cmdUpdate As SqlCeCommand
        Dim cmdSelect As SqlCeCommand
        Dim dateFirst As Date
        Dim Daten As SqlCeDataReader
        Dim dateFolder, dateLast As Date
        ' fldID 0 is the single configuration row, written by createDatabase or filled in by
        ' AlterTableConfigs. fldP1 holds the first-run date and fldP2 the last date a check
        ' succeeded.
        Dim strSQL As String = "SELECT * FROM tblConfigs WHERE fldID = 0"
        cmdSelect = New SqlCeCommand(strSQL, intConDatabase)
        Daten = cmdSelect.ExecuteReader()
        ' When the row is missing, both dates keep the Date default. The difference to now then
        ' exceeds 15 days and the function returns False.
        While Daten.Read
            dateFirst = CDate(License.DecryptDate(CStr(Daten("fldP1"))))
            dateLast = CDate(License.DecryptDate(CStr(Daten("fldP2"))))
        End While
        Daten.Close()
        dateFolder = getFoldCTime()
        ' TimeSpan.Days counts whole days only, so for example 15 days and 23 hours gives 15 and
        ' still passes, while 16 days fails.
        Dim tsDiff As TimeSpan = Date.Now.Subtract(dateFirst)
        If tsDiff.Days < 0 Then
            Return False
        ElseIf tsDiff.Days > 15 Then
            Return False
        ElseIf Date.Compare(dateFirst, dateFolder) < 0 Then
            Return False
        ElseIf Date.Compare(Date.Now, dateFolder) < 0 Then
            Return False
        ElseIf Date.Compare(Date.Now, dateLast) < 0 Then
            Return False
        Else
            cmdUpdate = New SqlCeCommand
            ' Moving fldP2 forward on every success lets the next call detect a clock that was
            ' turned back since then.
            cmdUpdate = New SqlCeCommand("UPDATE tblConfigs SET fldP2 = '" & License.EncryptDate(CStr(Date.Now)) & "' WHERE fldID = 0", intConDatabase)
            cmdUpdate.ExecuteNonQuery()
            ' For example, a first run 10 days ago leaves 15 - 10 = 5 days, and a first run 15
            ' days and some hours ago leaves 0.
            iDaysLeft = 15 - tsDiff.Days
            Return True
        End If
    End Function

    Private Function getFoldCTime() As Date
        ' The install time: on Linux a folder's creation time moves whenever a file in it is
        ' added or removed, so the time the program file was written stands in for it, to the
        ' second like the stored dates.
        Dim dateInstall As Date = System.IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' Removes the sub-second ticks, so a write time of 12:00:05.7 loses 7,000,000 ticks and
        ' compares as 12:00:05.0.
        Return dateInstall.AddTicks(-(dateInstall.Ticks Mod TimeSpan.TicksPerSecond))
    End Function

    Private Function getdbCTime() As Date
        ' Gives the creation time of the file named as the data source of intConDatabase.
        Dim fileInfo As New System.IO.FileInfo(intConDatabase.DataSource)
        Return fileInfo.CreationTime
    End Function
#End Region

#Region " Database functions "
    Private Function existsDataBase() As Boolean
        ' Only the file's presence is checked; whether it opens with the configured password is
        ' left to connectDataBase.
        Return System.IO.File.Exists((AppPath() & "\dbShop2Go.sdf"))
    End Function

    Private Function createDatabase() As Boolean
        ' The language text object is created before any table exists, because FillData reads
        ' every default name and description through modMain.int_pW_LanguageText.getMessage.
        modMain.int_pW_LanguageText = New int_pW_LanguageText("Shop2Go")
        Try
            '1. Create database
            Dim engine As New SqlCeEngine("Data Source = " & AppPath() & "\dbShop2Go.sdf; password = YOUR_DB_PASSWORD")
            ' The engine only creates the empty encrypted file and is disposed before a connection
            ' with the same connection string opens it.
            engine.CreateDatabase()
            engine.Dispose()
            '2. Create connection for dabase
            Dim strConnectionString As String = "Data Source = " & AppPath() & "\dbShop2Go.sdf; password = YOUR_DB_PASSWORD"
            conDatabase = New SqlCeConnection()
            conDatabase.ConnectionString = strConnectionString
            'Open database
            conDatabase.Open()
            '3. Create aditional data in database
            Dim strSQL As String = ""
            ' List items have their own Guid key. They refer to their list through fldListGuid and
            ' to article, category, unit and market by name, all stored as nvarchar text rather
            ' than as keys.
            strSQL = "CREATE TABLE tblListContent ("
            strSQL = strSQL & "fldItemGuid UNIQUEIDENTIFIER NOT NULL ROWGUIDCOL DEFAULT NewID() Primary Key, "
            strSQL = strSQL & "fldListGuid nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldArt nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldCat nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldUnity nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldBilled bit DEFAULT 0, "
            strSQL = strSQL & "fldMarket nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldPrice numeric (11,4) DEFAULT 0, "
            strSQL = strSQL & "fldQuantity numeric (11,4) NOT NULL, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            Dim conCommand As New SqlCeCommand(strSQL, conDatabase)
            conCommand.CommandType = CommandType.Text
            conCommand.ExecuteNonQuery()

            ' A list can hold each article at a given market only once. Inserting the same
            ' fldListGuid, fldArt and fldMarket again fails with a SqlCeException.
            strSQL = "CREATE UNIQUE INDEX idxListItem ON tblListContent (fldListGuid, fldArt, fldMarket)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            strSQL = "CREATE TABLE tblLists ("
            strSQL = strSQL & "fldListGuid UNIQUEIDENTIFIER NOT NULL ROWGUIDCOL DEFAULT NewID() Primary Key, "
            strSQL = strSQL & "fldListName nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldShopDate DATETIME, "
            strSQL = strSQL & "fldSumBrutto money DEFAULT 0, "
            strSQL = strSQL & "fldFavList bit DEFAULT 0, "
            strSQL = strSQL & "fldFavDescr ntext DEFAULT '', "
            strSQL = strSQL & "fldDefault bit DEFAULT 0, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            strSQL = "CREATE TABLE tblCategory ("
            strSQL = strSQL & "fldCatGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldCategoryName nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldCategoryDescr ntext DEFAULT '', "
            strSQL = strSQL & "fldDefault bit DEFAULT 0, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            strSQL = strSQL & "CREATE TABLE tblArticle ("
            strSQL = strSQL & "fldArtGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldArticleName nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldArticleDescr ntext DEFAULT '', "
            strSQL = strSQL & "fldCat nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldUnity nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldPrefMarket nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldPrefMarketPrice numeric (11,4) NOT NULL DEFAULT 0, "
            strSQL = strSQL & "fldPrefQty numeric (11,4) NOT NULL DEFAULT 1, "
            strSQL = strSQL & "fldBestMarket nvarchar(50), "
            strSQL = strSQL & "fldBestMarketPrice numeric (11,4), "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            strSQL = strSQL & "CREATE TABLE tblUnity ("
            strSQL = strSQL & "fldUnityGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldUnityName nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldUnityDescr ntext DEFAULT '', "
            strSQL = strSQL & "fldDefault bit DEFAULT 0, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            strSQL = strSQL & "CREATE TABLE tblMarkets("
            strSQL = strSQL & "fldMarketGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldMarketName nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldMarketDescr ntext DEFAULT '', "
            strSQL = strSQL & "fldDefault bit DEFAULT 0, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            ' Category order is kept per market, keyed by the pair of names, so each category has
            ' one position per market.
            strSQL = strSQL & "CREATE TABLE tblCatOrder ("
            strSQL = strSQL & "fldMarket nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldCat nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldCatOrder int NOT NULL, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0, PRIMARY KEY (fldMarket, fldCat))"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            ' One sum per category per month and year, enforced by the three-column primary key.
            strSQL = strSQL & "CREATE TABLE tblStatistics ("
            strSQL = strSQL & "fldMonth int NOT NULL, "
            strSQL = strSQL & "fldYear int NOT NULL, "
            strSQL = strSQL & "fldCat nvarchar(50) NOT NULL, "
            strSQL = strSQL & "fldSumCat money, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0, PRIMARY KEY (fldMonth, fldYear, fldCat))"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            ' The configuration table holds the single row with fldID 0. fldCurrency receives the
            ' program version here and in the Alter functions, while fldP1, fldP2 and fldP3 serve
            ' checkTrial.
            strSQL = strSQL & "CREATE TABLE tblConfigs ("
            strSQL = strSQL & "fldID int NOT NULL PRIMARY KEY, "
            strSQL = strSQL & "fldCurrency ntext, "
            strSQL = strSQL & "fldWithMoney bit DEFAULT 1, "
            strSQL = strSQL & "fldAdd1 ntext DEFAULT '', "
            strSQL = strSQL & "fldAdd2 ntext DEFAULT '', "
            strSQL = strSQL & "fldAdd3 ntext DEFAULT '', "
            strSQL = strSQL & "fldP1 ntext, "
            strSQL = strSQL & "fldP2 ntext, "
            strSQL = strSQL & "fldP3 uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID(), "
            strSQL = strSQL & "fldMasterListGuid nvarchar(50), "
            strSQL = strSQL & "fldLastListGuid nvarchar(50), "
            strSQL = strSQL & "fldDesktop bit DEFAULT 0, "
            strSQL = strSQL & "fldTimeStamp datetime DEFAULT GetDate(), "
            strSQL = strSQL & "fldSynced bit DEFAULT 0)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            Dim strFullPname As String = System.Reflection.Assembly.GetExecutingAssembly.FullName()
            ' In an assembly full name of the form name, Version=..., Culture=...,
            ' PublicKeyToken=..., element 1 is the " Version=..." part including its leading
            ' space. That whole text is what goes into fldCurrency.
            Dim strParts() As String = strFullPname.Split(","c)
            ' Both fldP1 and fldP2 start as the same encrypted current time, so the first
            ' checkTrial sees a 0-day difference and no backward clock.
            strSQL = "INSERT INTO tblConfigs (fldID, fldCurrency, fldAdd1, fldWithMoney, fldP1, fldP2, fldP3) VALUES (0, '" & strParts(1) & "', '1', 1, '" & License.EncryptDate(Date.Now.ToString) & "', '" & License.EncryptDate(Date.Now.ToString) & "', NewID())"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = ""
            strSQL = strSQL & "CREATE TABLE tblDeleted ("
            strSQL = strSQL & "fldTableName nvarchar(100) NOT NULL, "
            strSQL = strSQL & "fldFieldName nvarchar(100) NOT NULL, "
            strSQL = strSQL & "fldKeyValue nvarchar(100) NOT NULL)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'Daten initial füllen
            Me.FillData()

            ' FillData runs on the still-open connection, which is then closed. The constructor
            ' reopens the database through connectDataBase, unless OnStatusChanged already
            ' reopened it because swDBEventEnabled is True.
            conDatabase.Close()
            conCommand.Dispose()
            ' swFirstRun is set only when creation, including all sample data, has completed
            ' without an exception.
            swFirstRun = True
            Return True
        Catch sqlExc As SqlCeException
            MessageBox.Show(sqlExc.Message)
            If conDatabase IsNot Nothing Then
                conDatabase.Close()
            End If
            ' Deleting the partly built file makes existsDataBase return False on the next
            ' construction, so creation starts over. Only SqlCeException is handled; any other
            ' exception leaves the file in place and reaches the caller.
            System.IO.File.Delete(AppPath() & "\dbShop2Go.sdf")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passing True replaces conDatabase with a new connection and opens it, returning True, or
    ''' False when SQL Server Compact refuses it. Passing False closes the current connection,
    ''' ignores any error, and returns False because no value is assigned.
    ''' </summary>
    Private Function connectDataBase(ByVal boolStatus As Boolean) As Boolean
        If boolStatus = True Then
            Try
                Dim strConnectionString As String = "Data Source = " & AppPath() & "\dbShop2Go.sdf; password = YOUR_DB_PASSWORD"
                conDatabase = New SqlCeConnection()
                conDatabase.ConnectionString = strConnectionString
                conDatabase.Open()
                Return True
            Catch sqlExc As SqlCeException
                Return False
            End Try
        ElseIf boolStatus = False Then
            Try
                conDatabase.Close()
            Catch exc As Exception
                'mach nichts
            End Try
        End If
    End Function

    ''' <summary>
    ''' Requires conDatabase to be open on the new schema and modMain.int_pW_LanguageText to be set.
    ''' It inserts the default market, category, list and unit, sample categories, markets and
    ''' articles, and a sample list with four items. It then stores the Guids of both lists in the
    ''' configuration row.
    ''' </summary>
    Public Sub FillData()
        'Standardinhalt 
        Dim conCommand As New SqlCeCommand
        conCommand.Connection = conDatabase
        Dim strSQL As String = ""
        ' Rows marked with fldDefault 1 are the defaults; the later sample rows leave fldDefault
        ' at its column default of 0.
        strSQL = strSQL & "INSERT INTO tblMarkets (fldMarketName, fldMarketDescr, fldDefault) VALUES ('"
        strSQL = strSQL & modMain.int_pW_LanguageText.getMessage("dbDef_MarketName") & "', '"
        strSQL = strSQL & modMain.int_pW_LanguageText.getMessage("dbDef_MarketDescr") & "', "
        strSQL = strSQL & "1)"
        conCommand.CommandText = strSQL
        conCommand.ExecuteNonQuery()

        strSQL = ""
        strSQL = strSQL & "INSERT INTO tblCategory (fldCategoryName, fldCategoryDescr, fldDefault) VALUES ('"
        strSQL = strSQL & modMain.int_pW_LanguageText.getMessage("dbDef_CategoryName") & "', '"
        strSQL = strSQL & modMain.int_pW_LanguageText.getMessage("dbDef_CategoryDescr") & "', "
        strSQL = strSQL & "1)"
        conCommand.CommandText = strSQL
        conCommand.ExecuteNonQuery()

        strSQL = ""
        strSQL = strSQL & "INSERT INTO tblLists (fldListName, fldFavlist, fldFavDescr, fldDefault) VALUES ('"
        strSQL = strSQL & modMain.int_pW_LanguageText.getMessage("dbDef_ItemsToBuy") & "', "
        strSQL = strSQL & "1, '" & modMain.int_pW_LanguageText.getMessage("dbDef_ItemsToBuyDescr") & "', 1)"
        conCommand.CommandText = strSQL
        conCommand.ExecuteNonQuery()

        ' Only the default list exists at this point, so ExecuteScalar returns its Guid, which
        ' later becomes fldMasterListGuid.
        strSQL = "SELECT fldListGuid FROM tblLists ORDER BY fldTimeStamp DESC"
        conCommand.CommandText = strSQL
        Dim strCurGuid As String = conCommand.ExecuteScalar.ToString

        With modMain.int_pW_LanguageText
            strSQL = "INSERT INTO tblUnity (fldUnityName, fldUnityDescr, fldDefault) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_Piece") & "', "
            strSQL = strSQL & "1)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblCategory (fldCategoryName, fldCategoryDescr) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_CatMilkProd") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "')"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblCategory (fldCategoryName, fldCategoryDescr) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_CatIngred") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "')"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblMarkets (fldMarketName, fldMarketDescr) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "')"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblMarkets (fldMarketName, fldMarketDescr) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_Market2") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "')"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            ' Articles point to category, unit and markets by their localized names, so these
            ' texts must match the names inserted above for the references to line up.
            strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_ArtButter") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatMilkProd") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.59, 3, '"
            strSQL = strSQL & .getMessage("dbDef_Market2") & "', 0.49)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_ArtMilk") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatMilkProd") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.85, 6, '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.85)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_ArtFlour") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatIngred") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.39, 2, '"
            strSQL = strSQL & .getMessage("dbDef_Market2") & "', 0.35)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblArticle (fldArticleName, fldArticleDescr, fldCat, fldUnity, fldPrefMarket, fldPrefMarketPrice, fldPrefQty, fldBestMarket, fldBestMarketPrice) VALUES ('"
            strSQL = strSQL & .getMessage("dbDef_ArtSugar") & "', '"
            strSQL = strSQL & .getMessage("dbDef_DescrSampleData") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatIngred") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.69, 1, '"
            strSQL = strSQL & .getMessage("dbDef_Market2") & "', 0.69)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'Beispiel für Einkaufsliste
            strSQL = "INSERT INTO tblLists (fldListName, fldShopDate, fldSumBrutto) VALUES ('"
            ' 8.34 is the total of the four sample items inserted below: 3 × 0.59 + 6 × 0.85 + 2 ×
            ' 0.39 + 1 × 0.69 = 1.77 + 5.10 + 0.78 + 0.69.
            strSQL = strSQL & .getMessage("dbDef_SampleList") & "', GetDate(), 8.34)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            ' At this point two lists exist. The sample list just inserted is the only one with
            ' fldDefault 0, and it is selected that way because its Guid comes from the NewID()
            ' default and is not known otherwise.
            strSQL = "SELECT fldListGuid FROM tblLists WHERE fldDefault = 0"
            conCommand.CommandText = strSQL
            Dim strListGuid As String = conCommand.ExecuteScalar.ToString

            ' The four items differ in fldArt, so they satisfy the unique index on list, article
            ' and market.
            strSQL = "INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldBilled, fldMarket, fldPrice, fldQuantity) VALUES ('"
            strSQL = strSQL & strListGuid & "', '"
            strSQL = strSQL & .getMessage("dbDef_ArtButter") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatMilkProd") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', 0, '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.59, 3)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldBilled, fldMarket, fldPrice, fldQuantity) VALUES ('"
            strSQL = strSQL & strListGuid & "', '"
            strSQL = strSQL & .getMessage("dbDef_ArtMilk") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatMilkProd") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', 0, '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.85, 6)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldBilled, fldMarket, fldPrice, fldQuantity) VALUES ('"
            strSQL = strSQL & strListGuid & "', '"
            strSQL = strSQL & .getMessage("dbDef_ArtFlour") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatIngred") & "', '"
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', 0, '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.39, 2)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO tblListContent (fldListGuid, fldArt, fldCat, fldUnity, fldBilled, fldMarket, fldPrice, fldQuantity) VALUES ('"
            strSQL = strSQL & strListGuid & "', '"
            strSQL = strSQL & .getMessage("dbDef_ArtSugar") & "', '"
            strSQL = strSQL & .getMessage("dbDef_CatIngred") & "', '"
            ' Sugar is the only sample item inserted with fldBilled 1; the other three are 0.
            strSQL = strSQL & .getMessage("dbDef_Unity_PieceShort") & "', 1, '"
            strSQL = strSQL & .getMessage("dbDef_Market1") & "', 0.69, 1)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            ' The sample list is recorded as the last used list and the default list as the master
            ' list.
            strSQL = "UPDATE tblConfigs SET fldLastListGuid = '" & strListGuid & "', fldMasterListGuid = '" & strCurGuid & "' WHERE fldID = 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            conCommand.Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Formats the text with the "General Number" style and then replaces every occurrence of
    ''' intDecimal with a point. With intDecimal "," a formatted "1234,5" becomes "1234.5" for use
    ''' in SQL text.
    ''' </summary>
    Public Function MakeDBMoney(ByVal Value As String) As String
        Dim strValue As String = Format(Value, "General Number").ToString
        strValue = strValue.Replace(intDecimal, ".")
        Return strValue
    End Function

    ''' <summary>
    ''' Reverses MakeDBMoney by putting intDecimal in place of the point, then optionally rounds and
    ''' formats. IncludeCurrencySymbol takes precedence over money; when neither is set, the
    ''' "General Number" style applies.
    ''' </summary>
    Public Function GetLocalMoney(ByVal Value As String, ByVal Rounded As Boolean, ByVal money As Boolean, ByVal IncludeCurrencySymbol As Boolean) As String
        Value = Value.Replace(".", intDecimal)

        ' Empty input is treated as zero so that Decimal.Parse and Format have a number to work
        ' on.
        If Value = "" Then
            Value = "0"
        End If
        ' Decimal.Round with two places rounds midpoints to even: 2.345 becomes 2.34 and 2.355
        ' becomes 2.36. Decimal.Parse throws on text that is not a number, and nothing here
        ' catches that.
        If Rounded = True Then
            'Wert wird gerundet
            Value = CStr(Decimal.Round(Decimal.Parse(Value), 2))

        End If
        If IncludeCurrencySymbol = True Then
            'Wert wird inklusive Währungszeichen formatiert
            Value = Format(Value, "Currency")
        ElseIf money = True Then
            'Wert wird inklusive Decimal Separator formatiert
            Try
                ' Text with more than two decimals, e.g. "8,456", is kept in "General Number"
                ' style and only padded with "Fixed" if that leaves fewer than two. "8,4" goes
                ' straight to "Fixed", which shows two decimals. Text without intDecimal has no
                ' element 1, so the exception branch applies "Fixed" instead.
                If Value.Split(CChar(intDecimal))(1).Length > 2 Then
                    Value = Format(Value, "General Number")
                    If Value.Split(CChar(intDecimal))(1).Length < 2 Then
                        Value = Format(Value, "Fixed")
                    End If
                Else
                    Value = Format(Value, "Fixed")
                End If
            Catch ex As Exception
                'Fehler: Also so standardisieren
                '##### PROBLEM ##########################################
                'Wenn ein SAP-System den Ausgangswert liefert und dieser im
                'Format "8.4" kommt, nimmt er diese Zahl einfach. Wir erwarten
                'allerdings "8,40" (bzw. entsprechend Ihrer Einstellungen, da
                'sich Trennzeichen ändern). Daher wird immer eine
                'Standardisierung vorgenommen.
                '########################################################
                Value = Format(Value, "Fixed")
            End Try
        Else
            'Wert wird inklusive Decimal Separator, jedoch ohne 
            'Nachkommastellen formatiert
            Value = Format(Value, "General Number")
        End If


        Return Value
    End Function

#End Region

#Region " Legacy functions "
    ''' <summary>
    ''' Upgrades a schema in which lists were keyed by fldListID and the other tables by their name
    ''' columns to the Guid-keyed schema that createDatabase builds. All steps run in one
    ''' transaction on DBaseHandling.conDatabase and are rolled back together on a SqlCeException.
    ''' </summary>
    Public Function AlterTable() As Boolean
        'Add Fields to tblConfig (13.01.2007)
        Dim conTrans As SqlCeTransaction
        Try
            ' Every command below carries this transaction, so nothing becomes permanent before
            ' the Commit at the end.
            conTrans = DBaseHandling.conDatabase.BeginTransaction
            Dim conCommand As New SqlCeCommand()
            conCommand.Connection = DBaseHandling.conDatabase
            conCommand.Transaction = conTrans
            Dim strSQL As String

            '1. Änderungen an der Tabelle tblConfigs vornehmen
            strSQL = "ALTER TABLE tblConfigs"
            strSQL = strSQL & " ADD COLUMN fldMasterListGuid nvarchar(50)"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblConfigs"
            strSQL = strSQL & " ADD COLUMN fldLastListGuid nvarchar(50)"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblConfigs"
            strSQL = strSQL & " ADD COLUMN fldDesktop bit DEFAULT 0"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            '2. Änderungen an der Tabelle tblListContent vornehmen
            strSQL = "ALTER TABLE tblListContent"
            ' The NewID() default fills the new NOT NULL column for existing rows. The loop below
            ' overwrites it with the real list Guid, and the default is dropped afterwards.
            strSQL = strSQL & " ADD COLUMN fldListGuid nvarchar(50) NOT NULL DEFAULT NewID()"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblListContent"
            strSQL = strSQL & " ADD COLUMN fldSynced bit DEFAULT 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblListContent"
            strSQL = strSQL & " ADD COLUMN fldItemGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID()"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '3. Änderungen an den Tabelle tblLists vornehmen
            'Constraint-Bezeichnung bestimmen
            strSQL = "SELECT CONSTRAINT_NAME FROM MSysConstraints WHERE CONSTRAINT_COLUMN_NAME = 'fldListID'"
            strSQL = strSQL & " AND TABLE_NAME = 'tblLists'"
            conCommand.CommandText = strSQL
            ' This ExecuteNonQuery discards its result. The constraint name comes from the
            ' ExecuteScalar in the next statement, which runs while CommandText still holds this
            ' SELECT.
            conCommand.ExecuteNonQuery()

            'alten Primary Key löschen
            'Wert von oben übernehmen
            strSQL = "ALTER TABLE tblLists DROP CONSTRAINT " & conCommand.ExecuteScalar()
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'neeuen Primary Key erstellen 
            strSQL = "ALTER TABLE tblLists"
            ' The new uniqueidentifier key column is filled by NewID() for every existing list,
            ' which gives each old fldListID its Guid.
            strSQL = strSQL & " ADD COLUMN fldListGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldSynced bit DEFAULT 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'Wertezuweisung von fldListID to fldListGuid ausführen
            Dim Daten As SqlCeDataReader
            strSQL = "SELECT * FROM tblLists"
            conCommand.CommandText = strSQL
            ' The reader walks all lists with both the old fldListID and the new fldListGuid,
            ' while the same command object runs the updates inside the loop.
            Daten = conCommand.ExecuteReader()

            Dim strLastID As String
            ' The old last-list ID is read here, before fldLastListID is dropped further down.
            strSQL = "SELECT fldLastListID FROM tblConfigs WHERE fldID = 0"
            conCommand.CommandText = strSQL
            strLastID = conCommand.ExecuteScalar.ToString

            While Daten.Read
                ' The list with fldListID 0 is taken as the master list.
                If Daten("fldListID") = 0 Then
                    'Hauptdaten in tblConfigs übertragen
                    strSQL = "UPDATE tblConfigs SET fldMasterListGuid = '" & Daten("fldListGuid").ToString
                    strSQL = strSQL & "', fldTimeStamp = GetDate() WHERE fldID = 0"
                    conCommand.CommandText = strSQL
                    conCommand.ExecuteNonQuery()
                End If
                If Daten("fldListID").ToString = strLastID Then
                    'Zuletzt benutzte Einkaufsliste eintragen
                    strSQL = "UPDATE tblConfigs SET fldLastListGuid = '" & Daten("fldListGuid").ToString
                    strSQL = strSQL & "', fldTimeStamp = GetDate() WHERE fldID = 0"
                    conCommand.CommandText = strSQL
                    conCommand.ExecuteNonQuery()
                End If

                'Übernehmen der ID but Guids in Inhaltstabelle der Einkaufsliste
                strSQL = "UPDATE tblListContent SET fldListGuid = '" & Daten("fldListGuid").ToString
                strSQL = strSQL & "', fldTimeStamp = GetDate() WHERE fldListID = " & Daten("fldListID")
                conCommand.CommandText = strSQL
                conCommand.ExecuteNonQuery()
            End While
            'Reader schließen
            Daten.Close()
            'FldListID löschen in beiden Tabellen
            strSQL = "ALTER TABLE tblListContent DROP COLUMN fldListID"
            ' fldListID can only be dropped once the loop has copied every list's Guid onto its
            ' items.
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            ' Without the default, new list items must supply their list Guid explicitly.
            strSQL = "ALTER TABLE tblListContent ALTER COLUMN fldListGuid DROP DEFAULT"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblListContent ADD PRIMARY KEY (fldItemGuid)"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "CREATE UNIQUE INDEX idxListItem ON tblListContent (fldListGuid, fldArt, fldMarket)"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblLists DROP COLUMN fldListID"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '4. Änderungen an der Tabelle tblCategory vornehmen
            'Constraint-Bezeichnung bestimmen
            strSQL = "SELECT CONSTRAINT_NAME FROM MSysConstraints WHERE CONSTRAINT_COLUMN_NAME = 'fldCategoryName'"
            strSQL = strSQL & " AND TABLE_NAME = 'tblCategory'"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'alten Primary Key löschen
            'Wert von oben übernehmen
            strSQL = "ALTER TABLE tblCategory DROP CONSTRAINT " & conCommand.ExecuteScalar()
            ' The old key constraints on the category, article, unit and market name columns are
            ' dropped and replaced by Guid keys, following the same lookup-then-drop pattern as
            ' for tblLists.
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'Neuen Primary Key für tblCategory erstellen
            strSQL = "ALTER TABLE tblCategory"
            strSQL = strSQL & " ADD COLUMN fldCatGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldSynced bit DEFAULT 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '5. Änderungen an den Tabelle tblArticle vornehmen
            'Constraint-Bezeichnung bestimmen
            strSQL = "SELECT CONSTRAINT_NAME FROM MSysConstraints WHERE CONSTRAINT_COLUMN_NAME = 'fldArticleName'"
            strSQL = strSQL & " AND TABLE_NAME = 'tblArticle'"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'alten Primary Key löschen
            'Wert von oben übernehmen
            strSQL = "ALTER TABLE tblArticle DROP CONSTRAINT " & conCommand.ExecuteScalar()
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'neeuen Primary Key erstellen 
            strSQL = "ALTER TABLE tblArticle"
            strSQL = strSQL & " ADD COLUMN fldArtGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldSynced bit DEFAULT 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '6. Änderungen an den tabelle tblUnity vornehmen
            'Constraint-Bezeichnung bestimmen
            strSQL = "SELECT CONSTRAINT_NAME FROM MSysConstraints WHERE CONSTRAINT_COLUMN_NAME = 'fldUnityName'"
            strSQL = strSQL & " AND TABLE_NAME = 'tblUnity'"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'alten Primary Key löschen
            'Wert von oben übernehmen
            strSQL = "ALTER TABLE tblUnity DROP CONSTRAINT " & conCommand.ExecuteScalar()
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'neeuen Primary Key erstellen 
            strSQL = "ALTER TABLE tblUnity"
            strSQL = strSQL & " ADD COLUMN fldUnityGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldSynced bit DEFAULT 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '7. Änderungen an den tabelle tblMarket vornehmen
            'Constraint-Bezeichnung bestimmen
            strSQL = "SELECT CONSTRAINT_NAME FROM MSysConstraints WHERE CONSTRAINT_COLUMN_NAME = 'fldMarketName'"
            strSQL = strSQL & " AND TABLE_NAME = 'tblMarkets'"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'alten Primary Key löschen
            'Wert von oben übernehmen
            strSQL = "ALTER TABLE tblMarkets DROP CONSTRAINT " & conCommand.ExecuteScalar()
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'neeuen Primary Key erstellen 
            strSQL = "ALTER TABLE tblMarkets"
            strSQL = strSQL & " ADD COLUMN fldMarketGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY, "
            strSQL = strSQL & "fldSynced bit DEFAULT 0"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '8. Änderungen and der Tabelle tblCatOrder vornehmen
            strSQL = "ALTER TABLE tblCatOrder"
            ' tblCatOrder and tblStatistics keep their columns and gain fldSynced and the same
            ' composite keys that createDatabase defines.
            strSQL = strSQL & " ADD COLUMN fldSynced bit DEFAULT 0, PRIMARY KEY (fldMarket, fldCat)"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            '9. Änderungen an der Tabelle tblStatistics vornehmen
            strSQL = "ALTER TABLE tblStatistics"
            strSQL = strSQL & " ADD COLUMN fldSynced bit DEFAULT 0, PRIMARY KEY (fldMonth, fldYear, fldCat)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            '10. Tabelle tblDeleted erstellen
            strSQL = "CREATE TABLE tblDeleted ("
            strSQL = strSQL & "fldTableName nvarchar(100) NOT NULL, "
            strSQL = strSQL & "fldFieldName nvarchar(100) NOT NULL, "
            strSQL = strSQL & "fldKeyValue nvarchar(100) NOT NULL)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'AlterTable für Version 2.0.x und 2.1.x
            'Alte Spalten löschen
            strSQL = "ALTER TABLE tblConfigs DROP COLUMN fldLastListID"
            ' The old column was read earlier and is no longer needed once fldLastListGuid has
            ' been set.
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            'Version eintragen und Geld-Flag setzen
            'Geld bei entsprechenden Funktionen immer einschließen
            strSQL = "UPDATE tblConfigs SET fldCurrency = '" & GetVersion() & "', "
            ' fldCurrency receives the current program version. fldAdd1 and fldWithMoney get the
            ' same values that createDatabase inserts.
            strSQL = strSQL & "fldTimeStamp = GetDate(), "
            strSQL = strSQL & "fldAdd1 = '1', "
            strSQL = strSQL & "fldWithMoney = 1 WHERE fldID = 0"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            ' Commit makes every step permanent at once; the Rollback in the handler undoes all of
            ' them when any step raised a SqlCeException.
            conTrans.Commit()
            conTrans.Dispose()
            Return True
        Catch sqlExc As SqlCeException
            conTrans.Rollback()
            conTrans.Dispose()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces the key of tblListContent, found by the constraint on fldListGuid, with a Guid key
    ''' fldItemGuid. It then adds the unique index on list, article and market and records the
    ''' program version, inside a transaction on DBaseHandling.conDatabase.
    ''' </summary>
    Public Function AlterTblListContent() As Boolean
        Dim conTrans As SqlCeTransaction
        Try
            conTrans = DBaseHandling.conDatabase.BeginTransaction
            Dim conCommand As New SqlCeCommand()
            conCommand.Connection = DBaseHandling.conDatabase
            Dim strSQL As String


            'Constraint-Bezeichnung bestimmen
            strSQL = "SELECT CONSTRAINT_NAME FROM MSysConstraints WHERE CONSTRAINT_COLUMN_NAME = 'fldListGuid'"
            strSQL = strSQL & " AND TABLE_NAME = 'tblListContent'"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'alten Primary Key löschen
            'Wert von oben übernehmen
            strSQL = "ALTER TABLE tblListContent DROP CONSTRAINT " & conCommand.ExecuteScalar()
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'neeuen Primary Key erstellen 
            strSQL = "ALTER TABLE tblListContent"
            strSQL = strSQL & " ADD COLUMN fldItemGuid uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID() PRIMARY KEY"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'Unique Index
            strSQL = "CREATE UNIQUE INDEX idxListItem ON tblListContent (fldListGuid, fldArt, fldMarket)"
            conCommand.CommandText = strSQL
            conCommand.ExecuteNonQuery()

            'Version eintragen
            strSQL = "UPDATE tblConfigs SET fldCurrency = '" & GetVersion() & "', "
            strSQL = strSQL & "fldTimeStamp = GetDate() WHERE fldID = 0"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            conTrans.Commit()
            conTrans.Dispose()
            Return True
        Catch sqlExc As SqlCeException
            conTrans.Rollback()
            conTrans.Dispose()
            Return False
        End Try

    End Function

    Public Function AlterTableConfigs()
        Dim conTrans As SqlCeTransaction
        Dim conCommand As SqlCeCommand
        Dim swDate As Date
        Try
            conTrans = DBaseHandling.conDatabase.BeginTransaction
            conCommand = New SqlCeCommand()
            conCommand.Connection = DBaseHandling.conDatabase
            Dim strSQL As String
            '1. Änderungen an der Tabelle tblConfigs vornehmen
            strSQL = "ALTER TABLE tblConfigs"
            ' The NOT NULL column gets its value for the existing configuration row from the
            ' NewID() default.
            strSQL = strSQL & " ADD COLUMN fldP3 uniqueidentifier NOT NULL ROWGUIDCOL DEFAULT NewID()"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblConfigs"
            strSQL = strSQL & " ADD COLUMN fldP1 ntext"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            strSQL = "ALTER TABLE tblConfigs"
            strSQL = strSQL & " ADD COLUMN fldP2 ntext"
            conCommand.CommandText = strSQL
            'Ausführen
            conCommand.ExecuteNonQuery()

            swDate = Date.Now

            ' The three column additions are committed here. The update that fills them runs
            ' afterwards on a new command over conDatabase, outside the transaction, so a failure
            ' there leaves the added columns in place.
            conTrans.Commit()
            conTrans.Dispose()

            ' fldP1 and fldP2 both start as the encrypted current time, the same starting state
            ' createDatabase gives a new database, so checkTrial counts the 15 days from this
            ' upgrade.
            strSQL = "UPDATE tblConfigs SET fldCurrency = '" & GetVersion() & "', "
            strSQL = strSQL & "fldTimeStamp = GetDate(), "
            strSQL = strSQL & "fldP1 = '" & License.EncryptDate(Date.Now.ToString) & "', "
            strSQL = strSQL & "fldP2 = '" & License.EncryptDate(Date.Now.ToString) & "', "
            strSQL = strSQL & "fldP3 = NewID() WHERE fldID = 0"
            conCommand = New SqlCeCommand(strSQL, conDatabase)
            conCommand.ExecuteNonQuery()
            Return True
        Catch sqlExc As SqlCeException
            conTrans.Rollback()
            conTrans.Dispose()
            Return False
        End Try
    End Function

#End Region

End Class
