' Stand-in for Microsoft.VisualBasic's TimeString and Today, whose setters throw
' PlatformNotSupportedException under Mono. The time that is set is kept inside the program as a
' distance to the machine's clock, which is never changed, and comes back when read.
Module Systemzeit
    Private abstand As TimeSpan = TimeSpan.Zero

    Public Property TimeString() As String
        Get
            Return DateAndTime.Now.Add(abstand).ToString("HH:mm:ss")
        End Get
        Set(ByVal value As String)
            abstand += Date.Parse(value).TimeOfDay - DateAndTime.Now.Add(abstand).TimeOfDay
        End Set
    End Property

    Public Property Today() As Date
        Get
            Return DateAndTime.Now.Add(abstand).Date
        End Get
        Set(ByVal value As Date)
            abstand += value.Date - DateAndTime.Now.Add(abstand).Date
        End Set
    End Property
End Module
