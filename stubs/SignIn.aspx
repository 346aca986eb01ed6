<%@ Page Language="C#" Inherits="SignIn" %>
<%-- Stand-in for the hospital system's sign-in: see SignIn.aspx.vb. --%>
<!DOCTYPE html>
<html>
<head><title>Sign in</title></head>
<body>
    <form method="get">
        <label>User code <input name="UserCode" autofocus="autofocus" /></label>
        <button type="submit">Sign in</button>
    </form>
    <asp:Label ID="lblMessage" runat="server" />
</body>
</html>
