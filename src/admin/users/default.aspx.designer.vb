Partial Public Class admin_users_default

    Protected WithEvents litHead As Global.System.Web.UI.WebControls.Literal

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected WithEvents UsersGrid As Global.System.Web.UI.WebControls.GridView
End Class
