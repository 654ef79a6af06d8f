' Stand-in for Telerik's controls for ASP.NET AJAX, which no registry serves here: only the four
' controls that ViewTour.aspx declares, handing the real work to System.Web.Extensions.
' The project's root namespace, Telerik.Web.UI, holds them.
Imports System.Web.UI

Public Class RadScriptManager
    Inherits ScriptManager
End Class

' Holds markup with <%= %> code blocks.
Public Class RadCodeBlock
    Inherits Control
End Class

Public Class RadAjaxManager
    Inherits Control
End Class

' Refreshes its child controls by AJAX partial postback, as an UpdatePanel with them as its content.
<ParseChildren(False)>
Public Class RadAjaxPanel
    Inherits UpdatePanel

    Protected Overrides Sub AddParsedSubObject(ByVal obj As Object)
        ContentTemplateContainer.Controls.Add(CType(obj, Control))
    End Sub
End Class
