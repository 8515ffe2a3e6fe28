' The tests share the screen's static login and one database: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module ChildProcess
    Sub Main(ByVal args() As String)
    End Sub
End Module
