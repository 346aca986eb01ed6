<%@ Page Language="C#" Inherits="CAAjaxRequest" %>
