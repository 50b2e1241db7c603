Imports System.Globalization
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>First start of the data, the trial check, texts and money text.</summary>
Public Class DataLayerTests

    Private Shared Function Scalar(ByVal sql As String) As Object
        Return New SqlCeCommand(sql, intConDatabase).ExecuteScalar()
    End Function

    ''' <summary>Starts the data as the program does, on a new database when Fresh is set.</summary>
    Friend Shared Sub StartData(ByVal Fresh As Boolean)
        ' The previous handler's connection is closed with database events off, so the file can be
        ' deleted and a new handler can open it again.
        If DBaseHandling IsNot Nothing Then
            swDBEventEnabled = False
            DBaseHandling.conDatabase.Close()
        End If
        If Fresh Then IO.File.Delete(IO.Path.Combine(AppPath(), "dbShop2Go.sdf"))
        ' swFirstRun is cleared here, so a True read afterwards can only come from the new handler
        ' finding no database file.
        swFirstRun = False
        ' The texts are loaded before the handler is built; the seeded list name matches the
        ' English dbDef_SampleList text.
        modMain.int_pW_LanguageText = New int_pW_LanguageText("Shop2Go")
        DBaseHandling = New int_pW_DatabaseHandling()
        swDBEventEnabled = True
    End Sub

    <Fact>
    Public Sub FirstStartCreatesAndSeedsTheDatabaseOnce()
        StartData(True)
        Assert.True(swFirstRun)
        Assert.True(IO.File.Exists(IO.Path.Combine(AppPath(), "dbShop2Go.sdf")))
        ' The seed is 3 markets, 3 categories, 1 unit and 4 articles, all 4 on the sample list,
        ' with no statistics and a total of $8.34.
        Assert.Equal(3, Scalar("SELECT COUNT(*) FROM tblMarkets"))
        Assert.Equal(3, Scalar("SELECT COUNT(*) FROM tblCategory"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM tblUnity"))
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM tblArticle"))
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM tblListContent"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM tblStatistics"))
        Assert.Equal("Sample list", Scalar("SELECT fldListName FROM tblLists WHERE fldListGuid = (SELECT fldLastListGuid FROM tblConfigs)"))
        Assert.Equal(True, Scalar("SELECT fldFavList FROM tblLists WHERE fldListGuid = (SELECT fldMasterListGuid FROM tblConfigs)"))
        Assert.Equal(8.34D, Scalar("SELECT SUM(fldPrice * fldQuantity) FROM tblListContent"))

        ' A second start on the same file does not seed again; the two lists are the sample list
        ' and the master list.
        StartData(False)
        Assert.False(swFirstRun)
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM tblLists"))
    End Sub

    <Fact>
    Public Sub TrialPassesFreshAndFailsLateOrWithTheClockSetBack()
        StartData(True)
        ' A fresh database passes the trial check with 15 days left.
        Assert.True(DBaseHandling.checkTrial())
        Assert.Equal(15, iDaysLeft)

        ' fldP1 holds the encrypted first-use date. Moving it 16 days back, past the 15 days,
        ' makes the check fail.
        Dim cmd As New SqlCeCommand("UPDATE tblConfigs SET fldP1 = @First WHERE fldID = 0", intConDatabase)
        cmd.Parameters.Add(New SqlCeParameter("@First", cylaRia.dev.License.EncryptDate(Date.Now.AddDays(-16).ToString)))
        cmd.ExecuteNonQuery()
        Assert.False(DBaseHandling.checkTrial())

        StartData(True)
        ' fldP2 holds the encrypted last-use date. A date one day ahead reads as the clock set
        ' back, so the check fails.
        cmd = New SqlCeCommand("UPDATE tblConfigs SET fldP2 = @Last WHERE fldID = 0", intConDatabase)
        cmd.Parameters.Add(New SqlCeParameter("@Last", cylaRia.dev.License.EncryptDate(Date.Now.AddDays(1).ToString)))
        cmd.ExecuteNonQuery()
        Assert.False(DBaseHandling.checkTrial())
    End Sub

    <Fact>
    Public Sub TextsComeFromTheEnglishFileForAnyCulture()
        Dim saved As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' With a German culture the texts still come from the English file. NEWLINE markers
            ' become line breaks, and an unknown key returns "***ERR POS***".
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            Dim texts As New int_pW_LanguageText("Shop2Go")
            Assert.Equal("Sample list", texts.getMessage("dbDef_SampleList"))
            Assert.Contains(vbNewLine, texts.getMessage("msgErr_Saving"))
            Assert.DoesNotContain("NEWLINE", texts.getMessage("msgErr_Saving"))
            Assert.Equal("***ERR POS***", texts.getMessage("no_such_text"))
        Finally
            ' The culture is restored, so later tests format money as before.
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub MoneyTextFollowsTheCallersFormats()
        StartData(False)
        ' With the second argument False and the third True, two decimals are kept or padded. True
        ' in the second argument rounds: 8.3456 → 8.35. False in the third drops the decimals.
        ' True in the fourth uses the currency format.
        Assert.Equal("0.85", DBaseHandling.GetLocalMoney("0.8500", False, True, False))
        Assert.Equal("8.40", DBaseHandling.GetLocalMoney("8.4000", False, True, False))
        Assert.Equal("8.00", DBaseHandling.GetLocalMoney("8", False, True, False))
        Assert.Equal("8.35", DBaseHandling.GetLocalMoney("8.3456", True, True, False))
        Assert.Equal("3", DBaseHandling.GetLocalMoney("3.0000", False, False, False))
        Assert.Equal(Format(8.34D, "Currency"), DBaseHandling.GetLocalMoney("8.34", False, True, True))
        ' Trailing zeros are stripped for storage: "8.40" → "8.4".
        Assert.Equal("8.4", DBaseHandling.MakeDBMoney("8.40"))
    End Sub
End Class
