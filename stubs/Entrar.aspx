<%-- Stand-in for the application's sign-in and report screen: see Entrar.aspx.vb. --%>
<%@ Page Language="C#" AutoEventWireup="false" Inherits="Entrar" %>
