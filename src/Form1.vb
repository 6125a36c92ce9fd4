' Shows the installed Outlook version and its secure temporary folder, and lets the user count,
' open and empty that folder. Form1_Load fills the shared fields in order. The version comes from
' the Outlook COM object, and the folder is looked up in the registry only when a major version
' was found. Setting tb_Path fires its TextChanged handler, which shows the file count.
Imports System.IO
Imports System.Security
Public Class Form1
    Dim ver, majorVersion, olk As String
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ver = GetOLVersion(majorVersion)
        tb_Version.Text = ver
        If majorVersion <> "" Then
            olk = GetOLKPath()
            tb_Path.Text = olk
        End If
    End Sub
    Private Function GetOLVersion(ByRef majorVersion As String) As String
        GetOLVersion = ""
        majorVersion = ""
        ' Any failure, such as no client installed, returns "N/A" and leaves majorVersion empty.
        On Error GoTo Failed
        With CreateObject("Outlook.Application")
            GetOLVersion = .Version
            Dim i As Integer = InStr(.version, ".")
            ' For a version such as "16.0.0.1234", InStr gives 3, so Substring(0, 2) is "16" and
            ' majorVersion becomes "16.0".
            majorVersion = .Version.Substring(0, i - 1) + ".0"
        End With
        Return GetOLVersion
Failed:
        Return "N/A"
    End Function
    Private Function GetOLKPath() As String
        Dim key As String = "HKEY_CURRENT_USER\Software\Microsoft\Office\" + majorVersion + "\Outlook\Security"
        ' A missing value yields the "" default, so olk stays empty and the clear button does
        ' nothing.
        Return Microsoft.Win32.Registry.GetValue(key, "OutlookSecureTempFolder", "")
    End Function
    Private Sub CleanOLK(folder As String)
        Dim deleted As Integer = 0
        Dim files() As String
        On Error GoTo Failed
        files = System.IO.Directory.GetFiles(folder)
        ' Set after GetFiles, so a missing folder goes to Failed.
        On Error Resume Next
        ' Attributes are reset before Kill so that read-only files can be removed too. Only files
        ' deleted without an error are counted.
        For l = files.GetLowerBound(0) To files.GetUpperBound(0)
            Err.Clear()
            System.IO.File.SetAttributes(files(l), IO.FileAttributes.Normal)
            Kill(files(l))
            If Err.Number = 0 Then
                deleted += 1
            End If
        Next
        MsgBox(CStr(deleted) + " Dateien von " + CStr(files.Length) + " gelöscht.")
        Exit Sub
Failed:
        MsgBox(Err.Description)
    End Sub

    Private Sub btn_Clearcache_Click(sender As Object, e As EventArgs) Handles btn_Clearcache.Click
        If olk <> "" Then
            CleanOLK(olk)
            ' Called directly because the path text is unchanged, so TextChanged would not fire to
            ' refresh the count.
            tb_Path_TextChanged(tb_Path, EventArgs.Empty)
        End If
    End Sub

    Private Sub tb_Path_TextChanged(sender As Object, e As EventArgs) Handles tb_Path.TextChanged
        If tb_Path.Text <> "" Then
            ' A folder that does not exist shows 0 instead of throwing.
            lbl_Count.Text = CStr(If(System.IO.Directory.Exists(tb_Path.Text), System.IO.Directory.GetFiles(tb_Path.Text).Length, 0)) + " Datei(en) gefunden"
        End If
    End Sub

    Private Sub btn_Open_Click(sender As Object, e As EventArgs) Handles btn_Open.Click
        Process.Start("explorer.exe", tb_Path.Text)
    End Sub
End Class
