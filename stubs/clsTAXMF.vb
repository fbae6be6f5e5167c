' Stand-in for the maker's tax master library clsTAXMF, which can't be had. MeisaiMemo only holds
' a TaxInfo; nothing calls a member of it.
Namespace clsTAXMF
    Public Class TaxInfo
    End Class
End Namespace
