Namespace Entity

    ''' <summary>T070TsuisekiNo（追跡No）</summary>
    Public Class T070TsuisekiNo
    End Class

End Namespace
