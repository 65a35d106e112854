<%@ Page Inherits="LoginStandIn" %>
<%-- Stand-in for the hospital system's sign-in, which is not part of this project: it takes a user code
     and a hospital code, with no password, and opens the housekeeping page. --%>
<!DOCTYPE html>
<html>
<head><title>Sign in (stand-in)</title></head>
<body>
    <form method="post" action="Login.aspx">
        User code <input name="UserCode" />
        Hospital code <input name="HoCode" />
        <input type="submit" value="Sign in" />
    </form>
</body>
</html>
