' The shared TimeSpan format of the timers.
Namespace API

    Public NotInheritable Class Formating
        Public Const TimeFormat As String = "hh\:mm\:ss"
    End Class

End Namespace
