' Holds the resize, output and watermark options and moves them to and from storage as one
' serialized object under the "ResizeOptions" key through Transactions. LoadSettings deserializes
' a stored copy and copies its fields onto the live instance one by one. It fills the move-to
' folder list and the output list with defaults when they come back empty. If loading fails, it
' writes the current values back instead. SaveSettings does nothing until MainWin exists and has
' finished loading, so values pushed into controls during startup are not saved over the stored
' ones.
Imports FENTEDOR.DataBase

''' <summary>
''' Marked serializable so the whole object, including the three watermark option objects it holds,
''' can be passed to Serialization.SerializeObject.
''' </summary>
<Serializable()> Public Class ImageResizeSettings
    ''' <summary>
    ''' Builds the per-user roaming application data folder followed by the assembly's company name
    ''' and product name, giving a path such as AppData\Roaming\&lt;company&gt;\&lt;product&gt;.
    ''' </summary>
    Public Function RetrieveAppDataPath() As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Application.Info.CompanyName, My.Application.Info.ProductName)
    End Function
    ''' <summary>
    ''' Places resize.xml directly inside the folder returned by RetrieveAppDataPath.
    ''' </summary>
    Public Function RetrieveSettingsFilePath() As String
        Return IO.Path.Combine(RetrieveAppDataPath(), "resize.xml")
    End Function

    Public Property CustomWidth As Integer
    Public Property CustomHeight As Integer
    Public Property FixedHeight As Integer
    Public Property FixedWidth As Integer
    Public Property AspectRatio As Boolean
    Public Property Percentage As Integer
    Public Property JpgCompression As Boolean
    Public Property JpgCompressionValue As Integer
    Public Property LvViewMode As DevExpress.XtraGrid.Views.WinExplorer.WinExplorerViewStyle
    Public Property DarkMode As Boolean
    Public Property ResizeMode As Integer
    Public Property IconSize As String = "64 x 64"
    Public Property Filter As Integer
    Public Property FilterValue As Integer
    Public Property ShowOutputPreview As Boolean
    Public Property MoveOriginal As Boolean
    Public Property MoveOriginalList As New List(Of String)
    Public Property DefaultMoveTo As String
    Public Property OverwriteOriginal As Boolean
    Public Property ShellMenu As Boolean
    Public Property NamingFormat As String = "%n%"
    Public Property DefaultFormat As String = "*get original format*"
    Public Property Outputs As New List(Of String)
    Public Property ExitWhenFinished As Boolean
    Public Property WatermarkTextOptions As New WatermarkText
    Public Property WatermarkImageOptions As New WatermarkImage
    Public Property WatermarkGridOptions As New WatermarkGrid

    Public Sub SaveSettings()
        ' Startup may set control values that raise change handlers calling this method; skipping
        ' the save while loading keeps those half-applied values out of storage.
        If MainWin Is Nothing OrElse MainWin._IsLoading Then
            Exit Sub
        End If
        Transactions.SaveOptions("ResizeOptions", Serialization.SerializeObject(Me))
    End Sub
    Public Sub LoadSettings()
        ' When this check fails, the constructor defaults set on the properties stay in place.
        If MySoftware.IsV23 = False Then
            Exit Sub
        End If
        Try
            Dim deserialized As ImageResizeSettings = Serialization.DeserializeObject(Transactions.GetOptions("ResizeOptions"), Me)
            With deserialized
                Me.AspectRatio = .AspectRatio
                Me.CustomHeight = .CustomHeight
                Me.CustomWidth = .CustomWidth
                Me.DarkMode = .DarkMode
                Me.JpgCompression = .JpgCompression
                Me.JpgCompressionValue = .JpgCompressionValue
                Me.LvViewMode = .LvViewMode
                Me.Percentage = .Percentage
                Me.WatermarkGridOptions = .WatermarkGridOptions
                Me.WatermarkImageOptions = .WatermarkImageOptions
                Me.WatermarkTextOptions = .WatermarkTextOptions
                Me.ResizeMode = .ResizeMode
                Me.IconSize = .IconSize
                Me.Filter = .Filter
                Me.FilterValue = .FilterValue
                Me.ShowOutputPreview = .ShowOutputPreview
                Me.FixedHeight = .FixedHeight
                Me.FixedWidth = .FixedWidth
                Me.MoveOriginal = .MoveOriginal
                ' The list object itself is shared, so the defaults added to .MoveOriginalList
                ' just below also appear in Me.MoveOriginalList.
                Me.MoveOriginalList = .MoveOriginalList
                Me.DefaultMoveTo = .DefaultMoveTo
                Me.OverwriteOriginal = .OverwriteOriginal
                ' Three labelled entries all point at FOLDER_TO_MOVE_ORIGINALS, so a first run
                ' still has choices to offer.
                If .MoveOriginalList.Count = 0 Then
                    .MoveOriginalList.Add("DEFAULT PHOTOS: " & FOLDER_TO_MOVE_ORIGINALS)
                    .MoveOriginalList.Add("DEFAULT MUSIC: " & FOLDER_TO_MOVE_ORIGINALS)
                    .MoveOriginalList.Add("DEFAULT VIDEO: " & FOLDER_TO_MOVE_ORIGINALS)
                End If
                ' DefaultMoveTo without a dot is Me.DefaultMoveTo even inside the With block; VB
                ' treats Nothing as equal to "", so an unset value also falls back, here to the
                ' first list entry, "DEFAULT PHOTOS: ...", when the list was just filled.
                If DefaultMoveTo = "" Then
                    DefaultMoveTo = MoveOriginalList(0)
                End If
                Me.ShellMenu = .ShellMenu
                Me.ExitWhenFinished = .ExitWhenFinished
                ' This is the same shared list, so the four default folders reach Me.Outputs
                ' through it.
                Me.Outputs = .Outputs
                Me.DefaultFormat = .DefaultFormat
                Me.NamingFormat = .NamingFormat
                If .Outputs.Count = 0 Then
                    .Outputs.Add(Str_Text_SameFolder)
                    .Outputs.Add(Str_Text_Documents)
                    .Outputs.Add(Str_Text_Images)
                    .Outputs.Add(Str_Text_Desktop)
                End If
            End With
        Catch ex As Exception
            ' Fields copied before the exception keep their loaded values; the rest keep their
            ' defaults, and that mix is what gets written back, provided SaveSettings' own guard
            ' lets it through.
            SaveSettings()
        End Try
    End Sub

End Class

''' <summary>
''' Colours are kept as strings and the font style and alignment as plain integers holding enum
''' values, so the object serializes without drawing types; the default alignment Center is stored
''' as 4.
''' </summary>
<Serializable()> Public Class WatermarkText
    Public Property Enabled As Boolean = False
    Public Property Text As String = ""
    Public Property Font As String = FONTNAME_WATERMARK
    Public Property FontStyle As Integer = WatermarkTextFontStyle.Regular
    Public Property FontSize As Integer = 16
    Public Property FontColor As String = MakeDirectory.DEFAULT_COLOR
    Public Property FontOpacity As Integer = 100
    Public Property Alignment As Integer = Watermark_Alignment.Center
    Public Property TextBackColorEnabled As Boolean = False
    Public Property TextBackColor As String = MakeDirectory.DEFAULT_COLOR
    Public Property TextBackColorOpacity As Integer = 50
    ''' <summary>
    ''' One value sets all four sides of the padding to 3.
    ''' </summary>
    Public Property PaddingText As Padding = New Padding(3)

    ' Font style codes as DrawTextWatermark reads them (0 regular ... 5).
    Public Enum WatermarkTextFontStyle
        Regular
        Bold
        Italic
        Underline
        BoldItalic
        BoldUnderline
    End Enum

    ' Alignment indexes in the order of the alignment lists of the watermark editors.
    Public Enum Watermark_Alignment
        TopLeft
        TopCenter
        TopRight
        CenterLeft
        Center
        CenterRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum
End Class
''' <summary>
''' This class has its own alignment enum in the same order, so an Alignment of 4 means Center here
''' as well.
''' </summary>
<Serializable()> Public Class WatermarkImage
    Public Property Enabled As Boolean = False
    Public Property ImagePath As String = ""
    Public Property Alignment As Integer = Watermark_Alignment.Center
    Public Property Opacity As Integer = 75
    Public Property Width As Integer = 250
    Public Property Height As Integer = 250
    ''' <summary>
    ''' With AspectRatio on, the 250 by 250 box presumably limits the watermark image rather than
    ''' stretching it, though the drawing code is not part of this type.
    ''' </summary>
    Public Property AspectRatio As Boolean = True

    ' Alignment indexes in the order of the alignment lists of the watermark editors.
    Public Enum Watermark_Alignment
        TopLeft
        TopCenter
        TopRight
        CenterLeft
        Center
        CenterRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum
End Class
''' <summary>
''' Grid overlay options; like the other watermark classes, its colour is a string defaulting to
''' DEFAULT_COLOR.
''' </summary>
<Serializable()> Public Class WatermarkGrid
    Public Property Enabled As Boolean = False
    Public Property RotatedGrid As Boolean = False
    Public Property GridColor As String = MakeDirectory.DEFAULT_COLOR
    Public Property GridOpacity As Integer = 75
    Public Property Thickness As Integer = 2
    Public Property CellWidth As Integer = 20
End Class
