<%@ Control Language="vb" Inherits="Menu_Apply" %>
<ul class="helpMenu">
    <li><a href="StillUnsure.aspx">Still unsure?</a></li>
    <li><a href="LikeMindedPeople.aspx">Like-minded people</a></li>
</ul>
