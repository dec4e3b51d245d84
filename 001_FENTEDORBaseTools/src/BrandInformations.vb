' Supplies brand-specific text to the rest of the program: an offers link, a site link, sales and
' support emails, a notice and a display name. Each is chosen by comparing
' LicenseCodes.SelectedBrand against four Brands values in turn, and any other brand value falls
' through to an empty string. The offers link and the site link first check the FENTEDOR_SERVER
' environment variable through LocalServer and, when it is set, build from it instead of the
' brand; the email, notice and name methods ignore it. The shared constructor validates the
' license before first use.
Imports System.ComponentModel

<Serializable, LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class BrandInformations

    Shared Sub New()
        LicenseManager.Validate(GetType(BrandInformations))
    End Sub

    ''' <summary>
    ''' For runs and tests on this machine: the FENTEDOR_SERVER environment variable (e.g.
    ''' http://127.0.0.1:8080), when set, takes the maker's server's place in the links below.
    ''' </summary>
    Public Shared Function LocalServer() As String
        ' Returns Nothing when the variable is unset; callers compare the result with an empty
        ' string, and Visual Basic treats Nothing as equal to an empty string there, so an unset
        ' variable and an empty one both count as not set.
        Return Environment.GetEnvironmentVariable("FENTEDOR_SERVER")
    End Function

    Public Function GetOffersLink() As String
        ' The variable is called twice, and its value is joined as written: set to a local host
        ' and port, the result is that value followed directly by /downloads/baseoffers.pdf.
        If LocalServer() <> "" Then Return LocalServer() & "/downloads/baseoffers.pdf"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.ElneRio Then Return "https://www.vendor-a.example/downloads/baseoffers.pdf"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.JalneFen Then Return "https://www.vendor-b.example/downloads/baseoffers.pdf"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.TelvaLin Then Return "https://www.vendor-c.example/downloads/baseoffers.pdf"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.MSTECHGLOBAL Then Return "https://www.vendor-d.example/downloads/baseoffers.pdf"
        Return ""
    End Function

    Public Function GetSaleEmail() As String
        ' Every listed brand gets the same sales address here, so only an unlisted brand changes
        ' the result, to an empty string.
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.ElneRio Then Return "buy@vendor-c.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.JalneFen Then Return "buy@vendor-c.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.TelvaLin Then Return "buy@vendor-c.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.MSTECHGLOBAL Then Return "buy@vendor-c.example"
        Return ""
    End Function
    Public Function GetSupportEmail() As String
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.ElneRio Then Return "support@vendor-a.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.JalneFen Then Return "support@vendor-b.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.TelvaLin Then Return "support@vendor-c.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.MSTECHGLOBAL Then Return "support@vendor-d.example"
        Return ""
    End Function

    Public Function GetLink() As String
        ' Returns the variable exactly as set, with no path added.
        If LocalServer() <> "" Then Return LocalServer()
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.ElneRio Then Return "https://www.vendor-a.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.JalneFen Then Return "https://www.vendor-b.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.TelvaLin Then Return "https://www.vendor-c.example"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.MSTECHGLOBAL Then Return "https://www.vendor-d.example"
        Return ""
    End Function
    ''' <summary>
    ''' Declared without As, so the return type is Object even though each branch returns a string;
    ''' two brands get an empty string and two get a third-party theme attribution.
    ''' </summary>
    Public Function BaseOffers()
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.ElneRio Then Return ""
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.JalneFen Then Return ""
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.TelvaLin Then Return "This product includes color codes derived from Catppuccin theme, which is licensed under MIT License. You can find more information about Catppuccin theme by visiting their official website: https://github.com/catppuccin/catppuccin"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.MSTECHGLOBAL Then Return "This product includes color codes derived from Catppuccin theme, which is licensed under MIT License. You can find more information about Catppuccin theme by visiting their official website: https://github.com/catppuccin/catppuccin"
        Return ""
    End Function

    ''' <summary>
    ''' Display name for the brand, or an empty string for any unlisted brand.
    ''' </summary>
    Public Function GetTheName() As String
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.ElneRio Then Return "Vendor A"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.JalneFen Then Return "Vendor B"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.TelvaLin Then Return "Vendor C"
        If LicenseCodes.SelectedBrand = LicenseCodes.Brands.MSTECHGLOBAL Then Return "Vendor D"
        Return ""
    End Function
End Class
