<%@ Page Language="C#" MasterPageFile="~/Casualty/CasualtyHome.master" %>
<%-- The casualty module's home page: an example of a content page on the master. --%>
<asp:Content ContentPlaceHolderID="Masterhead" runat="server">
    <style type="text/css">
        #divCasualtyHome { padding: 10px; }
    </style>
</asp:Content>
<asp:Content ContentPlaceHolderID="DoctorContentPlaceHolder" runat="server">
    <div id="divCasualtyHome">
        <h3>Casualty home</h3>
        <p>Open a page from the menu or the toolbar.</p>
    </div>
</asp:Content>
