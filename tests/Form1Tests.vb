' Forms from two threads at once break Mono's Windows Forms driver.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    Implements IDisposable
    Private form As CleanOutlookCache.Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        form?.Dispose()
    End Sub

    <Fact>
    Public Sub WithoutOutlook_ShowsNAAndNoPath()
        form = New CleanOutlookCache.Form1()
        form.Show()
        Assert.Equal("N/A", form.Controls("tb_Version").Text)
        Assert.Equal("", form.Controls("tb_Path").Text)
    End Sub
End Class
