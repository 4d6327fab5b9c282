' Program VBClient: one Search button for each job.
<Collection("StandIn")>
Public Class VBClientTests
	''' <summary>
	''' xUnit builds a new instance of the class for each Fact, so every test gets its own form and
	''' an empty log.
	''' </summary>
	Private ReadOnly form As New Global.VBClient.Jalbevo.WebServices.VBClient.MainForm()

	Public Sub New()
		' PerformClick does nothing on a button that cannot be selected, so the form must be shown
		' before Search clicks anything.
		form.Show()
	End Sub

	Private Function Find(Of T As Control)(name As String) As T
		' Passing True searches nested containers too; indexing (0) throws if no control has that
		' name.
		Return CType(form.Controls.Find(name, True)(0), T)
	End Function

	''' <summary>
	''' Returns the whole log, which on a fresh form holds only this lookup's output.
	''' </summary>
	Private Function Search(box As String, text As String, button As String) As String
		Find(Of TextBox)(box).Text = text
		Find(Of Button)(button).PerformClick()
		Return Find(Of RichTextBox)("richTextBoxLog").Text
	End Function

	<Fact>
	Public Sub LookupFlagInEitherSize()
		' The size option is set before the lookup, so the 18x12 image matches the Small_18x12
		' URL.
		Find(Of RadioButton)("radioButtonSmallFlag").Checked = True
		Assert.EndsWith("/WhereIs/flags/Small_18x12/GB.png" & vbLf, Search("textBoxLookupFlag", "81.2.69.160", "buttonLookupFlag"))
		Assert.Equal(New Size(18, 12), Find(Of PictureBox)("pictureBoxFlag").Image.Size)
		Find(Of RadioButton)("radioButtonLargeFlag").Checked = True
		Assert.EndsWith("Flag URL: http://webservices.example/WhereIs/flags/Large_25x15/US.png" & vbLf, Search("textBoxLookupFlag", "8.8.8.8", "buttonLookupFlag"))
		Assert.Equal(New Size(25, 15), Find(Of PictureBox)("pictureBoxFlag").Image.Size)
	End Sub

	<Fact>
	Public Sub LookupCountryCode()
		Assert.Equal("Lookup Country Code" & vbLf & "GB" & vbLf, Search("textBoxLookupCountry", "81.2.69.160", "buttonLookupCountry"))
	End Sub

	<Fact>
	Public Sub EmptyAddressIsReported()
		Assert.Equal("Lookup Country Code" & vbLf & "Value cannot be null." & vbLf & "Parameter name: ip" & vbLf, Search("textBoxLookupCountry", "", "buttonLookupCountry"))
	End Sub

	<Fact>
	Public Sub LookupCountries()
		' Each address on its own line gives one "address = code" line, then an extra blank line.
		Assert.Equal("Lookup Country Code" & vbLf & "8.8.8.8 = US" & vbLf & "81.2.69.160 = GB" & vbLf & vbLf, Search("textBoxLookupCountries", "8.8.8.8" & vbLf & "81.2.69.160", "buttonLookupCountries"))
	End Sub

	<Fact>
	Public Sub LookupFullInfo()
		Dim log As String = Search("textBoxLookupFullInfo", "81.2.69.160", "buttonLookupFullInfo")
		Assert.StartsWith("Lookup full info" & vbLf & "Country code: GB" & vbLf & "Country name: United Kingdom" & vbLf, log)
		Assert.Contains(vbLf & "City: Gamlingay" & vbLf, log)
	End Sub

	<Fact>
	Public Sub GetDBVersions()
		' The trailing vbLf leaves an empty last element, so a header plus two database lines
		' split into 4 items.
		Dim lines As String() = Search("textBoxLookupCountry", "", "buttonGetDBVersions").Split(CChar(vbLf))
		Assert.Equal("List all available databases", lines(0))
		Assert.StartsWith("1, ", lines(1))
		Assert.StartsWith("2, ", lines(2))
		Assert.Equal(4, lines.Length)
	End Sub
End Class
