' Stand-in for RTBTOOL.exe, the product's database link tool, which is not rebuilt here. Started
' with "100" after a restore, it answers 0 (linked) when labelprint.accdb lies beside it, else 1.
Module RTBTOOL

    Function Main(ByVal args() As String) As Integer
        Dim database As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "labelprint.accdb")
        If args.Length = 1 AndAlso args(0) = "100" AndAlso System.IO.File.Exists(database) Then Return 0
        Return 1
    End Function

End Module
