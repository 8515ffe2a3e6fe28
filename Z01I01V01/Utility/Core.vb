Namespace Utility

    ''' <summary>共通関数</summary>
    Public Module Core

        ''' <summary>Nothing・DBNull なら既定値を、それ以外は文字列を返します。</summary>
        Public Function ReplaceNullValueAsString(ByVal argValue As Object, ByVal argDefault As String) As String
            ' The DBNull test makes database NULLs from DataRow cells map to the default as well.
            If argValue Is Nothing OrElse IsDBNull(argValue) Then Return argDefault
            Return argValue.ToString()
        End Function

        ''' <summary>Nothing・DBNull なら既定値を、それ以外は整数を返します。</summary>
        Public Function ReplaceNullValueAsInteger(ByVal argValue As Object, ByVal argDefault As Integer) As Integer
            If argValue Is Nothing OrElse IsDBNull(argValue) Then Return argDefault
            ' Convert.ToInt32 rounds a double to the nearest even integer, for example 2.5 to 2
            ' and 3.5 to 4, and throws for a non-numeric string.
            Return Convert.ToInt32(argValue)
        End Function

        ''' <summary>ファイルがあれば削除します。</summary>
        Public Sub DeleteFile(ByVal argPath As String)
            ' A missing file is a no-op, which is what BackUpDatabase relies on in file mode.
            If File.Exists(argPath) Then File.Delete(argPath)
        End Sub

        ''' <summary>ファイルを上書きコピーします。</summary>
        Public Sub CopyFile(ByVal argSource As String, ByVal argDestination As String)
            ' An existing destination file is overwritten.
            File.Copy(argSource, argDestination, True)
        End Sub

    End Module

End Namespace
