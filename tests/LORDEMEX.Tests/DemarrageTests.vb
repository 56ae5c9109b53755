''' <summary>
''' Checks startup with nothing plugged in: the window shows, one whole detection pass runs, and
''' afterwards no module or encoder is found and programming and reading stay disabled.
''' </summary>
<Collection("Programme")>
Public Class DemarrageTests

    Private ReadOnly p As Programme

    Public Sub New(ByVal programme As Programme)
        p = programme
    End Sub

    <Fact>
    Public Sub Starts_and_without_USB_interface_finds_no_encoder()
        Assert.True(p.Sur(Function(f) f.Visible))
        ' One whole detection pass: the detection thread takes the request, then reports it done.
        Assert.True(p.Attendre(Function(f) Not f.thread_tache_DETECTION_done, 10))
        Assert.True(p.Attendre(Function(f) f.thread_tache_DETECTION_done, 10))
        ' The flags are read only after the pass ends, so they come from a finished scan.
        p.Sur(Sub(f)
                  Assert.False(f.detection_module_ok)
                  Assert.False(f.detection_codeur_ok)
                  Assert.Equal("", f.module_port)
                  Assert.False(f.programmation.Enabled)
                  Assert.False(f.lecture.Enabled)
              End Sub)
    End Sub

End Class
