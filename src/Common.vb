Namespace Passwordstate
    Public Class Common

        ' Runs one SQL batch against the site's database, values bound as @p0, @p1, ...
        Friend Shared Function Execute(sql As String, ParamArray values() As Object) As DataTable
            ' Each call opens its own connection and the Using block disposes it, so no connection
            ' outlives one Execute; Fill opens the closed connection itself and closes it again.
            Using connection As New MySqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Dim command As New MySqlCommand(sql, connection)
                For i As Integer = 0 To values.Length - 1
                    ' Values bind by position, so values(0) is @p0 and values(1) is @p1. The SQL
                    ' must name its parameters in that order.
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim table As New DataTable
                ' The table holds the rows of the batch's first result set. For an UPDATE/INSERT
                ' batch it comes back empty.
                Call New MySqlDataAdapter(command).Fill(table)
                Return table
            End Using
        End Function

        ' Signs the session in as the user account named by the web server's sign-in.
        Public Shared Sub QuerySessionStatus(pagePath As String)
            Dim context As HttpContext = HttpContext.Current
            ' Once a UserID is in the session, the database is not asked again for the rest of
            ' that session.
            If context.Session("UserID") IsNot Nothing Then Return
            Dim users As DataTable = Execute("SELECT UserID, UserCultureInfo FROM users WHERE UserName = @p0", context.Request.ServerVariables("REMOTE_USER"))
            If users.Rows.Count = 0 Then
                context.Response.StatusCode = 403
                context.Response.Write("No user account may open " & HttpUtility.HtmlEncode(pagePath))
                ' Ending the response stops the request here, so the Rows(0) reads below only run
                ' when a matching account was found.
                context.Response.End()
            End If
            context.Session("UserID") = users.Rows(0)("UserID")
            context.Session("UserCultureInfo") = users.Rows(0)("UserCultureInfo").ToString
            ' The thread's culture is stored apart from the account's own UserCultureInfo, so
            ' pages can choose between the two.
            context.Session("CultureInfo") = System.Globalization.CultureInfo.CurrentCulture.Name
        End Sub

        Public Shared Function ReturnCSSStyling() As String
            Return "<link href=""/css/styles.css"" rel=""stylesheet"" type=""text/css"" />"
        End Function

        Public Shared Function GetCurrentDateTime() As Date
            Return Now
        End Function

    End Class
End Namespace
