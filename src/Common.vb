Imports System.IO
Imports System.Web

Namespace Passwordstate

    Public Module Common

        ' The site's stylesheet, for the head of any page of the site.
        Public Function ReturnCSSStyling() As String
            Return "<link href=""" & VirtualPathUtility.ToAbsolute("~/styles.css") & """ rel=""stylesheet"" type=""text/css"" />"
        End Function

        ' Records for good, across sessions and restarts, that the tour is dismissed.
        Public Sub DismissTour()
            Dim folder As String = HttpContext.Current.Server.MapPath("~/App_Data")
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, "TourDismissed.txt"), DateTime.Now.ToString("u"))
        End Sub

    End Module

End Namespace
