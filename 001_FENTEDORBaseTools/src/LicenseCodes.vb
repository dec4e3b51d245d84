' Keeps one shared set of licensing and branding settings for the whole application, and builds
' display and update-check text from them. Callers assign the software name, version, icon, logo
' and edition here, and later calls read the same module-level state. GetTheSoftwareName combines
' SoftwareName with CurrentSoftwareEdition, and GetKeyPhrase and GetDelimeter give the edition
' text and the record separator used for an update check. Fixed error text and the enums for
' activation results, brands, icon sources, license types and editions sit alongside.
Imports System.Drawing

Public Module LicenseCodes

#Region "Variables"
	Public RequestDetails As New ActivationDetails
	Public IsActivationWindowOpen As Boolean = False

	Public Brand As New BrandInformations()
	Public SelectedBrand As Brands = Brands.MSTECHGLOBAL

	Public AppMainForm As System.Windows.Forms.Form

	Public CopyRightFrom As Integer = 2014
	''' <summary>
	''' Now.Year is read once, when the module's fields are first initialised, so it stays the same
	''' for the rest of the process even if the year changes while the application runs.
	''' </summary>
	Public CopyRightTo As Integer = Now.Year

	Public LicenseExtension As String = ""

	Private SoftwareIconVariable As Icon = Nothing

	Public Property SoftwareIcon() As Icon
		Get
			Return SoftwareIconVariable
		End Get
		Set(ByVal value As Icon)
			SoftwareIconVariable = value
		End Set
	End Property

	Private SoftwareLogoVariable As Image = Nothing

	Public Property SoftwareLogo() As Image
		Get
			Return SoftwareLogoVariable
		End Get
		Set(ByVal value As Image)
			SoftwareLogoVariable = value
		End Set
	End Property

	''' <summary>
	''' Empty by default, so GetTheSoftwareName returns "" for editions whose word is cut, and "Pro"
	''' for Pro_Plus, until a name is assigned.
	''' </summary>
	Private SoftwareNameVariable As String = ""

	Public Property SoftwareName() As String
		Get
			Return SoftwareNameVariable
		End Get
		Set(ByVal value As String)
			SoftwareNameVariable = value
		End Set
	End Property

	Private SoftwareVersionVariable As String = ""

	Public Property SoftwareVersion() As String
		Get
			Return SoftwareVersionVariable
		End Get
		Set(ByVal value As String)
			SoftwareVersionVariable = value
		End Set
	End Property

	Private ShareErrorsVariable As Boolean = False

	Public Property ShareErrors() As Boolean
		Get
			Return ShareErrorsVariable
		End Get
		Set(ByVal value As Boolean)
			ShareErrorsVariable = value
		End Set
	End Property

	''' <summary>
	''' Starts at None, so GetTheSoftwareName gives just the trimmed SoftwareName until an edition
	''' is set.
	''' </summary>
	Private SoftwareEditionVariable As SoftwareEdition = SoftwareEdition.None

	Public Property CurrentSoftwareEdition() As SoftwareEdition
		Get
			Return SoftwareEditionVariable
		End Get
		Set(ByVal value As SoftwareEdition)
			SoftwareEditionVariable = value
		End Set
	End Property
#End Region

#Region "Functions"
	''' <summary>
	''' Builds the display name. For every named edition except Pro_Plus, the edition word is cut
	''' from the edition text before formatting, so the result is just SoftwareName trimmed.
	''' </summary>
	Public Function GetTheSoftwareName() As String
		Select Case CurrentSoftwareEdition
			Case SoftwareEdition.None
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("None", "")).Trim
			Case SoftwareEdition.Basic
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Basic", "")).Trim
			Case SoftwareEdition.Business
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Business", "")).Trim
			Case SoftwareEdition.Default
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Default", "")).Trim
			Case SoftwareEdition.Enterprise
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Enterprise", "")).Trim
			Case SoftwareEdition.Home
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Home", "")).Trim
			Case SoftwareEdition.Lite
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Lite", "")).Trim
			Case SoftwareEdition.Pro
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Pro", "")).Trim
			Case SoftwareEdition.Pro_Plus
				' Worked trace: "Pro_Plus" becomes "Pro Plus", then "Pro ", and with SoftwareName
				' "Tool" the formatted "Tool Pro " trims to "Tool Pro".
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Pro_", "Pro ").Replace("Plus", "")).Trim
			Case SoftwareEdition.Base
				Return String.Format("{0} {1}", SoftwareName, CurrentSoftwareEdition.ToString.Replace("Base", "")).Trim
			Case Else
				' Premium, Free, PROI, Standard, Professional, Personal and undefined values end
				' up here, and SoftwareName is returned untrimmed. The named cases above run Trim
				' on the whole string, which also removes any spaces around SoftwareName itself.
				Return SoftwareName
		End Select
	End Function

	''' <summary>
	''' The edition word, taken out of the software name before an update check.
	''' </summary>
	Public Function GetKeyPhrase() As String
		' Returns the enum member's name exactly as declared, including the underscore in
		' "Pro_Plus", so it does not match the "Pro" text that GetTheSoftwareName adds. A value
		' with no matching member gives its number as text.
		Return CurrentSoftwareEdition.ToString
	End Function

	''' <summary>
	''' Separates the records of an update check's reply.
	''' </summary>
	Public Function GetDelimeter() As String
		Return vbLf
	End Function
#End Region

#Region "Messages"
	Public Const ERROR_CONNECT_FAIL As String = "The activation server could not be reached. Please check your internet connection and try again."
	''' <summary>
	''' Ends with a space, so text added directly after it joins into one sentence. The same holds
	''' for the leading and trailing spaces in ERROR_NO_PLEASE_REPORT.
	''' </summary>
	Public Const ERROR_NO_EMAIL As String = "This serial number is not registered. Please contact "
	Public Const ERROR_EXPIRED_TRIAL As String = "The trial period has expired."
	Public Const ERROR_NO_PLEASE_REPORT As String = " - Please email "
	Public Const ERROR_UNKNOWN As String = "An unknown error occurred during activation."
#End Region

#Region "Enums"
	Public Enum ActivationResults As Integer
		None = 0
		Aborted = 1
		Activated = 2
		Cancelled = 3
		Deactivated = 4
	End Enum

	<Flags>
	Public Enum Brands As Integer
		TelvaLin = 0
		MSTECHGLOBAL = 1
		JalneFen = 2
		ElneRio = 3
		FENRATO = 4
		PridaNo = 5
		MG_Image_Resize = 6
	End Enum

	Public Enum IconCollection As Integer
		None = 0
		Axialis = 1
		Icons8 = 2
		My_Resources = 3
		Custom = 4
		Application = 5
	End Enum

	<Flags>
	Public Enum LicenseTypes As Integer
		Trial = 0
		Limited = 1
		Licensed = 2
	End Enum

	''' <summary>
	''' Backed by Long. GetTheSoftwareName only has cases for values 0 to 9, so values 10 to 15
	''' reach its Case Else branch.
	''' </summary>
	Public Enum SoftwareEdition As Long
		None = 0
		[Default] = 1
		Lite = 2
		Basic = 3
		Pro = 4
		Pro_Plus = 5
		Home = 6
		Business = 7
		Enterprise = 8
		Base = 9
		Premium = 10
		Free = 11
		PROI = 12
		Standard = 13
		Professional = 14
		Personal = 15
	End Enum
#End Region

End Module
