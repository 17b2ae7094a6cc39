<%@ Page Title="AppExterns" Language="VB" MasterPageFile="~/Site.Mobile.Master" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h1>AppExterns</h1>
</asp:Content>
