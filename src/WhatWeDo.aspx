<%@ Page Language="vb" Inherits="Apply_WhatWeDo" %>
<!DOCTYPE html>
<html lang="en">
<head><title>What we do</title></head>
<body>
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <h1>What we do</h1>
    <uc:Menu_Apply ID="helpMenu" runat="server" />
</body>
</html>
