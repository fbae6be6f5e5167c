' Stand-in for the maker's product library clsSYOHN, which can't be had. MeisaiMemo only holds
' a Data; nothing calls a member of it.
Namespace clsSYOHN
    Public Class mclsSYOHN
        Public Class Data
        End Class
    End Class
End Namespace
