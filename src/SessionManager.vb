' Wraps the current request's ASP.NET session in typed, shared string members, so pages can read
' and write per-user state without touching HttpContext directly. Every member goes through
' HttpContext.Current.Session, so although the members are Shared, the values belong to the
' calling user's session and not to the process. Two parallel key families exist, Login_ and
' Default_, with the same suffixes, and the Default_ family adds a few more keys. IsLogin reads
' only Default_UserName, so whatever logs a user in must fill that key. GetSessionVal and
' SetSessionVal reach the same slots as the properties through the raw key string.
Imports System.Web
Public Class SessionManager
#Region " 取Session常數 "
    '給頁面程式用 
    Public Shared Function GetSessionVal(ByVal parSessoinName As String) As String
        ' A key that was never set gives Nothing. The Object held in the session is turned into a
        ' String by VB's late-bound conversion. This needs a live request with session state
        ' enabled; otherwise HttpContext.Current or its Session is Nothing and the access throws.
        Return HttpContext.Current.Session(parSessoinName)

    End Function
    '給頁面程式用 
    Public Shared Function SetSessionVal(ByVal parSessoinName As String, ByVal parVal As String) As String
        ' This overwrites any earlier value under the key, and the typed properties see it too:
        ' SetSessionVal("Login_UserID", x) is later read back by Login_UserID.
        HttpContext.Current.Session(parSessoinName) = parVal
        ' The value passed in is returned, so a caller can store it and use it in one expression.
        Return parVal

    End Function
#End Region
    ''' <summary>
    ''' Login state is derived from the session on each read and is never stored; it only reflects
    ''' whether Default_UserName currently holds text.
    ''' </summary>
    Public Shared ReadOnly Property IsLogin() As Boolean
        Get
            ' VB compares a String with Nothing as if it were an empty string, so both an unset
            ' key and "" give False. For example, Default_UserName = "" returns False and "abc"
            ' returns True. Login_UserName plays no part here.
            If Default_UserName <> Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is kept as a String rather than a Date, so the format and any parsing are left to the
    ''' code that sets and reads it.
    ''' </summary>
    Public Shared Property LockDate() As String
        Get
            Return HttpContext.Current.Session("LockDate")
        End Get
        Set(value As String)
            HttpContext.Current.Session("LockDate") = value
        End Set
    End Property
