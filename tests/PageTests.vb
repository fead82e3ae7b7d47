'Drives the running site (start.sh) over HTTP, on the sample data of src/App_Data/pos.sql.
Public Class PageTests
    Private Const Site As String = "http://127.0.0.1:8080/"
    Private Const EditPage As String = "LinkOtherSystem_LinkBlt.aspx"
    Private Const SettingPage As String = "LinkBuzzeBeePaymentConditionSetting.aspx"
    ''' <summary>
    ''' The cookie container keeps the session cookie between requests, so a visit to the setting
    ''' page carries over to the edit page. Redirects are not followed, so tests can check the
    ''' redirect status and its Location header.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})

    Private Function GetPage(ByVal path As String) As Task(Of String)
        Return client.GetStringAsync(Site & path)
    End Function

    'Opens the edit page as a user comes: from the setting page.
    Private Async Function OpenEdit(ByVal query As String) As Task(Of String)
        ' EditPageOpensOnlyAfterSettingPage shows that without this earlier visit the edit page
        ' stays blank.
        Await GetPage(SettingPage)
        Return Await GetPage(EditPage & query)
    End Function

    Private Shared Function Tag(ByVal html As String, ByVal id As String) As String
        ' Returns the opening tag plus any text up to the next tag, so for a span it ends with the
        ' label text. It returns an empty string when no input or span has exactly this id.
        Return Regex.Match(html, "<(input|span)[^>]* id=""" & id & """[^>]*>[^<]*").Value
    End Function

    'Posts the edit page's form as a browser does: its hidden fields, checked radio buttons, the given fields and the clicked button.
    Private Function Post(ByVal page As String, ByVal payTypeID As String, ByVal button As String, ParamArray fields() As String) As Task(Of HttpResponseMessage)
        ' The button is sent under its name with any value, since the presence of that name is
        ' what marks it as clicked.
        Dim form As New Dictionary(Of String, String) From {{"payTypeIDValue", payTypeID}, {button, "x"}}
        For Each name As String In {"__VIEWSTATE", "__EVENTVALIDATION"}
            ' Copies the page's own view state and event validation values back, so the server can
            ' restore the form and accept the post.
            form(name) = Regex.Match(page, "id=""" & name & """ value=""([^""]*)""").Groups(1).Value
        Next
        ' This finds only radio buttons written as name, value, checked in that order. Later field
        ' pairs overwrite these values, e.g. NumericOnly then becomes optIsNumeric.
        For Each checked As Match In Regex.Matches(page, "name=""(\w+)"" value=""(\w+)"" checked")
            form(checked.Groups(1).Value) = checked.Groups(2).Value
        Next
        ' The fields come as name/value pairs; an odd count fails on its last name.
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        ' The PayTypeID goes both into the query string and into the payTypeIDValue field.
        Return client.PostAsync(Site & EditPage & "?PayTypeID=" & payTypeID, New FormUrlEncodedContent(form))
    End Function

    <Fact>
    Public Async Function EditPageShowsConditionInLanguageFileTexts() As Task
        ' Sample row 3 has a null ValidLength_Start, which is why that box has no value attribute.
        ' The label and button texts come from the language file.
        Dim html As String = Await OpenEdit("?PayTypeID=3")
        Assert.EndsWith(">Is Manual BuzzeBees Payment", Tag(html, "lblIsManualPayment"))
        Assert.Contains("value=""Save""", Tag(html, "cmdUpdate"))
        Assert.Contains("value=""BuzzeBees Voucher""", Tag(html, "txtPaymentName"))
        Assert.Contains("value=""V""", Tag(html, "txtStartCharacter"))
        Assert.DoesNotContain("value=", Tag(html, "txtValidLength_Start"))
        Assert.Contains("value=""10""", Tag(html, "txtValidLength_End"))
        Assert.Contains("checked", Tag(html, "optIsNumeric"))
        Assert.Contains("checked", Tag(html, "optIsBuzzeBeePayment"))
    End Function

    <Fact>
    Public Async Function EditPageShowsNullConditionBlank() As Task
        ' Null conditions show as empty boxes, and the manual-payment option is chosen for this
        ' row.
        Dim html As String = Await OpenEdit("?PayTypeID=2")
        Assert.Contains("value=""BuzzeBees Point""", Tag(html, "txtPaymentName"))
        Assert.DoesNotContain("value=", Tag(html, "txtStartCharacter") & Tag(html, "txtValidLength_End"))
        Assert.Contains("checked", Tag(html, "optIsManualPayment"))
    End Function

    <Theory>
    <InlineData("")>
    <InlineData("?PayTypeID=999")>
    Public Async Function EditPageIsBlankWithoutKnownPayType(ByVal query As String) As Task
        ' A missing ID and an unknown ID both give an empty form with Save disabled and the
        ' default radio choices.
        Dim html As String = Await OpenEdit(query)
        Assert.DoesNotContain("value=", Tag(html, "txtPaymentName"))
        Assert.Contains("disabled", Tag(html, "cmdUpdate"))
        Assert.Contains("checked", Tag(html, "optNotIsNumeric"))
        Assert.Contains("checked", Tag(html, "optIsBuzzeBeePayment"))
    End Function

    <Fact>
    Public Async Function EditPageShowsErrorWhenPayTypeCannotBeRead() As Task
        ' This ID is larger than the Integer range, so the pay type cannot be read and the page
        ' shows a non-empty ErrorMessage.
        Dim html As String = Await OpenEdit("?PayTypeID=99999999999")
        Assert.Matches("<div id=""ErrorMessage"">[^<]+</div>", html)
        Assert.Contains("disabled", Tag(html, "cmdUpdate"))
    End Function

    <Fact>
    Public Async Function SaveStoresConditionAndReturnsToSettingPage() As Task
        ' This changes sample row 1, which no other test reads. Here "  NEW " is expected to be
        ' stored as NEW and -5 as 0, and both chosen options as 1, as the grid row checked below
        ' shows.
        Dim response = Await Post(Await OpenEdit("?PayTypeID=1"), "1", "cmdUpdate", "txtStartCharacter", "  NEW ", "txtValidLength_Start", "-5",
                                  "txtValidLength_End", "20", "NumericOnly", "optIsNumeric", "IsManualPayment", "optIsManualPayment")
        Assert.Equal(HttpStatusCode.Redirect, response.StatusCode)
        ' After saving, the page redirects back to the setting page with the same PayTypeID.
        Assert.EndsWith(SettingPage & "?PayTypeID=1", response.Headers.Location.ToString)
        Assert.Contains("<td>1</td><td>BuzzeBees Coupon</td><td>NEW</td><td>0</td><td>20</td><td>1</td><td>1</td>", Await GetPage(SettingPage))
        Dim html As String = Await GetPage(EditPage & "?PayTypeID=1")
        Assert.Contains("value=""NEW""", Tag(html, "txtStartCharacter"))
        Assert.Contains("checked", Tag(html, "optIsManualPayment"))
    End Function

    <Fact>
    Public Async Function SaveRefusesLengthThatIsNotANumber() As Task
        ' The non-numeric length "ten" makes the whole save fail, so even the new start character
        ' X is not stored.
        Dim response = Await Post(Await OpenEdit("?PayTypeID=3"), "3", "cmdUpdate", "txtStartCharacter", "X", "txtValidLength_End", "ten")
        Assert.Contains("<div id=""ErrorMessage"">Valid length must be numeric or blank value only.</div>", Await response.Content.ReadAsStringAsync())
        Assert.Contains("value=""V""", Tag(Await GetPage(EditPage & "?PayTypeID=3"), "txtStartCharacter"))
    End Function

    <Fact>
    Public Async Function CancelReturnsWithoutStoring() As Task
        ' Cancel redirects even though a field was changed, and the stored V stays.
        Dim response = Await Post(Await OpenEdit("?PayTypeID=3"), "3", "cmdCancel", "txtStartCharacter", "X")
        Assert.EndsWith(SettingPage & "?PayTypeID=3", response.Headers.Location.ToString)
        Assert.Contains("value=""V""", Tag(Await GetPage(EditPage & "?PayTypeID=3"), "txtStartCharacter"))
    End Function

    <Fact>
    Public Async Function SettingPageListsPayTypesWithEditLinks() As Task
        Dim html As String = Await GetPage(SettingPage)
        ' Each grid row starts with an Edit link to the edit page for that ID, followed by the ID
        ' and name cells.
        Assert.Contains("<a href=""LinkOtherSystem_LinkBlt.aspx?PayTypeID=2"">Edit</a></td><td>2</td><td>BuzzeBees Point</td>", html)
    End Function

    <Fact>
    Public Async Function EditPageOpensOnlyAfterSettingPage() As Task
        ' xUnit creates a new test class instance per test, so this client has no session yet and
        ' the header and name come back empty.
        Dim html As String = Await GetPage(EditPage & "?PayTypeID=3")
        Assert.Equal("<span id=""lblHeader"">", Tag(html, "lblHeader"))
        Assert.DoesNotContain("value=", Tag(html, "txtPaymentName"))
        Assert.Contains("value=""BuzzeBees Voucher""", Tag(Await OpenEdit("?PayTypeID=3"), "txtPaymentName"))
    End Function
End Class
