Option Explicit On
Public Class UserClass
    Inherits Object
    Private Caller As Form
    Private Passwd As String
    Private AdminModeV As Boolean
    Const SecurityTitle As String = "User Security"
    Const M_NewP As String = "Enter new password"
    Const M_Pass As String = "Enter password"
    Const T_New As String = "Password"
    Const T_Change As String = "Change Password"
    Const T_Verify As String = "Verify Password"

    Public Sub Initialise(ByVal CallingForm As Form)
        Me.Caller = CallingForm
    End Sub

    Public Function NewPass(ByVal User As String) As Boolean        'Creating a new name
        If Me.AskPass(User, M_Pass, T_New) Then                     'If they want a password
            Me.PutPass(User, Q_Answer)
            Return True
        Else
            Me.MsgInfo("New user cannot be created without a password")
            Return False
        End If
    End Function
    Public Function ChangePass(ByVal User As String) As Boolean     'Change the password
        If Me.PassOK(User) = False Then Return False                'If no password, don't let him change password
        If Me.AskPass(User, M_NewP, T_Change) Then
            Me.PutPass(User, Q_Answer)
            Return True
        Else
            Me.MsgInfo("Password not changed")
            Return False
        End If
    End Function
    Public Function PassOK(ByVal User As String) As Boolean         'See if sensible password for log on
        If User = Nobody Then Return True                           'No security for Nobody
        Me.GetPass(User)                                            'Get User's password
        If Me.Passwd = "" Then                                      'If no password
            Return Me.Corrupt(User)                                 'He's lying
        End If
        If Me.AskPass(User, M_Pass, T_Verify) Then                  'If OK on questioning
            If Q_Answer = Me.Passwd Then
                Return True                                         'Then password right. Message form with this password come up in sub
            Else
                Me.MsgInfo("Wrong password")
                Return False
            End If
        End If
    End Function
    Public Function ResetUserPasswordByAdmin(ByVal User As String) As Boolean
        If Me.AdminModeOn() = False Then Return False        'Must already be admin
        If Me.AskPass(User, M_NewP, T_Change) Then
            Me.PutPass(User, Q_Answer)
            Return True
        Else
            Me.MsgInfo("Password not changed")
            Return False
        End If
    End Function
    Private Function Corrupt(ByVal User As String) As Boolean
        Me.MsgInfo("Your password has been corrupted, you will have to create another")
        If Me.AskPass(User, M_NewP, T_New) Then
            Me.PutPass(User, Q_Answer)
            Return True
        Else
            Me.MsgInfo("You cannot continue without a password")
            Return False
        End If
    End Function
    Private Function AskPass(ByVal User As String, ByVal Mess As String, ByVal Title As String) As Boolean      'Asking for password (or want it set)
        GetInput.Initialise(Me.Caller, Mess, 12, Q_Password, True, Title)
        Launch_SubFormS(Me.Caller, GetInput)                                         'Ask whether he wants a password
        If Q_Answer = "" Then
            Return False                                                        'Quit
        Else
            Return True
        End If
    End Function
    Private Sub GetPass(ByVal User As String)        'Get the password
        Me.Passwd = Me.Crypt(C_INIgetSK(User, "Dat", ""))           'And decrypt it
        If User = AdminUser Then                      'Hope to change sometimes
            If Me.Passwd = "" Then Me.Passwd = "admin"
        End If
    End Sub
    Private Sub PutPass(ByVal User As String, ByVal Passwd As String)        'Set the password
        If User = Nobody Then Exit Sub                'Can't set password for Nobody
        C_INIputSK(User, "Dat", Me.Crypt(Passwd))     'Encrypt and put in file
    End Sub
    Private Function Crypt(ByVal User As Object) As String      'Really stupid security
        Dim In1, Out1 As String
        Out1 = ""
        For CharNo As Short = 1 To CType(Len(User), Short)
            In1 = Mid(CStr(User), CharNo, 1)
            Out1 = Out1 & Chr(255 - Asc(In1))
        Next CharNo
        Crypt = Out1
    End Function
    Private Sub MsgInfo(ByVal Mess As String)                               'Put up a message
        MsgBox(Mess, MsgBoxStyle.Information, SecurityTitle)
    End Sub

    Public Sub UserListGet()
        NameList = Split(C_INIgetSK("Users", "List", ""), ":")
        NumberOfUsers = NameList.Length - 1
    End Sub
    Public Sub UserAdd(ByVal NewOne As String)
        Dim List As String
        List = C_INIgetSK("Users", "List", "")
        C_INIputSK("Users", "List", List & NewOne & ":")
        UserName = NewOne
    End Sub
    Public Sub LastUserGet()
        UserName = C_INIgetSK("Users", "Last", Nobody)
    End Sub
    Public Sub LastUserPut()
        If UserNone() Then Exit Sub
        C_INIputSK("Users", "Last", UserName)
    End Sub
    Public Sub UserRemove()
        Dim List As String
        List = ""
        For UserNo As Short = 0 To NumberOfUsers - 1
            If NameList(UserNo) <> UserName Then List = List & NameList(UserNo) & ":"
        Next UserNo
        C_INIputSK("Users", "List", List)
        Me.UserInfoZap()
    End Sub

    Public Function UserNoneMsg(Optional ByVal Message As String = "") As Boolean    'Set when no user wanted.  Warn
        If UserName = Nobody Then MsgBox("User name is set to 'Nobody'." & _
                  vbCr & "No information will be saved." & vbCr & Message, MsgBoxStyle.Exclamation, MsgBoxTitle & " Warning")
        Return UserName = Nobody
    End Function
    Public Function UserNone() As Boolean                               'Set when no user wanted.
        Return UserName = Nobody
    End Function
    Public Sub UserInfoPut()
        UserClassInfoPut()
    End Sub
    Public Sub UserInfoGet()
        User.SoundGet()                                     'These need to be shared
        UserClassInfoGet()
    End Sub
    Public Sub UserInfoZap()
        C_INIputSK(UserName, "¬", "¬")
        UserClassRemove()
    End Sub

    Public Sub SoundOnOff_Flip(ByVal OnOff As Boolean)      'Sound On/Off from message.. put the result in ini file
        SoundFlag = OnOff
        Me.SoundPut()
    End Sub
    Public Sub SoundGet()
        C_INIputgetSK("get", UserName, "Sound", SoundFlag, "true")
    End Sub
    Private Sub SoundPut()
        C_INIputgetSK("put", UserName, "Sound", SoundFlag, "true")
    End Sub

    Public Property AdminMode() As Boolean
        Get
            Return Me.AdminModeV
        End Get
        Set(ByVal value As Boolean)
            Me.AdminModeV = value
        End Set
    End Property

    Public Sub AdminModeOff()
        Me.AdminModeV = False
    End Sub

    Public Sub AdminModeFlip()
        If Me.AdminModeV Then
            Me.AdminModeV = False
        Else
            Me.AdminModeOn()
        End If
    End Sub
    Public Function AdminModeOn() As Boolean
        If Me.AdminModeV Then Return True
        Me.AdminModeV = Me.PassOK(AdminUser)                    'You can't be admin without the admin password
        Return Me.AdminModeV
    End Function


End Class
