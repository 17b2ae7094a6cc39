<%@ Control Language="VB" %>
<div id="viewSwitcher">Vista para móviles</div>
