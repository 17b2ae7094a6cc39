<%@ Application Inherits="Reformes.ServiceApplication" %>
