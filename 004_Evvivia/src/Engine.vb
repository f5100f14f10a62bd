''' <summary>
''' Reads what the program keeps in the project's database.
''' </summary>
Friend Module Engine
    ''' <summary>
    ''' The users of the project (table Users, one row per Username), read anew on every call: the
    ''' columns 用户名, 用户组名, 密码, 用户类型 and 附加数据 as Username, Group, Password, Type and Tag, in the order of 排序列.
    ''' </summary>
    Friend Function GetUserView() As DataView
        Dim users As New System.Data.DataTable("Users")
        Using cn As System.Data.Odbc.OdbcConnection = service.NewConnection(), da As New System.Data.Odbc.OdbcDataAdapter("SELECT 用户名 AS Username, 用户组名 AS [Group], 密码 AS Password, 用户类型 AS Type, 附加数据 AS Tag FROM Users ORDER BY 排序列", cn)
            da.Fill(users)
        End Using
        Return users.DefaultView
    End Function
End Module
