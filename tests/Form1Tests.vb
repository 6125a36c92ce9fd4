' Forms from two threads at once break Mono's Windows Forms driver.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test builds a temp folder of three files, points the Outlook cache registry value at it,
''' shows the form and checks what it displays or deletes; Dispose undoes every change so tests stay
''' independent.
''' </summary>
Public Class Form1Tests
    Implements IDisposable
    Const Version As String = "16.0.17928.20114"
    Const Value As String = "OutlookSecureTempFolder"
    ''' <summary>
    ''' The environment values are read at construction so Dispose can put them back after a test
    ''' changes them.
    ''' </summary>
    Private ReadOnly oldVersion As String = Environment.GetEnvironmentVariable("OUTLOOK_VERSION")
    Private ReadOnly oldPath As String = Environment.GetEnvironmentVariable("PATH")
    ''' <summary>
    ''' Holds each touched major version's registry value as it was before the test; a missing value
    ''' is stored as Nothing, so Dispose deletes it again.
    ''' </summary>
    Private ReadOnly saved As New Dictionary(Of String, Object)
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private form As CleanOutlookCache.Form1

    Public Sub New()
        ' Three files, one of them read-only, let the clearing test check that even read-only
        ' files are deleted.
        Directory.CreateDirectory(folder)
        For Each name In {"a.tmp", "b.tmp", "c.tmp"}
            File.WriteAllText(Path.Combine(folder, name), name)
        Next
        File.SetAttributes(Path.Combine(folder, "c.tmp"), FileAttributes.ReadOnly)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is Nothing when a test never showed it, hence the null-conditional call.
        form?.Dispose()
        Environment.SetEnvironmentVariable("OUTLOOK_VERSION", oldVersion)
        Environment.SetEnvironmentVariable("PATH", oldPath)
        For Each major In saved.Keys.ToList()
            SetCacheFolder(major, saved(major))
        Next
        ' Read-only attributes are reset first because Directory.Delete would otherwise fail on
        ' c.tmp.
        For Each f In Directory.GetFiles(folder)
            File.SetAttributes(f, FileAttributes.Normal)
        Next
        Directory.Delete(folder, True)
    End Sub

    ' Sets or, with Nothing, removes the cache folder value under a major version's key.
    Private Sub SetCacheFolder(major As String, cacheFolder As String)
        Using key = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\" + major + "\Outlook\Security")
            ' Only the first call per major version records the original value, so a second call
            ' in the same test does not overwrite what Dispose restores.
            If Not saved.ContainsKey(major) Then saved(major) = key.GetValue(Value)
            If cacheFolder Is Nothing Then key.DeleteValue(Value, False) Else key.SetValue(Value, cacheFolder)
        End Using
    End Sub

    Private Function ShowForm(outlookVersion As String) As Form
        ' OutlookApplication reads this variable; passing Nothing unsets it, so creating that
        ' object fails as it would without Outlook.
        Environment.SetEnvironmentVariable("OUTLOOK_VERSION", outlookVersion)
        form = New CleanOutlookCache.Form1()
        form.Show()
        Return form
    End Function

    ' Clicks a button and closes each dialog that it opens; returns how many there were.
    Private Function ClickClosingDialogs(button As String) As Integer
        Dim closed As Integer = 0
        ' PerformClick does not return while a modal dialog is open, so the timer ticking every
        ' 100 ms is what closes each dialog in turn.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each d As Form In Application.OpenForms
                                           ' Exit For stops the loop right after Close, since
                                           ' closing a form changes Application.OpenForms during
                                           ' the enumeration; one dialog is closed per tick.
                                           If d IsNot form Then closed += 1 : d.Close() : Exit For
                                       Next
                                   End Sub
            timer.Start()
            CType(form.Controls(button), Button).PerformClick()
        End Using
        Return closed
    End Function

    <Fact>
    Public Sub WithoutOutlook_ShowsNAAndNoPath()
        Dim f = ShowForm(Nothing)
        Assert.Equal("N/A", f.Controls("tb_Version").Text)
        Assert.Equal("", f.Controls("tb_Path").Text)
    End Sub

    ' A cache folder that does not exist yet holds no files.
    <Theory, InlineData("", "3"), InlineData("missing", "0")>
    Public Sub Load_ShowsVersionCacheFolderAndFileCount(subfolder As String, count As String)
        ' With "" Path.Combine returns the folder itself, which holds 3 files; with "missing" the
        ' folder does not exist and 0 is expected.
        Dim cacheFolder = Path.Combine(folder, subfolder)
        SetCacheFolder("16.0", cacheFolder)
        Dim f = ShowForm(Version)
        Assert.Equal(Version, f.Controls("tb_Version").Text)
        Assert.Equal(cacheFolder, f.Controls("tb_Path").Text)
        Assert.Equal(count + " Datei(en) gefunden", f.Controls("lbl_Count").Text)
    End Sub

    <Fact>
    Public Sub CacheLeeren_DeletesEveryFileAndShowsMessage()
        SetCacheFolder("16.0", folder)
        ShowForm(Version)
        Assert.Equal(1, ClickClosingDialogs("btn_Clearcache"))
        Assert.Empty(Directory.GetFiles(folder))
    End Sub

    <Fact>
    Public Sub MajorVersion_PicksTheRegistryKey()
        SetCacheFolder("16.0", folder)
        ' Version "15.0.5603.1000" selects the 15.0 key, whose value is removed, so the path stays
        ' empty and the 16.0 folder keeps its 3 files.
        SetCacheFolder("15.0", Nothing)
        Dim f = ShowForm("15.0.5603.1000")
        Assert.Equal("", f.Controls("tb_Path").Text)
        Assert.Equal(0, ClickClosingDialogs("btn_Clearcache"))
        Assert.Equal(3, Directory.GetFiles(folder).Length)
    End Sub

    <Fact>
    Public Sub FolderButton_OpensCacheFolderInExplorer()
        ' Four levels up from the build output directory is the repository root, whose stubs
        ' folder is put first on PATH.
        Dim stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs"))
        Environment.SetEnvironmentVariable("PATH", stubs + Path.PathSeparator + oldPath)
        SetCacheFolder("16.0", folder)
        CType(ShowForm(Version).Controls("btn_Open"), Button).PerformClick()
        Dim log = Path.Combine(stubs, "explorer.log")
        ' The log is polled up to 50 times at 100 ms, about 5 seconds, before the final assertion
        ' reports failure.
        For i = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllLines(log).Contains(folder) Then Return
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains(folder, File.ReadAllLines(log))
    End Sub
End Class
