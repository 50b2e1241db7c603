' Stand-in for cylaRia.dev.License (the maker's licence check), written for this program: no key is
' ever accepted, so the copy stays unregistered (a trial) with no owner name. EncryptDate/DecryptDate
' keep the stored trial dates as hexadecimal digits of the UTF-8 text: reversible, and never a quote.
Imports System.Linq
Imports System.Text

Namespace cylaRia.dev

    Public Class License
        Public Shared ReadOnly Property REGISTERED As Boolean = False
        Public Shared ReadOnly Property OWNER_NAME As String = ""

        ''' <summary>Refuses every key.</summary>
        Public Shared Function Register(ByVal key As String) As Boolean
            Return False
        End Function

        ''' <summary>There is never a registration to remove.</summary>
        Public Shared Sub UnRegister()
        End Sub

        Public Shared Function EncryptDate(ByVal text As String) As String
            Return String.Concat(Encoding.UTF8.GetBytes(text).Select(Function(b) b.ToString("X2")))
        End Function

        Public Shared Function DecryptDate(ByVal text As String) As String
            Return Encoding.UTF8.GetString(Enumerable.Range(0, text.Length \ 2).Select(Function(i) Convert.ToByte(text.Substring(i * 2, 2), 16)).ToArray())
        End Function
    End Class

End Namespace
