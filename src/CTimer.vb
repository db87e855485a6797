' Timer class to compute elapsed time
Public Class CTimer
    Private mdtStart As DateTime
    Private mtsEnd As TimeSpan

    Public Sub Start()
        mdtStart = DateTime.Now
    End Sub

    Public Sub [Stop]()
        mtsEnd = DateTime.Now.Subtract(mdtStart)
    End Sub

    ''' <summary>
    ''' Reads the span saved by Stop, so call Start then Stop first; before any Stop it returns 0.
    ''' </summary>
    Public ReadOnly Property Milliseconds() As Long
        Get
            Return CLng(mtsEnd.TotalMilliseconds)
        End Get
    End Property

End Class
