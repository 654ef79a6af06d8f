<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="ViewTour.aspx.vb" Inherits="help_tips_viewtour" %>
<%@ Register TagPrefix="telerik" Namespace="Telerik.Web.UI" Assembly="Telerik.Web.UI" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Tour</title>
    <asp:Literal ID="litHead" runat="server" />
    <telerik:RadCodeBlock ID="RadCodeBlock1" runat="server">
        <script type="text/javascript">
            var tourStep = 0;

            // The rest of the program opens the tour as a popup window.
            function Close_Window() {
                window.close();
            }

            // Steps to the next step of VMenu, back to the first after the last.
            function Next_Step() {
                var items = document.getElementById('<%= VMenu.ClientID %>').getElementsByTagName('li');
                tourStep = (tourStep + 1) % items.length;
                document.getElementById('<%= Image1.ClientID %>').src = 'images/step' + (tourStep + 1) + '.png';
                for (var i = 0; i < items.length; i++) {
                    items[i].className = (i == tourStep) ? 'current' : '';
                }
                return false;
            }
        </script>
    </telerik:RadCodeBlock>
</head>
<body>
    <form id="form1" runat="server">
        <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
        <telerik:RadAjaxManager ID="RadAjaxManager1" runat="server" />
        <telerik:RadAjaxPanel ID="MainPanel" runat="server">
            <asp:Image ID="Image1" runat="server" ImageUrl="images/step1.png" AlternateText="Tour" />
            <ul id="VMenu" runat="server">
                <li class="current">Step 1</li>
                <li>Step 2</li>
                <li>Step 3</li>
            </ul>
            <asp:LinkButton ID="DismissButton" runat="server" Text="Don't show again" />
            <asp:LinkButton ID="PostponeButton" runat="server" Text="Remind me later" />
            <asp:LinkButton ID="NextButton" runat="server" Text="Next" OnClientClick="return Next_Step();" />
        </telerik:RadAjaxPanel>
    </form>
</body>
</html>
