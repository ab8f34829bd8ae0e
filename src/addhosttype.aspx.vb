Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class admin_hostsoperatingsystems_addhosttype
    Inherits System.Web.UI.Page

#Region "Page Events"
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' Setup runs only on the first request, not on save or cancel postbacks.
        If Page.IsPostBack = False Then

            Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            ' Passing True ends the response here, so a user without the role never reaches the
            ' focus call.
            If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS Host Types & Operating Systems") Then Response.Redirect("/error/nonsecurityadmin.aspx", True)

            HostType.Focus()

        End If

    End Sub
#End Region

#Region "Control Events"
    Protected Sub CancelButton_Click(sender As Object, e As System.EventArgs) Handles CancelButton.Click
        Response.Redirect("default.aspx")
    End Sub

    Protected Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click
        Passwordstate.HostType.AddHostType(Me.HostType.Text)
        Response.Redirect("default.aspx")
    End Sub
#End Region

End Class
