''' <summary>
''' Signs in with ?user=NAME, sets LockDate with ?lock=DATE, stores ?key=K&amp;val=V, and writes
''' what the session holds, a line each.
''' </summary>
Public Class DefaultPage
    Inherits Page

    ''' <summary>
    ''' Both user names are set because IsLogin follows Default_UserName only, so setting
    ''' Login_UserName alone would leave IsLogin False.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        Dim query = Request.QueryString
        If query("user") IsNot Nothing Then
            SessionManager.Login_UserName = query("user")
            SessionManager.Default_UserName = query("user")
        End If
        ' The lock text is stored unchanged, so a string that is not a valid date is kept and
        ' echoed as given.
        If query("lock") IsNot Nothing Then SessionManager.LockDate = query("lock")
        Dim key = query("key")
        ' A value is stored only when both key and val are present; a key alone just reads back
        ' the current value below.
        If key IsNot Nothing AndAlso query("val") IsNot Nothing Then SessionManager.SetSessionVal(key, query("val"))

        Response.ContentType = "text/plain"
        Response.Write("IsLogin: " & SessionManager.IsLogin & vbLf)
        Response.Write("Default_UserName: " & SessionManager.Default_UserName & vbLf)
        Response.Write("Login_UserName: " & SessionManager.Login_UserName & vbLf)
        Response.Write("LockDate: " & SessionManager.LockDate & vbLf)
        ' A key with no stored value prints as "key: " with nothing after it, because
        ' GetSessionVal gives Nothing for a missing key.
        If key IsNot Nothing Then Response.Write(key & ": " & SessionManager.GetSessionVal(key) & vbLf)
    End Sub
End Class
