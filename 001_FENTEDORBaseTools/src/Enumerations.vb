''' <summary>
''' Summary of Enumerations.
''' </summary>
Public Class Enumerations
    Enum TimerStatus
        Paused = 0
        Running = 1
        Stopped = 2
    End Enum
    Enum TimerModes
        Chronometer = 0
        Countdown = 1
    End Enum

    ''' <summary>
    ''' Powers of two matching the Win32 RegisterHotKey modifier flags, so they combine with Or,
    ''' e.g. Alt Or Ctrl = 3.
    ''' </summary>
    Enum KeyModifier
        None = 0
        Alt = 1
        Ctrl = 2
        Shift = 4
        WinKey = 8
    End Enum

    Enum ChangeTypes
        None
        Modified
        Created
        Deleted
        Renamed
    End Enum

    ''' <summary>
    ''' NoteFound is first and so has value 0, the default of an unassigned PathType.
    ''' </summary>
    Enum PathType
        NoteFound
        Directory
        File
    End Enum

    ''' <summary>
    ''' The values match DevExpress.Utils.Helpers.IconSizeType's, which 003 passes in.
    ''' </summary>
    Enum FileIconSizes
        Small = 0
        Large = 2
        ExtraLarge = 3
        Jumbo = 4
    End Enum
End Class
