<%@ Application Codebehind="Global.asax.vb" Inherits="AppGestio.MvcApplication" Language="VB" %>
