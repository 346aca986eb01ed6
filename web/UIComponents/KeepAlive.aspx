<%@ Page Language="C#" %>
<%-- The Alerts control posts here to keep the session alive. --%>
