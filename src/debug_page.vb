''' <summary>
''' Debug window shown with F12: the frames sent and received, the encoding steps of the
''' resolution and the cycle time of the timers.
''' </summary>
Public Class debug_page

End Class
