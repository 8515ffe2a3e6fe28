' Stand-in for 420107K01P01V01.exe, the product's menu, which is not rebuilt here. It logs in the
' member of the first T070UsrLinMst row with the group and user of its command line
' (group ID, group name, user ID, user name; without the first two there is no group) and opens
' the backup / restore screen in its own process.
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration

Public Module Menu

    Sub Main(ByVal args() As String)
        If Not Login(args) Then Return
        Application.EnableVisualStyles()
        Application.Run(New BackupRestoreScreens.BackupRestoreForm())
    End Sub

    ''' <summary>Logs the member in; False when the settings, the database or a user is missing.</summary>
    Public Function Login(ByVal args() As String) As Boolean
        If Not SystemContext.Initialize() Then Return False
        Dim users As DataTable = jp.pelrora.LabelPrintClient.Z01I01V01.Entity.T070UsrLinMst.GetUserLinMstData()
        If users.Rows.Count = 0 Then Return False
        SystemContext.ComMemberID = users.Rows(0)("com_member_id").ToString()
        SystemContext.ComPcID = users.Rows(0)("com_pc_id").ToString()
        SystemContext.LoginGroupID = If(args.Length >= 4, args(0), Nothing)
        SystemContext.LoginGroupNM = If(args.Length >= 4, args(1), Nothing)
        SystemContext.LoginUserID = args.ElementAtOrDefault(args.Length - 2)
        SystemContext.LoginUserNM = args.LastOrDefault()
        Return True
    End Function

End Module
