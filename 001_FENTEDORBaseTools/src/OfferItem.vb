Imports System.ComponentModel
Imports System.ComponentModel.LicenseProviderAttribute

''' <summary>
''' The shared constructor runs LicenseManager.Validate once, before the type is first used; if the
''' license provider rejects it, every later use of OfferItem fails with a
''' TypeInitializationException.
''' </summary>
<Serializable()>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class OfferItem
#Region "Declarations"
    ''' <summary>
    ''' Text fields start as empty strings, so DrawString skips any of them that are never set
    ''' instead of drawing blank text.
    ''' </summary>
    Private _Software As String = ""
    Private _Version As String = ""
    Private _OfferType As OfferTypes = OfferTypes.LifeTimeUpdate
    ''' <summary>
    ''' The default of 1 matches the "1 compute" banner that ToImage draws for any count of 1 or
    ''' less.
    ''' </summary>
    Private _NumberOfPCs As Integer = 1
    Private _ExtraDetails As String = ""
    Private _ExpiryDate As String = ""
    ''' <summary>
    ''' Only a value above zero switches ToImage to the three-block discount layout; zero or a
    ''' negative value gives the single "Update Price" block.
    ''' </summary>
    Private _Discount As Integer = 0
    Private _NormalPrice As Double = 0
    Private _OfferPrice As Double = 0
    Private _Link As String = ""
#End Region
#Region "Constructor"
    Shared Sub New()
        LicenseManager.Validate(GetType(OfferItem))
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Properties"
    Public Property Software() As String
        Get
            Return _Software
        End Get
        Set(ByVal value As String)
            _Software = value
        End Set
    End Property
    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal value As String)
            _Version = value
        End Set
    End Property
    Public Property OfferType() As OfferTypes
        Get
            Return _OfferType
        End Get
        Set(ByVal value As OfferTypes)
            _OfferType = value
        End Set
    End Property
    Public Property NumberOfPCs() As Integer
        Get
            Return _NumberOfPCs
        End Get
        Set(ByVal value As Integer)
            _NumberOfPCs = value
        End Set
    End Property
    Public Property ExtraDetails() As String
        Get
            Return _ExtraDetails
        End Get
        Set(ByVal value As String)
            _ExtraDetails = value
        End Set
    End Property
    Public Property ExpiryDate() As String
        Get
            Return _ExpiryDate
        End Get
        Set(ByVal value As String)
            _ExpiryDate = value
        End Set
    End Property
    Public Property Discount() As Integer
        Get
            Return _Discount
        End Get
        Set(ByVal value As Integer)
            _Discount = value
        End Set
    End Property
    Public Property NormalPrice() As Double
        Get
            Return _NormalPrice
        End Get
        Set(ByVal value As Double)
            _NormalPrice = value
        End Set
    End Property
    Public Property OfferPrice() As Double
        Get
            Return _OfferPrice
        End Get
        Set(ByVal value As Double)
            _OfferPrice = value
        End Set
    End Property
    Public Property Link() As String
        Get
            Return _Link
        End Get
        Set(ByVal value As String)
            _Link = value
        End Set
    End Property
#End Region
#Region "Public Functions"
    ''' <summary>
    ''' Draws the offer as a card onto a new bitmap that the caller owns and must dispose. A width
    ''' of 0 returns Nothing, but a zero or negative height, or a negative width, is passed to the
    ''' Bitmap constructor, which throws. All positions are fixed pixel offsets: the right column
    ''' runs from y=3 to y=85, so heights below about 90 cut it off.
    ''' </summary>
    Public Function ToImage(ByVal width As Integer, ByVal height As Integer, ByVal forecolor As Color, ByVal bandColor As Color) As Image
        If width = 0 Then Return Nothing
        Dim bmp As New Bitmap(width, height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        ' The background is inset 2 px from the top-left edges and ends 8 px short of the right
        ' edge and 4 px short of the bottom edge.
        Dim rectF1 As Rectangle = New Rectangle(2, 2, width - 10, height - 6)
        Dim rectF2 As Rectangle = New Rectangle(20, 20, width - 40, height - 40)
        Dim LayoutFormat As New StringFormat()
        LayoutFormat.LineAlignment = StringAlignment.Center

        With g
            .InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            FillRect(g, Color.FromArgb(225, 225, 225), rectF1)

            Dim StColor As Color = Color.FromArgb(69, 69, 69)
            Dim ExpColor As Color = Color.FromArgb(239, 64, 66)
            Dim UpColor As Color = Color.FromArgb(88, 144, 219)

            Dim STFont As New Font("Segoe UI", 10, FontStyle.Bold)
            Dim ExtFont As New Font("Segoe UI", 8, FontStyle.Regular)
            Dim VerFont As New Font("Segoe UI", 8.25, FontStyle.Regular)
            Dim ParFont As New Font("Segoe UI", 14.9, FontStyle.Bold)
            Dim UpFont As New Font("Segoe UI", 10.25, FontStyle.Bold)
            Dim NorFont As New Font("Segoe UI", 10.25, FontStyle.Bold)
            Dim OffFont As New Font("Segoe UI", 10.25, FontStyle.Bold)
            Dim UpdFont As New Font("Segoe UI", 10.25, FontStyle.Bold)

            Dim ss As SizeF = .MeasureString(Me.Software & " " & Me.Version, STFont, width - 80, LayoutFormat)

            ' The title is 80 px narrower than the image so that it stops before the 65 px price
            ' column.
            Dim STTitleBounds As New Rectangle(22, 10, width - 80, 19)
            ' The PC-count banner sits just left of the price column. For width 300, the type
            ' strip covers x 22–177, the banner covers 185–221 and the price column covers
            ' 226–291.
            Dim STTitleBanner As New Rectangle(bmp.Width - 115, 30, 36, 14)
            Dim STTitleExtra As New Rectangle(22, 30, bmp.Width - 145, 14)
            Dim STTitle As New Rectangle(22, 30, 150, 14)
            Dim STExtra As New Rectangle(22, 52, 200, 14)
            Dim STExpiry As New Rectangle(22, 67, 200, 14)

            ' The price column starts 74 px from the right edge and is 65 px wide, so it ends 9 px
            ' from the edge.
            Dim RightBound As New Rectangle(width - 74, 3, 65, height - 8)
            Dim ParcentageBound As New Rectangle(bmp.Width - 74, 3, 65, 43)
            Dim NormalPriceBound As New Rectangle(bmp.Width - 74, 46, 65, 17)
            Dim OfferPriceBound As New Rectangle(bmp.Width - 74, 63, 65, 22)
            Dim ParcentageValueBound As New Rectangle(bmp.Width - 45, 12, 30, 12)
            Dim ParcentageTextBound As New Rectangle(bmp.Width - 75, 22, 65, 22)
            Dim NormalPriceTextBound As New Rectangle(bmp.Width - 75, 43, 65, 22)
            Dim OfferPriceTextBound As New Rectangle(bmp.Width - 75, 63, 65, 19)
            Dim NoDiscountTextBound As New Rectangle(bmp.Width - 75, 12, 65, 45)
            Dim UpdateTextBound As New Rectangle(bmp.Width - 75, 50, 65, 22)
            ' A 15 px vertical band in bandColor marks the card's left edge.
            Dim LeftBound As New Rectangle(2, 2, 15, height - 6)
            FillRect(g, bandColor, LeftBound)

            DrawString(g, Software & " " & Version, STFont, STTitleBounds, StColor, StringAlignment.Near)
            FillRect(g, Color.FromArgb(157, 203, 231), STTitleExtra)
            ' Only the three enum values draw a label; any other integer cast to OfferTypes leaves
            ' the strip empty.
            Select Case OfferType
                Case OfferTypes.FreeUpgradeToNextVersion
                    DrawString(g, "Free Upgrade", ExtFont, STTitle, Color.FromArgb(38, 54, 87), StringAlignment.Near)
                Case OfferTypes.LifeTimeUpdate
                    DrawString(g, "Lifetime Update", ExtFont, STTitle, Color.FromArgb(38, 54, 87), StringAlignment.Near)
                Case OfferTypes.LifeTimeUpgrade
                    DrawString(g, "Lifetime Upgrade", ExtFont, STTitle, Color.FromArgb(38, 54, 87), StringAlignment.Near)
            End Select

            FillRect(g, UpColor, STTitleBanner)
            ' IIf evaluates both branches and returns Object, and DrawString's String parameter
            ' converts it. A count of 3 gives "3 compute".
            DrawString(g, IIf(NumberOfPCs > 1, NumberOfPCs & " compute", "1 compute"), ExtFont, STTitleBanner, Color.White, StringAlignment.Center)
            DrawString(g, ExtraDetails, ExtFont, STExtra, StColor, StringAlignment.Near)
            DrawString(g, ExpiryDate, ExtFont, STExpiry, ExpColor, StringAlignment.Near)
            ' With a discount, the column is split into stacked blocks of 43, 17 and 22 px:
            ' percentage, crossed-out normal price and offer price. Without one, a single block
            ' fills the column.
            If Discount > 0 Then
                FillRect(g, Color.FromArgb(204, 75, 53), ParcentageBound)
                FillRect(g, Color.FromArgb(237, 183, 95), NormalPriceBound)
                FillRect(g, Color.FromArgb(109, 161, 208), OfferPriceBound)
                DrawString(g, "Discount", VerFont, ParcentageValueBound, Color.White, StringAlignment.Far)
                DrawString(g, Discount & "%", ParFont, ParcentageTextBound, Color.White, StringAlignment.Center)
                ' The Double becomes text through VB's implicit conversion in the current culture,
                ' with no currency symbol or fixed decimals, so 49.5 is drawn as "49.5".
                DrawString(g, NormalPrice, NorFont, NormalPriceTextBound, Color.White, StringAlignment.Center)
                Using LinePen As New Pen(ExpColor, 1.5F)
                    ' The red diagonal runs from (width-70, 60) up to (width-16, 47), crossing the
                    ' normal price to show that it has been replaced.
                    .DrawLine(LinePen, bmp.Width - 70, 60, bmp.Width - 16, 47)
                End Using
                DrawString(g, OfferPrice, OffFont, OfferPriceTextBound, Color.White, StringAlignment.Center)
            Else
                FillRect(g, Color.FromArgb(109, 161, 208), RightBound)
                ' Concatenation turns the price into text, so a NormalPrice of 49.5 gives "Update
                ' Price 49.5".
                DrawString(g, "Update Price " & NormalPrice, UpdFont, RightBound, Color.White, StringAlignment.Center)
            End If
            ' Every font is created on each call, so all eight are disposed here once drawing is
            ' done.
            For Each fnt As Font In New Font() {STFont, ExtFont, VerFont, ParFont, UpFont, NorFont, OffFont, UpdFont}
                fnt.Dispose()
            Next
        End With
        ' The Graphics is released before the bitmap is returned. The bitmap itself is left alive
        ' for the caller.
        LayoutFormat.Dispose()
        g.Dispose()
        Return bmp
    End Function
#End Region
#Region "Private Functions"
    ''' <summary>
    ''' Draws text vertically centred in r, with a as the horizontal alignment. In VB, comparing
    ''' Nothing to "" is True, so both null and empty text are skipped. The quality settings are
    ''' applied again on each call, so the helper does not depend on how the caller set up the
    ''' Graphics.
    ''' </summary>
    Private Sub DrawString(ByVal e As Graphics, ByVal s As String, ByVal f As Font, ByVal r As Rectangle, ByVal c As Color, ByVal a As StringAlignment)
        If s = "" Then Exit Sub
        With e
            Dim LayoutFormat As New StringFormat()
            LayoutFormat.LineAlignment = StringAlignment.Center
            LayoutFormat.Alignment = a
            .InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            Using TextBrush As New SolidBrush(c)
                .DrawString(s, f, TextBrush, r, LayoutFormat)
            End Using
            LayoutFormat.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills r with a solid colour and disposes the brush right after.
    ''' </summary>
    Private Sub FillRect(ByVal e As Graphics, ByVal c As Color, ByVal r As Rectangle)
        Using FillBrush As New SolidBrush(c)
            e.FillRectangle(FillBrush, r)
        End Using
    End Sub

#End Region
#Region "Enumerators"
    ''' <summary>
    ''' The explicit values fix each member's integer meaning, so casts and stored numbers keep
    ''' mapping to the same offer type.
    ''' </summary>
    Public Enum OfferTypes
        LifeTimeUpdate = 0
        LifeTimeUpgrade = 1
        FreeUpgradeToNextVersion = 2
    End Enum
#End Region
End Class
