''' <summary>
''' Holds the application's settings as plain property classes with default values. A root object
''' carries the admin credential fields, the refresh interval and the default transfer settings,
''' plus a list of companies that each own a list of machines. Collections and nested settings start
''' as new instances rather than Nothing, so callers can add to them right away.
''' </summary>
Public Class AppConfig
    Public Property AdminPasswordHash As String = ""
    Public Property AdminPasswordSalt As String = ""
    Public Property DefaultCompany As String = ""
    Public Property MonitorRefreshSeconds As Integer = 30
    Public Property LastReceiveDirectory As String = ""
    Public Property DefaultSettings As New TransferSettings()
    Public Property Companies As New List(Of CompanyConfig)()
End Class

Public Class CompanyConfig
    Public Property Name As String = ""
    Public Property Machines As New List(Of MachineConfig)()
End Class

Public Class MachineConfig
    Public Property Name As String = ""
    Public Property IpMoxa As String = ""
    Public Property IpMachineWise As String = ""
    Public Property Note As String = ""
End Class

Friend Class MoxaStatusTarget
    Public Property Company As String = ""
    ''' <summary>
    ''' Machine has no initializer, so it stays Nothing until a caller assigns it.
    ''' </summary>
    Public Property Machine As MachineConfig
End Class

Public Class TransferSettings
    Public Property Port As Integer = 10001
    Public Property ConnectionTimeoutSeconds As Integer = 10
    Public Property ReceiveIdleTimeoutSeconds As Integer = 15
    Public Property SendTerminator As String = "%"
    Public Property LineDelayMs As Integer = 100
    Public Property CharDelayMs As Integer = 10
    ''' <summary>
    ''' The three pacing flags are separate booleans, so nothing here stops several from being set
    ''' at once; by default only LinePaced is on.
    ''' </summary>
    Public Property LinePaced As Boolean = True
    Public Property CharPaced As Boolean = False
    Public Property BlockPaced As Boolean = False
    Public Property BlockSizeBytes As Integer = 32
    Public Property BlockDelayMs As Integer = 100
    Public Property WaitBeforeSendSeconds As Integer = 2
    Public Property WaitAfterSendSeconds As Integer = 2
End Class
