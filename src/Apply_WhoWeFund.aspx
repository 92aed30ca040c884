<%@ Page Language="vb" Inherits="Apply_WhoWeFund" %>
<!DOCTYPE html>
<html lang="en">
<head><title>Who we fund</title></head>
<body>
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <h1>Who we fund</h1>
    <uc:Menu_Apply ID="helpMenu" runat="server" />
</body>
</html>
