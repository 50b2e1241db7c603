' Loads UI text for a product from an XML file beside the executable, named after the product and
' the current culture's language code, with an English file as fallback. getMessage reads the
' column named by the text ID from the first row of the first table and turns NEWLINE markers into
' line breaks. Failures return marker strings rather than throwing.
Imports System.Xml
Imports System.IO

Namespace Global

Public Class int_pW_LanguageText
    Private dsetData As DataSet
    Private strFileName As String
    ''' <summary>
    ''' The first two characters of the culture name, so "de-DE" gives "de", which is upper-cased to
    ''' "DE" in the file name.
    ''' </summary>
    Private LanguageID As String = System.Globalization.CultureInfo.CurrentCulture.ToString.Substring(0, 2)
    Private boolError As Boolean

    Public Sub New(ByVal ProductName As String)
        ' For example, ProductName "App" under "de-DE" gives "<assembly folder>\App.DE.xml".
        Me.strFileName = AppPath() & "\" & ProductName & "." & LanguageID.ToUpper & ".xml"
        dsetData = New DataSet(ProductName)
        Try
            dsetData.ReadXml(Me.strFileName)
        Catch ex As System.Exception
            ' If the English file also fails, the error is shown and every later getMessage
            ' returns "***ERR LANG***".
            Try
                dsetData.ReadXml(AppPath() & "\" & ProductName & ".EN" & ".xml")
            Catch e As System.Exception
                MessageBox.Show(e.Message)
                boolError = True
            End Try
        End Try
    End Sub

    Public Function getMessage(ByVal TextID As String) As String
        If boolError Then Return "***ERR LANG***"

        Dim tbl_Text As New DataTable
        tbl_Text = dsetData.Tables(0)
        Try
            ' An unknown TextID column or an empty table throws here and yields "***ERR POS***".
            Dim strMessageText As String = tbl_Text.Rows(0)(TextID)
            strMessageText = strMessageText.Replace("NEWLINE", vbNewLine)
            Return strMessageText
        Catch ex As Exception
            Return ("***ERR POS***")
        End Try
    End Function

    Private Shared Function AppPath() As String
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
End Class

End Namespace
