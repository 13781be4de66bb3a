<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="Default.aspx.vb" Inherits="AJAXEnabledWebApplication1._Default" %>
<%@ Register Assembly="Telerik.Reporting" Namespace="Telerik.ReportViewer.WebForms" TagPrefix="telerik" %>
<html>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <telerik:ReportViewer ID="ReportViewer1" runat="server" />
        <asp:Button ID="Button1" runat="server" Text="Refresh" />
    </form>
</body>
</html>
