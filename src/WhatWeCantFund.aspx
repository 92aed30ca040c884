<%@ Page Language="vb" Inherits="Apply_WhatWeCantFund" %>
<!DOCTYPE html>
<html lang="en">
<head><title>What we can't fund</title></head>
<body>
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <h1>What we can't fund</h1>
    <uc:Menu_Apply ID="helpMenu" runat="server" />
</body>
</html>
