Imports System.Configuration

''' <summary>
''' Stand-in for the larger program's login and menu: they set the session globals below and
''' open the screen. Here the globals come from App.config's appSettings, and an optional first
''' argument is the voucher to open (sLinkDoc).
''' </summary>
Public Module Startup

    Public sBranCode As String
    Public sUserId As String
    Public sCompName As String
    Public sAccess As String
    Public sMenudesc As String
    Public sFormpara As String
    Public sLinkDoc As String = ""
    Public sVochType As String
    Public sVochDesc As String
    Public sDtFormatMMM As String = "dd/MMM/yyyy"
    Public sDtFmtSave As String = "yyyy-MM-dd"
    Public sDtFmtSaveTm As String = "yyyy-MM-dd HH:mm:ss"

    Public Sub Main(ByVal args() As String)
        Dim cfg As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        dsnCompType = cfg("dsnCompType")
        dsnCompStr = cfg("dsnCompStr")
        sBranCode = cfg("sBranCode")
        sUserId = cfg("sUserId")
        sCompName = cfg("sCompName")
        sAccess = cfg("sAccess")
        sFormpara = cfg("sFormpara")
        sMenudesc = cfg("sMenudesc")
        If args.Length > 0 Then sLinkDoc = args(0)
        Application.Run(New OEUpdtSRT)
    End Sub

End Module
