' Maps a single ViewModes setting to the three values a list view needs: the WinForms view style,
' a square icon size, and a 4-pixel-wide size whose height matches that icon size. All three
' functions branch on the same cases, so a caller can pass one mode to each and get consistent
' results. The module constructor runs a license check once, before any function here can be used.
Imports System.Drawing
Imports System.ComponentModel
Imports Licensing

<LicenseProvider(GetType(ActivationLicenseProvider))> Public Module Enums
    Public Enum ViewModes
        Details
        List
        Tile
        Small
        Medium
        Normal
        Large
        XLarge
        XXLarge
        XXXLarge
    End Enum

    ''' <summary>
    ''' Runs once before the module's first use; if LicenseManager.Validate throws, none of the
    ''' functions can be called.
    ''' </summary>
    Sub New()
        LicenseManager.Validate(GetType(Enums))
    End Sub

    ''' <summary>
    ''' Only Details, List and Tile get their own view style. Every other mode, and any out-of-range
    ''' value through Case Else, falls back to LargeIcon, so the icon modes differ only in the sizes
    ''' the other two functions return.
    ''' </summary>
    Public Function ViewModeToListViewMode(ByVal view As ViewModes) As System.Windows.Forms.View

        Select Case view

            ' Large (32x32)
            Case ViewModes.Normal
                Return System.Windows.Forms.View.LargeIcon

            ' Small  (16x16)
            Case ViewModes.Small
                Return System.Windows.Forms.View.LargeIcon

            ' Tile (48x48)
            Case ViewModes.Tile
                Return System.Windows.Forms.View.Tile

            ' XLarge (64x64)
            Case ViewModes.XLarge
                Return System.Windows.Forms.View.LargeIcon

            ' XXLarge (128x128)
            Case ViewModes.XXLarge
                Return System.Windows.Forms.View.LargeIcon

            ' XXXLarge
            Case ViewModes.XXXLarge
                Return System.Windows.Forms.View.LargeIcon

            ' Details
            Case ViewModes.Details
                Return System.Windows.Forms.View.Details

            ' Large
            Case ViewModes.Large
                Return System.Windows.Forms.View.LargeIcon

            ' List
            Case ViewModes.List
                Return System.Windows.Forms.View.List

            ' Medium
            Case ViewModes.Medium
                Return System.Windows.Forms.View.LargeIcon

            ' Default
            Case Else
                Return System.Windows.Forms.View.LargeIcon

        End Select

    End Function

    ''' <summary>
    ''' Returns square sizes that grow with the mode name. Details, List and Small share 16x16,
    ''' Medium is 24, Normal is 32, Tile and Large share 48, and each larger step doubles the
    ''' previous one up to 256.
    ''' </summary>
    Public Function ViewModeToIconSize(ByVal view As ViewModes) As System.Drawing.Size

        Select Case view

            ' Large (32x32)
            Case ViewModes.Normal
                Return New System.Drawing.Size(32, 32)

            ' Small  (16x16)
            Case ViewModes.Small
                Return New System.Drawing.Size(16, 16)

            ' Tile (48x48)
            Case ViewModes.Tile
                Return New System.Drawing.Size(48, 48)

            ' XLarge (64x64)
            Case ViewModes.XLarge
                Return New System.Drawing.Size(64, 64)

            ' XXLarge (128x128)
            Case ViewModes.XXLarge
                Return New System.Drawing.Size(128, 128)

            ' XXXLarge
            Case ViewModes.XXXLarge
                ' XXXLarge doubles XXLarge to 256x256, the largest size any mode produces.
                Return New System.Drawing.Size(256, 256)

            ' Details
            Case ViewModes.Details
                Return New System.Drawing.Size(16, 16)

            ' Large
            Case ViewModes.Large
                Return New System.Drawing.Size(48, 48)

            ' List
            Case ViewModes.List
                Return New System.Drawing.Size(16, 16)

            ' Medium
            Case ViewModes.Medium
                ' Medium sits between Small (16) and Normal (32).
                Return New System.Drawing.Size(24, 24)

            ' Default
            Case Else
                ' An undefined enum value gets the same 48x48 size as Large and Tile.
                Return New System.Drawing.Size(48, 48)

        End Select

    End Function

    ''' <summary>
    ''' The width is always 4. The height equals ViewModeToIconSize for the same mode; for example,
    ''' XLarge gives (4, 64) against a 64x64 icon. Change both functions together to keep them in
    ''' step.
    ''' </summary>
    Public Function ViewModeToSelectIconSize(ByVal view As ViewModes) As System.Drawing.Size

        Select Case view

            ' Large (32x32)
            Case ViewModes.Normal
                Return New System.Drawing.Size(4, 32)

            ' Small  (16x16)
            Case ViewModes.Small
                Return New System.Drawing.Size(4, 16)

            ' Tile (48x48)
            Case ViewModes.Tile
                Return New System.Drawing.Size(4, 48)

            ' XLarge (64x64)
            Case ViewModes.XLarge
                Return New System.Drawing.Size(4, 64)

            ' XXLarge (128x128)
            Case ViewModes.XXLarge
                Return New System.Drawing.Size(4, 128)

            ' XXXLarge
            Case ViewModes.XXXLarge
                Return New System.Drawing.Size(4, 256)

            ' Details
            Case ViewModes.Details
                Return New System.Drawing.Size(4, 16)

            ' Large
            Case ViewModes.Large
                Return New System.Drawing.Size(4, 48)

            ' List
            Case ViewModes.List
                Return New System.Drawing.Size(4, 16)

            ' Medium
            Case ViewModes.Medium
                Return New System.Drawing.Size(4, 24)

            ' Default
            Case Else
                ' Mirrors the 48-pixel default of ViewModeToIconSize.
                Return New System.Drawing.Size(4, 48)

        End Select

    End Function


End Module
