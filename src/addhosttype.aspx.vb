Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class admin_hostsoperatingsystems_addhosttype
    Inherits System.Web.UI.Page

#Region "Page Events"
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' The session and role checks run on every request, save and cancel postbacks included.
        Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

        ' Passing True ends the response here, so a user without the role never reaches the
        ' setup or the click handlers.
        If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS Host Types & Operating Systems") Then Response.Redirect("/error/nonsecurityadmin.aspx", True)

        ' Setup runs only on the first request.
        If Page.IsPostBack = False Then

            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            HostType.Focus()

        End If

    End Sub
#End Region

#Region "Control Events"
    Protected Sub CancelButton_Click(sender As Object, e As System.EventArgs) Handles CancelButton.Click
        Response.Redirect("default.aspx")
    End Sub

    Protected Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click
        If Not Page.IsValid Then Exit Sub
        Passwordstate.HostType.AddHostType(Me.HostType.Text)
        Response.Redirect("default.aspx")
    End Sub
#End Region

End Class
