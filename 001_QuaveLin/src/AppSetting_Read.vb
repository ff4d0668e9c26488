''' <summary>
''' Reads four appSettings values from the application configuration when constructed. IsRead,
''' LisenceVerify and ServerURL are Shared, so each new instance overwrites them for all code.
''' IsRead stays True only if every read completes without an exception.
''' </summary>
Class AppSetting_Read
    Public Shared IsRead As Boolean = False
    Public Shared LisenceVerify As String = ""
    Public Validate_BackOffice_Version As String = ""
    Public MessageAlertDisplayCaption As String = ""
    Public Shared ServerURL As String = ""
    Public Sub New()
        Try
            LisenceVerify = System.Configuration.ConfigurationManager.AppSettings("LisenceVerify")
            Validate_BackOffice_Version = System.Configuration.ConfigurationManager.AppSettings("Validate_BackOffice_Version")
            MessageAlertDisplayCaption = System.Configuration.ConfigurationManager.AppSettings("MessageAlertDisplayCaption")
            ServerURL = System.Configuration.ConfigurationManager.AppSettings("ServerURL")
            IsRead = True
        Catch ex As Exception
            IsRead = False
        End Try
    End Sub
End Class
