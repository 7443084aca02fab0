<%@ Application Codebehind="Global.asax.vb" Inherits="Dabke.Global_asax" Language="VB" %>
