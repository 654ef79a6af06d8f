' Serves the tour pop-up page, adding shared CSS to its head on the first request. Both buttons
' set the ShowTour session flag to False and then close the window with a startup script, but only
' Dismiss also calls Common.DismissTour.
Imports System.Environment
Imports System.Web
Imports System.Web.UI
Imports Telerik.Web.UI
Imports Passwordstate

Partial Public Class help_tips_viewtour
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then
            litHead.Text = NewLine & Common.ReturnCSSStyling()
        End If

    End Sub

    Protected Sub PostponeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PostponeButton.Click

        Session("ShowTour") = False

        ' Runs when the postback response loads, so Close_Window must exist in the page's client
        ' script.
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "CloseWindow", "Close_Window();", True)

    End Sub

    Protected Sub DismissButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DismissButton.Click

        ' This call is the only difference from postponing.
        Common.DismissTour()
        Session("ShowTour") = False

        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "CloseWindow", "Close_Window();", True)

    End Sub

End Class
