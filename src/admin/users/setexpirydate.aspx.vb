' Lets an administrator set when a user account expires: never, after a span of days, hours and
' minutes from now, or at a chosen date and time. Page_Load checks session and role access on the
' first request, then fills the pickers from the ExpiryDate and ExpiryType session values and sets
' their culture. The selection handler enables only the inputs that fit the chosen mode. The save
' handler then works out the expiry from those inputs, stores it for the user named by the For*
' session values, and closes the dialog through client script.
Partial Public Class admin_users_setexpirydate
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Setup runs only on the first request, so postbacks keep what the user entered.
        If Not Page.IsPostBack Then
            ' Check for role Membership
            Passwordstate.Common.QuerySessionStatus(Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS User Accounts") Then
                ' Passing True ends the response here, so nothing below runs for a caller without
                ' the role.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If


            ' With no stored expiry, Never is preselected and the expiry type list is disabled.
            If Session("ExpiryDate") <> "" Then
                TBA_Expires_At_Date.SelectedDate = CType(Session("ExpiryDate"), Date)
                TBA_Expires_At_Time.SelectedDate = CType(Session("ExpiryDate"), Date)

                ExpiryDateRadioList.SelectedValue = Session("ExpiryType")
            Else
                TimeBasedRadioList.SelectedValue = "Expires_Never"
                ExpiryDateRadioList.Enabled = False
            End If

            ' A user-specific culture wins over the session culture for how the pickers show
            ' dates.
            If Session("UserCultureInfo").ToString <> "" Then
                Dim myCultureInfo As New System.Globalization.CultureInfo(Session("UserCultureInfo").ToString)
                TBA_Expires_At_Date.Culture = myCultureInfo
                TBA_Expires_At_Time.Culture = myCultureInfo
            Else
                Dim myCultureInfo As New System.Globalization.CultureInfo(Session("CultureInfo").ToString)
                TBA_Expires_At_Date.Culture = myCultureInfo
                TBA_Expires_At_Time.Culture = myCultureInfo
            End If

        End If


    End Sub


    Protected Sub TimeBasedRadioList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TimeBasedRadioList.SelectedIndexChanged

        Select Case TimeBasedRadioList.SelectedValue

            Case "Expires_Never"
                TBA_Expires_In_Days.Enabled = False
                TBA_Expires_In_Hours.Enabled = False
                TBA_Expires_In_Minutes.Enabled = False
                TBA_Expires_At_Date.Enabled = False
                TBA_Expires_At_Time.Enabled = False

                ' Fields are reset to zero so that switching back to Expires_In starts clean.
                TBA_Expires_In_Days.Text = 0
                TBA_Expires_In_Hours.Text = 0
                TBA_Expires_In_Minutes.Text = 0

                TBA_Expires_At_Date.Clear()
                TBA_Expires_At_Time.Clear()

                ExpiryDateRadioList.Enabled = False

            Case "Expires_In"
                TBA_Expires_In_Days.Enabled = True
                TBA_Expires_In_Hours.Enabled = True
                TBA_Expires_In_Minutes.Enabled = True
                TBA_Expires_At_Date.Enabled = False
                TBA_Expires_At_Time.Enabled = False

                TBA_Expires_At_Date.Clear()
                TBA_Expires_At_Time.Clear()

                ExpiryDateRadioList.Enabled = True

            Case "Expires_At"
                TBA_Expires_In_Days.Enabled = False
                TBA_Expires_In_Hours.Enabled = False
                TBA_Expires_In_Minutes.Enabled = False
                TBA_Expires_At_Date.Enabled = True
                TBA_Expires_At_Time.Enabled = True

                TBA_Expires_In_Days.Text = 0
                TBA_Expires_In_Hours.Text = 0
                TBA_Expires_In_Minutes.Text = 0

                ExpiryDateRadioList.Enabled = True

        End Select

    End Sub


    Protected Sub SaveChangesButton_Click(sender As Object, e As System.EventArgs) Handles SaveChangesButton.Click

        Dim expiryDate As String = ""

        Select Case TimeBasedRadioList.SelectedValue

            Case "Expires_In"
                ' expiryDate is a String, so each DateAdd result becomes text and is read back for
                ' the next step. For example, from 10:00 with 2 days, 3 hours and 30 minutes, the
                ' result is two days later at 13:30.
                expiryDate = DateAdd("d", CInt(TBA_Expires_In_Days.Text), Passwordstate.Common.GetCurrentDateTime())
                expiryDate = DateAdd("h", CInt(TBA_Expires_In_Hours.Text), expiryDate)
                expiryDate = DateAdd("n", CInt(TBA_Expires_In_Minutes.Text), expiryDate)

            Case "Expires_At"
                ' Only the hour and minute of the time picker are used, with seconds forced to 00,
                ' so 14:37:52 gives 14:37:00.
                expiryDate = CDate(TBA_Expires_At_Date.SelectedDate & " " & Hour(CDate(TBA_Expires_At_Time.SelectedDate)) & ":" & Minute(CDate(TBA_Expires_At_Time.SelectedDate)) & ":00")

        End Select

        Dim expiryType As String = ""
        ' The type is sent only while the list is enabled, which the selection handler allows only
        ' for Expires_In and Expires_At. With Expires_Never, both date and type are sent empty.
        If ExpiryDateRadioList.Enabled Then expiryType = ExpiryDateRadioList.SelectedValue

        Passwordstate.User.SetUserExpiryDate(Session("ForUserID"), Session("ForFirstName"), Session("ForSurname"), expiryDate, expiryType)

        ' Close the Radwindow (dont need to refresh the entire page)
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "javascriptFunction", "CloseAndRebind();", True)

    End Sub


End Class
