<%@ Page Language="VB" %>
<%-- Test page: the site's AspUtilites in a request (copied into the test site by AppExternsSite). --%>
<%= AppExterns.LordaNix.UtilitiesLayer.AspUtilites.FullyQualifiedApplicationPath() %>|<%= AppExterns.LordaNix.UtilitiesLayer.AspUtilites.GetClientIP() %>|<%= AppExterns.LordaNix.UtilitiesLayer.AspUtilites.ClientSideScript_ConfirmMsgAndRedirect("Desat", "Llista.aspx") %>
