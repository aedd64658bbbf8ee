''' <summary>
''' Each test runs on a real session of Mono's System.Web, set as HttpContext.Current, as the
''' host sets it for a request.
''' </summary>
Public Class SessionManagerTests

    ''' <summary>
    ''' CheckGroup passes each list as the other's "others", so a property written under the wrong
    ''' key shows up as a non-null value in the other group.
    ''' </summary>
    Private Shared ReadOnly LoginNames As String() = {"Login_UserSysNo", "Login_UserAlias", "Login_UserName",
        "Login_UserID", "Login_UserKind", "Login_UserNo", "Login_TeamNo", "Login_Level", "Login_Group",
        "Login_UnitNo", "Login_UnitName", "Login_EmpCode", "Login_EmpNum"}
    Private Shared ReadOnly DefaultNames As String() = {"Default_Year", "Default_Month", "Default_UserSysNo",
        "Default_UserAlias", "Default_UserName", "Default_UserID", "Default_UserKind", "Default_UserNo",
        "Default_TeamNo", "Default_Level", "Default_Group", "Default_UnitNo", "Default_UnitName",
        "Default_EmpCode", "Default_EmpNum", "Default_AgentNo", "Default_AgentName", "Default_BgtVer"}

    Private Shared Sub NewSession()
        ' The request has an empty file name and query, and the response writes to a StringWriter
        ' nobody reads.
        Dim context As New HttpContext(New HttpRequest("", "http://localhost/", ""), New HttpResponse(New StringWriter()))
        ' The arguments give session id "test", a 20-minute timeout, a new session, cookie mode,
        ' InProc storage and not read-only.
        Dim session As New HttpSessionStateContainer("test", New SessionStateItemCollection(),
            New HttpStaticObjectsCollection(), 20, True, HttpCookieMode.UseCookies, SessionStateMode.InProc, False)
        SessionStateUtility.AddHttpSessionStateToContext(context, session)
        ' Each test calls this first, so values left by another test cannot leak in.
        HttpContext.Current = context
    End Sub

    ' Sets every property of the group and checks that each is kept, and read, under its own name.
    Private Shared Sub CheckGroup(names As String(), others As String())
        NewSession()
        For Each name In names
            ' Each property gets a distinct value such as "v:Login_Level", so two properties
            ' sharing one key would fail the checks below.
            GetType(SessionManager).GetProperty(name).SetValue(Nothing, "v:" & name)
        Next
        For Each name In names
            Assert.Equal("v:" & name, SessionManager.GetSessionVal(name))
            Assert.Equal("v:" & name, GetType(SessionManager).GetProperty(name).GetValue(Nothing))
        Next
        For Each name In others
            ' The other group was never set in this fresh session, so each of its keys must read
            ' as Nothing.
            Assert.Null(SessionManager.GetSessionVal(name))
        Next
    End Sub

    <Fact>
    Public Sub AnyKeyIsStoredAndReadBack()
        NewSession()
        ' SetSessionVal returns the value it stores.
        Assert.Equal("blue", SessionManager.SetSessionVal("Color", "blue"))
        Assert.Equal("blue", SessionManager.GetSessionVal("Color"))
        Assert.Null(SessionManager.GetSessionVal("Missing"))
        ' An Integer written straight to the session reads back as the string "42".
        HttpContext.Current.Session("Count") = 42
        Assert.Equal("42", SessionManager.GetSessionVal("Count"))
    End Sub

    <Fact>
    Public Sub IsLoginFollowsDefaultUserNameOnly()
        NewSession()
        Assert.False(SessionManager.IsLogin)
        SessionManager.Login_UserName = "Alice"
        Assert.False(SessionManager.IsLogin)
        SessionManager.Default_UserName = ""
        ' An empty Default_UserName counts as logged out, the same as an unset one.
        Assert.False(SessionManager.IsLogin)
        SessionManager.Default_UserName = "Alice"
        Assert.True(SessionManager.IsLogin)
    End Sub

    <Fact>
    Public Sub LockDateIsKeptAsGiven()
        NewSession()
        SessionManager.LockDate = "2026/13/45"
        Assert.Equal("2026/13/45", SessionManager.LockDate)
        Assert.Equal("2026/13/45", SessionManager.GetSessionVal("LockDate"))
    End Sub

    <Fact>
    Public Sub LoginGroupKeepsEachPropertyUnderItsName()
        CheckGroup(LoginNames, DefaultNames)
    End Sub

    <Fact>
    Public Sub DefaultGroupKeepsEachPropertyUnderItsName()
        CheckGroup(DefaultNames, LoginNames)
    End Sub

    <Fact>
    Public Sub WithoutARequestAMemberThrows()
        ' With no current context, both members throw a NullReferenceException instead of
        ' returning Nothing or False.
        HttpContext.Current = Nothing
        Assert.Throws(Of NullReferenceException)(Function() SessionManager.GetSessionVal("Color"))
        Assert.Throws(Of NullReferenceException)(Function() SessionManager.IsLogin)
    End Sub
End Class
