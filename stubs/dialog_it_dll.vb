' Stand-in for dialog_it_dll.clsDBaseFunctions, written for this program: modMain and cls_DBaseFunc only create
' it and call no member, so it is an empty class.

Namespace dialog_it_dll

    Public Class clsDBaseFunctions
    End Class

End Namespace
