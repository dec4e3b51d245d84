' Holds the image resizer's user options and three watermark option groups, and stores them as one
' serialized record under the "Settings" key of the DataBase options store. SaveSettings
' serializes the whole instance. LoadSettings reads that record back, copies each field onto the
' current instance and fills missing or empty list fields with defaults. Loading changes Me in
' place rather than returning a new object. The watermark classes supply their own defaults
' through property initializers.
Namespace FENTEDOR.ImageResize
<Serializable>
Public Class ImageResizeSettings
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
    Public Property IconSize As String
    Public Property Filter As Integer
    Public Property FilterValue As Integer
    Public Property ShowOutputPreview As Boolean
    Public Property MoveOriginal As Boolean
    Public Property MoveOriginalList As List(Of String)
    Public Property DefaultMoveTo As String
    Public Property OverwriteOriginal As Boolean
    Public Property ShellMenu As Boolean
    Public Property NamingFormat As String
    Public Property DefaultFormat As String
    Public Property Outputs As List(Of String)
    Public Property ExitWhenFinished As Boolean

    Public Property WatermarkTextOptions As WatermarkText
    Public Property WatermarkImageOptions As WatermarkImage
    Public Property WatermarkGridOptions As WatermarkGrid

    ''' <summary>
    ''' Retrieve the Application data Path
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetrieveAppDataPath() As String
        ' Joins the roaming application data folder with the assembly's company and product names,
        ' so each product gets its own subfolder.
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Global.My.Application.Info.CompanyName, Global.My.Application.Info.ProductName)
    End Function

    ''' <summary>
    ''' Retrieve the settings file path
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetrieveSettingsFilePath() As String
        ' Points to Settings.xml inside that folder; SaveSettings and LoadSettings below go
        ' through the options store instead of this file.
        Return IO.Path.Combine(RetrieveAppDataPath(), "Settings.xml")
    End Function

    Public Sub SaveSettings()
        ' Stores the whole instance, watermark groups included, as one string under the "Settings"
        ' key that LoadSettings reads back.
        DataBase.Transactions.SaveOptions("Settings", CStr(DataBase.Serialization.SerializeObject(Me)))
    End Sub

    Public Sub LoadSettings()
        ' When settings are disabled, nothing is read and every property keeps its current value.
        If Not GlobalReferences.DisableSettings Then
            ' Any failure in reading, deserializing or copying ends in SaveSettings. A missing list
            ' is read as an empty one. SaveSettings then overwrites the stored record with
            ' whatever Me holds at that point, which may mix copied and earlier values.
            Try
                Dim settings As ImageResizeSettings = DataBase.Serialization.DeserializeObject(DataBase.Transactions.GetOptions("Settings"), Me)
                With settings
                    Me.AspectRatio = .AspectRatio
                    Me.CustomHeight = .CustomHeight
                    Me.CustomWidth = .CustomWidth
                    Me.DarkMode = .DarkMode
                    Me.JpgCompression = .JpgCompression
                    Me.JpgCompressionValue = .JpgCompressionValue
                    Me.LvViewMode = .LvViewMode
                    Me.Percentage = .Percentage
                    ' The watermark groups are reference types, so Me takes the deserialized
                    ' objects themselves rather than copies.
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
                    If .MoveOriginalList Is Nothing Then .MoveOriginalList = New List(Of String)
                    ' Me and settings now share one list object, so the defaults added to
                    ' settings.MoveOriginalList below also appear in Me.MoveOriginalList.
                    Me.MoveOriginalList = .MoveOriginalList
                    Me.DefaultMoveTo = .DefaultMoveTo
                    Me.OverwriteOriginal = .OverwriteOriginal

                    ' Example: a record with no folders yields three entries, so an empty
                    ' DefaultMoveTo then becomes "My Documents".
                    If settings.MoveOriginalList.Count = 0 Then
                        settings.MoveOriginalList.Add("My Documents")
                        settings.MoveOriginalList.Add("Pictures")
                        settings.MoveOriginalList.Add("Downloads")
                    End If

                    ' In VB a Nothing string compares equal to "", so a missing value also takes
                    ' the first list entry.
                    If Me.DefaultMoveTo = "" Then
                        Me.DefaultMoveTo = Me.MoveOriginalList(0)
                    End If

                    Me.ShellMenu = .ShellMenu
                    Me.ExitWhenFinished = .ExitWhenFinished

                    If .Outputs Is Nothing Then .Outputs = New List(Of String)
                    ' The list is shared again, so the formats added to settings.Outputs below
                    ' land in Me.Outputs.
                    Me.Outputs = .Outputs
                    Me.DefaultFormat = .DefaultFormat
                    Me.NamingFormat = .NamingFormat

                    ' An empty or missing format list becomes four entries, with "Same as
                    ' Original" first.
                    If settings.Outputs.Count = 0 Then
                        settings.Outputs.Add("Same as Original")
                        settings.Outputs.Add("Jpg")
                        settings.Outputs.Add("Png")
                        settings.Outputs.Add("Bmp")
                    End If

                End With
            Catch ex As Exception
                SaveSettings()
            End Try

        End If
    End Sub

End Class

<Serializable>
Public Class WatermarkText
    ''' <summary>
    ''' A new instance starts as a disabled watermark with white 16-point Arial text at opacity 100.
    ''' </summary>
    Public Property Enabled As Boolean = False
    Public Property Text As String = ""
    Public Property Font As String = "Arial"
    Public Property FontStyle As Integer = 0
    Public Property FontSize As Integer = 16
    Public Property FontColor As String = "#FFFFFF"
    Public Property FontOpacity As Integer = 100
    Public Property Alignment As Integer = 4
    Public Property TextBackColorEnabled As Boolean = False
    Public Property TextBackColor As String = "#FFFFFF"
    Public Property TextBackColorOpacity As Integer = 50
    ''' <summary>
    ''' A single value sets all four sides of the padding to 3.
    ''' </summary>
    Public Property PaddingText As New Padding(3)
End Class

<Serializable>
Public Class WatermarkImage
    ''' <summary>
    ''' A new instance starts disabled, with no image path and a 250 by 250 size at opacity 75,
    ''' keeping the aspect ratio.
    ''' </summary>
    Public Property Enabled As Boolean = False
    Public Property ImagePath As String = ""
    Public Property Alignment As Integer = 4
    Public Property Opacity As Integer = 75
    Public Property Width As Integer = 250
    Public Property Height As Integer = 250
    Public Property AspectRatio As Boolean = True
End Class

<Serializable>
Public Class WatermarkGrid
    ''' <summary>
    ''' A new instance starts as a disabled, unrotated white grid of thickness 2, with cells 20 wide
    ''' at opacity 75.
    ''' </summary>
    Public Property Enabled As Boolean = False
    Public Property RotatedGrid As Boolean = False
    Public Property GridColor As String = "#FFFFFF"
    Public Property GridOpacity As Integer = 75
    Public Property Thickness As Integer = 2
    Public Property CellWidth As Integer = 20
End Class

End Namespace
