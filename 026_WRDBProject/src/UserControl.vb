' Two data classes hold a user's session record and a message between users, filling each field
' with a default when an instance is created.
Option Explicit On

Imports IniFile.MemIniFile
Imports IniFile

Public Class clsUserInfo
    Public Enum enumStatus
        Active
        Closed
    End Enum

    ''' <summary>
    ''' Initializers run per instance, so the stamp is each object's creation time.
    ''' </summary>
    Public Property TimeStamp As Date = Now
    Public Property Version As Version = My.Application.Info.Version
    Public Property UserName As String = GetUserName()
    Public Property ProjectName As String = ""
    Public Property Status As enumStatus = enumStatus.Active

End Class

Public Class clsUserMsg
    Public Enum enumPriority
        Reminder
        Standard
        Urgent
    End Enum

    Public Property TimeStamp As Date = Now
    ''' <summary>
    ''' Sender defaults to the name GetUserName returns, while Recipient stays empty until assigned.
    ''' </summary>
    Public Property Sender As String = GetUserName()
    Public Property Recipient As String = ""
    Public Property Priority As enumPriority = enumPriority.Standard
    Public Property Message As String = ""

End Class
