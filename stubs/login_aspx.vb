' Stand-in for the hospital system's sign-in page, which is not part of this project: served at
' ~/Login.aspx, it takes a user name with no password check, puts it into the session and returns
' to the feedback page.
Imports System.Web.UI

Namespace ASP

    Public Class login_aspx
        Inherits Page
        Implements System.Web.SessionState.IRequiresSessionState

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Dim userName As String = Request.Form("UserName")
            If String.IsNullOrEmpty(userName) Then
                Response.Write("<form method=""post"">User name <input name=""UserName"" /> <input type=""submit"" value=""Sign in"" /></form>")
            Else
                Session("UserName") = userName
                Response.Redirect("~/PF/PFeedBackGeneration.aspx", True)
            End If
        End Sub

    End Class

End Namespace
