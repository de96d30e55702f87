Namespace Passwordstate
    Public Class User

        ' expiryDate is a String in the site's culture; "" stores none.
        Public Shared Sub SetUserExpiryDate(userID As Integer, firstName As String, surname As String, expiryDate As String, expiryType As String)
            Dim expiry As Object = DBNull.Value
            ' CDate parses in the thread's current culture, so the caller must format the string
            ' that way. An empty string leaves DBNull and clears the column.
            If expiryDate <> "" Then expiry = CDate(expiryDate)
            ' The update and the audit insert go in one batch; the audit row names the acting
            ' session user. For example, an empty date audits "Expiry date of Jo Smith set to
            ' never".
            Common.Execute("UPDATE users SET ExpiryDate = @p0, ExpiryType = @p1 WHERE UserID = @p2; " &
                "INSERT INTO auditing (UserID, AuditDate, Description) VALUES (@p3, NOW(), @p4)",
                expiry, expiryType, userID, HttpContext.Current.Session("UserID"),
                "Expiry date of " & firstName & " " & surname & " set to " & If(expiryDate = "", "never", expiryDate & " (" & expiryType & ")"))
        End Sub

    End Class
End Namespace
