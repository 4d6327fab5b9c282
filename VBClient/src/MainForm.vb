Imports System.Text
Imports Jalbevo.WebServices.WhereIs


Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The main entry point for the application.
	''' </summary>
	<STAThread()> _
	Public Shared Sub Main()
		' Application.Run shows the new form and runs the message loop on this thread until the
		' form closes.
		Application.Run(New MainForm)
	End Sub

	'''<summary>
	''' Constructor.
	'''</summary>
	Public Sub New()
		MyBase.New()

		'
		' Required for Windows Form Designer support
		'
		InitializeComponent()

		' LoadDefaults must run before the labels are built, because the three fields stay Nothing
		' until then and would add nothing to the labels.
		LoadDefaults()

		' Appends the value to whatever caption the designer already gave each label.
		labelAccessKey.Text &= _accessKey
		labelEndPoint.Text &= _url
		labelUserName.Text &= _userName
	End Sub

#Region " Service assembly "

	Private ReadOnly Property [Service]() As WhereIsProxy
		Get
			' Each read of Service builds a fresh proxy from the current fields, so the flag
			' handler creates up to three proxies per click.
			Return New WhereIsProxy(_userName, _accessKey, _url)
		End Get
	End Property

#End Region

#Region " WebService defaults "

	''' <summary>
	''' Set only by LoadDefaults and read by the constructor and the Service property.
	''' </summary>
	Private _url As String
	Private _userName As String
	Private _accessKey As String

	''' <summary>
	''' LoadDefaults
	''' </summary>
	Protected Sub LoadDefaults()
		_url = "http://webservices.example/WhereIs/WhereIs.asmx"
		_userName = "test"
		_accessKey = "YOUR_ACCESS_KEY"
	End Sub

#End Region  'WebService defaults

	''' <summary>
	''' Matches AppendLogText's signature so the call can be marshalled to the UI thread through
	''' Invoke.
	''' </summary>
	Delegate Sub SetRichTextCallback(ByVal [text] As String)

	Private Sub AppendLogText(ByVal [text] As String)

		' When called off the UI thread, the method re-enters itself on the form's thread through
		' Invoke, which blocks until that call finishes.
		If richTextBoxLog.InvokeRequired Then

			Dim d As New SetRichTextCallback(AddressOf AppendLogText)

			Me.Invoke(d, New Object() {[text]})
		Else

			' Concatenating rewrites the whole log text on every call.
			richTextBoxLog.Text &= [text] & Environment.NewLine
			richTextBoxLog.Focus()
			' Places the caret at the end and scrolls to it so the newest line stays visible.
			richTextBoxLog.SelectionStart = richTextBoxLog.Text.Length
			richTextBoxLog.SelectionLength = 0
			richTextBoxLog.ScrollToCaret()
		End If
	End Sub

	Private Sub buttonGetDBVersions_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		AppendLogText("List all available databases")
		Try
			Dim dbVersions As DBVersion() = Service.GetAvailableDBVersions
			' An empty array logs this note, and the loop below then runs zero times.
			If dbVersions.Length = 0 Then
				AppendLogText("There are no available databases")
			End If
			Dim version As DBVersion
			For Each version In dbVersions
				AppendLogText(String.Format("{0}, {1}", version.id, version.downloadDate.ToLongDateString))
			Next
		Catch exc As Exception
			' Any failure, including a service error, is written to the log instead of
			' propagating.
			AppendLogText(exc.Message)
		End Try
	End Sub

   Private Sub buttonLookupFlag_Click(ByVal sender As Object, ByVal e As System.EventArgs)
     Try
       ' The entered text is first resolved to a country code, and that code drives both the URL
       ' and image lookups.
       Dim countryCode As String = Service.LookupCountry(textBoxLookupFlag.Text.Trim)
       Dim flagUrl As String
       ' The old image is disposed only after the new one is assigned. If a lookup throws, it is
       ' never disposed and stays on screen.
       Dim previous As System.Drawing.Image = pictureBoxFlag.Image
       ' The radio button picks one size for both the URL and the image.
       If Me.radioButtonLargeFlag.Checked Then
         flagUrl = Service.LookupFlag(FlagSize.Large_25x15, countryCode)
         pictureBoxFlag.Image = Service.LookupFlagImage(FlagSize.Large_25x15, countryCode)
       Else
         flagUrl = Service.LookupFlag(FlagSize.Small_18x12, countryCode)
         pictureBoxFlag.Image = Service.LookupFlagImage(FlagSize.Small_18x12, countryCode)
       End If
       If previous IsNot Nothing Then previous.Dispose()
       AppendLogText("Flag URL: " & flagUrl)
     Catch exc As Exception
       AppendLogText(exc.Message)
     End Try
   End Sub

   Private Sub buttonLookupFullInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		AppendLogText("Lookup full info")
     Try
       Dim info As FullInfo = Service.LookupFullInfo(textBoxLookupFullInfo.Text.Trim)
       Dim s As StringBuilder = New StringBuilder
       s.Append("Country code: " & info.countryCode & Environment.NewLine)
       s.Append("Country name: " & info.countryName & Environment.NewLine)
       s.Append("Region code: " & info.regionCode & Environment.NewLine)
       s.Append("Region name: " & info.regionName & Environment.NewLine)
       s.Append("City: " & info.city & Environment.NewLine)
       s.Append("Postal code: " & info.postalCode & Environment.NewLine)
       ' The numeric fields go through ToString, so their format follows the current culture.
       s.Append("DMA code: " & info.dmaCode.ToString & Environment.NewLine)
       s.Append("Area code: " & info.areaCode.ToString & Environment.NewLine)
       s.Append("Latitude: " & info.latitude.ToString & Environment.NewLine)
       s.Append("Longitude: " & info.longitude.ToString & Environment.NewLine)
       AppendLogText(s.ToString)
     Catch exc As Exception
       AppendLogText(exc.Message)
     End Try
   End Sub

   Private Sub buttonLookupCountry_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		AppendLogText("Lookup Country Code")
     Try
       AppendLogText(Service.LookupCountry(textBoxLookupCountry.Text.Trim))
     Catch exc As Exception
       AppendLogText(exc.Message)
     End Try
   End Sub

   Private Sub buttonLookupCountries_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		AppendLogText("Lookup Country Code")
     Try
       ' The lines are sent untrimmed, blank lines included.
       Dim countryCodes As String() = Service.LookupCountries(Me.textBoxLookupCountries.Lines)
       Dim s As StringBuilder = New StringBuilder
       Dim index As Integer
       ' Each result is paired by index with the input line at that position. A result array
       ' longer than the input throws, the exception is logged, and the partial text is lost.
       For index = 0 To countryCodes.Length - 1
         s.Append(Me.textBoxLookupCountries.Lines(index) & " = " & countryCodes(index) & Environment.NewLine)
       Next
       AppendLogText(s.ToString)
     Catch exc As Exception
       AppendLogText(exc.Message)
     End Try
   End Sub
 End Class
