<%@ Page Language="vb" Inherits="Apply_LikeMindedPeople" %>
<!DOCTYPE html>
<html lang="en">
<head><title>Like-minded people</title></head>
<body>
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <h1>Like-minded people</h1>
    <uc:Menu_Apply ID="helpMenu" runat="server" />
</body>
</html>
