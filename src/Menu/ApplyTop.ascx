<%@ Control Language="vb" Inherits="Menu_ApplyTop" %>
<ul class="topMenu">
    <li><a href="WhatWeDo.aspx">What we do</a></li>
    <li><a href="Apply_WhoWeFund.aspx">Who we fund</a></li>
    <li><a href="WhatWeCantFund.aspx">What we can't fund</a></li>
    <li><a href="ApplyToday.aspx">Apply today</a></li>
</ul>
