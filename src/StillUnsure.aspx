<%@ Page Language="vb" Inherits="Apply_StillUnsure" %>
<!DOCTYPE html>
<html lang="en">
<head><title>Still unsure?</title></head>
<body>
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <h1>Still unsure?</h1>
    <uc:Menu_Apply ID="helpMenu" runat="server" />
</body>
</html>
