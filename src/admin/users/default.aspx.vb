Partial Public Class admin_users_default
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' This runs on the first GET only; postbacks keep the grid from view state instead of
        ' querying again.
        If Not Page.IsPostBack Then
            ' Check for role Membership
            Passwordstate.Common.QuerySessionStatus(Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            ' The role check reads the session UserID, so the sign-in call above must come first.
            If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS User Accounts") Then
                ' Passing True ends the response, so users without the role never reach the grid
                ' query.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            UsersGrid.DataSource = Passwordstate.Common.Execute("SELECT UserID, UserName, FirstName, Surname, ExpiryDate, ExpiryType FROM users ORDER BY Surname, FirstName")
            UsersGrid.DataBind()
        End If

    End Sub


    Protected Sub UsersGrid_RowCommand(sender As Object, e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles UsersGrid.RowCommand

        ' CommandArgument carries the clicked row's index. That row's DataKey must hold all five
        ' fields read below.
        Dim user As System.Web.UI.WebControls.DataKey = UsersGrid.DataKeys(CInt(e.CommandArgument))
        Session("ForUserID") = user("UserID")
        Session("ForFirstName") = user("FirstName")
        Session("ForSurname") = user("Surname")
        ' ToString turns a DBNull expiry into "", which the dialog treats as no expiry.
        Session("ExpiryDate") = user("ExpiryDate").ToString
        Session("ExpiryType") = user("ExpiryType").ToString
        ' The chosen user travels to the dialog page only through these session values.
        Response.Redirect("setexpirydate.aspx")

    End Sub
End Class
