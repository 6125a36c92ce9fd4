' Stand-in for Outlook's COM server, which these machines lack: CreateObject("Outlook.Application")
' finds this class by its ProgId. It reports the version given in OUTLOOK_VERSION; where that is
' unset, creating it fails, as on a machine without Outlook.
<System.Runtime.InteropServices.ProgId("Outlook.Application")>
Public Class OutlookApplication
    Public ReadOnly Property Version As String

    Public Sub New()
        Version = Environment.GetEnvironmentVariable("OUTLOOK_VERSION")
        If Version = "" Then Throw New InvalidOperationException("Outlook is not installed.")
    End Sub
End Class