#Region " OWNER Login Session "
    ''' <summary>
    ''' Each Login_ property uses a session key spelled exactly like its own name. If a key string
    ''' is changed, the property no longer sees data that other code writes through SetSessionVal
    ''' under the old name.
    ''' </summary>
    Public Shared Property Login_UserSysNo() As String
        Get
            Return HttpContext.Current.Session("Login_UserSysNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UserSysNo") = value
        End Set
    End Property
    Public Shared Property Login_UserAlias() As String
        Get
            Return HttpContext.Current.Session("Login_UserAlias")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UserAlias") = value
        End Set
    End Property
    Public Shared Property Login_UserName() As String
        Get
            Return HttpContext.Current.Session("Login_UserName")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UserName") = value
        End Set
    End Property
    Public Shared Property Login_UserID() As String
        Get
            Return HttpContext.Current.Session("Login_UserID")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UserID") = value
        End Set
    End Property
    Public Shared Property Login_UserKind() As String
        Get
            Return HttpContext.Current.Session("Login_UserKind")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UserKind") = value
        End Set
    End Property
    Public Shared Property Login_UserNo() As String
        Get
            Return HttpContext.Current.Session("Login_UserNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UserNo") = value
        End Set
    End Property
    Public Shared Property Login_TeamNo() As String
        Get
            Return HttpContext.Current.Session("Login_TeamNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_TeamNo") = value
        End Set
    End Property
    ''' <summary>
    ''' The level is stored as text, so comparing it directly is textual: "10" sorts before "9".
    ''' Callers that need numeric order must convert it first.
    ''' </summary>
    Public Shared Property Login_Level() As String
        Get
            Return HttpContext.Current.Session("Login_Level")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_Level") = value
        End Set
    End Property
    Public Shared Property Login_Group() As String
        Get
            Return HttpContext.Current.Session("Login_Group")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_Group") = value
        End Set
    End Property
    Public Shared Property Login_UnitNo() As String
        Get
            Return HttpContext.Current.Session("Login_UnitNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UnitNo") = value
        End Set
    End Property
    Public Shared Property Login_UnitName() As String
        Get
            Return HttpContext.Current.Session("Login_UnitName")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_UnitName") = value
        End Set
    End Property
    Public Shared Property Login_EmpCode() As String
        Get
            Return HttpContext.Current.Session("Login_EmpCode")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_EmpCode") = value
        End Set
    End Property
    ''' <summary>
    ''' This is the last Login_ key. Nothing in this class clears the Login_ keys as a group, so
    ''' they remain until they are overwritten or the session ends.
    ''' </summary>
    Public Shared Property Login_EmpNum() As String
        Get
            Return HttpContext.Current.Session("Login_EmpNum")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Login_EmpNum") = value
        End Set
    End Property
#End Region
#Region " OWNER Default Session "
    ''' <summary>
    ''' Year and month exist only in the Default_ family and are plain strings. Reading one before
    ''' it has been assigned gives Nothing, not a current date.
    ''' </summary>
    Public Shared Property Default_Year() As String
        Get
            Return HttpContext.Current.Session("Default_Year")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_Year") = value
        End Set
    End Property
    Public Shared Property Default_Month() As String
        Get
            Return HttpContext.Current.Session("Default_Month")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_Month") = value
        End Set
    End Property

    ''' <summary>
    ''' The Default_ user keys mirror the Login_ ones, but nothing here copies values between the
    ''' two families. They stay independent unless callers copy them.
    ''' </summary>
    Public Shared Property Default_UserSysNo() As String
        Get
            Return HttpContext.Current.Session("Default_UserSysNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UserSysNo") = value
        End Set
    End Property
    Public Shared Property Default_UserAlias() As String
        Get
            Return HttpContext.Current.Session("Default_UserAlias")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UserAlias") = value
        End Set
    End Property
    ''' <summary>
    ''' This key alone drives IsLogin. Setting it to Nothing or "" makes IsLogin return False, while
    ''' the other keys keep their values.
    ''' </summary>
    Public Shared Property Default_UserName() As String
        Get
            Return HttpContext.Current.Session("Default_UserName")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UserName") = value
        End Set
    End Property
    Public Shared Property Default_UserID() As String
        Get
            Return HttpContext.Current.Session("Default_UserID")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UserID") = value
        End Set
    End Property
    Public Shared Property Default_UserKind() As String
        Get
            Return HttpContext.Current.Session("Default_UserKind")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UserKind") = value
        End Set
    End Property
    Public Shared Property Default_UserNo() As String
        Get
            Return HttpContext.Current.Session("Default_UserNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UserNo") = value
        End Set
    End Property
    Public Shared Property Default_TeamNo() As String
        Get
            Return HttpContext.Current.Session("Default_TeamNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_TeamNo") = value
        End Set
    End Property
    ''' <summary>
    ''' As with Login_Level, this level is held as text, and any numeric comparison needs an
    ''' explicit conversion.
    ''' </summary>
    Public Shared Property Default_Level() As String
        Get
            Return HttpContext.Current.Session("Default_Level")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_Level") = value
        End Set
    End Property
    Public Shared Property Default_Group() As String
        Get
            Return HttpContext.Current.Session("Default_Group")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_Group") = value
        End Set
    End Property
    Public Shared Property Default_UnitNo() As String
        Get
            Return HttpContext.Current.Session("Default_UnitNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UnitNo") = value
        End Set
    End Property
    Public Shared Property Default_UnitName() As String
        Get
            Return HttpContext.Current.Session("Default_UnitName")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_UnitName") = value
        End Set
    End Property
    Public Shared Property Default_EmpCode() As String
        Get
            Return HttpContext.Current.Session("Default_EmpCode")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_EmpCode") = value
        End Set
    End Property
    Public Shared Property Default_EmpNum() As String
        Get
            Return HttpContext.Current.Session("Default_EmpNum")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_EmpNum") = value
        End Set
    End Property
    ''' <summary>
    ''' The agent number and name have no Login_ counterpart. Only this family carries them.
    ''' </summary>
    Public Shared Property Default_AgentNo() As String
        Get
            Return HttpContext.Current.Session("Default_AgentNo")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_AgentNo") = value
        End Set
    End Property
    Public Shared Property Default_AgentName() As String
        Get
            Return HttpContext.Current.Session("Default_AgentName")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_AgentName") = value
        End Set
    End Property
    ''' <summary>
    ''' Like every property in this class, this returns Nothing until it is assigned in the current
    ''' session, so callers must handle Nothing.
    ''' </summary>
    Public Shared Property Default_BgtVer() As String
        Get
            Return HttpContext.Current.Session("Default_BgtVer")
        End Get
        Set(value As String)
            HttpContext.Current.Session("Default_BgtVer") = value
        End Set
    End Property
#End Region
    
End Class
