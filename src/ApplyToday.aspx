<%@ Page Language="vb" Inherits="Apply_ApplyToday" %>
<!DOCTYPE html>
<html lang="en">
<head><title>Apply today</title></head>
<body>
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <h1>Apply today</h1>
    <ul>
        <li><a href="Apply_IndividualApplication.aspx">Apply as an individual</a></li>
        <li><a href="Apply_GroupApplication.aspx">Apply as a group or charity</a></li>
    </ul>
    <uc:Menu_Apply ID="helpMenu" runat="server" />
</body>
</html>
