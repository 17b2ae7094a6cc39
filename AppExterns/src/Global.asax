<%@ Application Language="VB" Inherits="AppExterns.Global_asax" %>
