''' <summary>
''' Runs against the site that test.sh starts at http://127.0.0.1:8080/. Requests ask for English,
''' as a browser would, so the Spanish texts show that the page sets es-MX itself.
''' </summary>
Public Class WebForm1Tests
    Private Const PageUrl As String = "http://127.0.0.1:8080/WebForm1.aspx"

    Private Shared ReadOnly SpanishTexts As String() = {
        "id=""head1"">Formato de moneda</h1>",
        "id=""p1"">Escriba una cantidad y pulse Aceptar para verla como moneda.</p>",
        "id=""sp1"">Cantidad:</span>",
        "id=""sp2"">Moneda:</span>",
        "name=""butOK"" value=""Aceptar""",
        "id=""butCancel"" type=""button"" value=""Cancelar"""}

    Private ReadOnly client As New HttpClient()

    Public Sub New()
        client.DefaultRequestHeaders.Add("Accept-Language", "en-US,en;q=0.9")
    End Sub

    Private Shared Sub AssertSpanish(page As String)
        For Each expected In SpanishTexts
            Assert.Contains(expected, page)
        Next
    End Sub

    <Fact>
    Public Async Function FirstRequestShowsTheSpanishTexts() As Task
        AssertSpanish(Await client.GetStringAsync(PageUrl))
    End Function

    <Fact>
    Public Async Function NoLanguageHeaderStillShowsTheSpanishTexts() As Task
        Using bare As New HttpClient()
            AssertSpanish(Await bare.GetStringAsync(PageUrl))
        End Using
    End Function

    ''' <summary>Posts the form in page with the amount typed and OK pressed, and returns the page that comes back.</summary>
    Private Async Function ClickOk(page As String, amount As String) As Task(Of String)
        Dim fields As New Dictionary(Of String, String) From {{"txtCurrency", amount}, {"butOK", "Aceptar"}}
        For Each hidden As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            fields(hidden.Groups(1).Value) = hidden.Groups(2).Value
        Next
        Dim response = Await client.PostAsync(PageUrl, New FormUrlEncodedContent(fields))
        Return Await response.EnsureSuccessStatusCode().Content.ReadAsStringAsync()
    End Function

    <Fact>
    Public Async Function OkShowsTheAmountAsMexicanCurrency() As Task
        Dim result = Await ClickOk(Await client.GetStringAsync(PageUrl), "1234.5")
        Assert.Contains("id=""lblCurrency"">$1,234.50</span>", result)
        AssertSpanish(result)
    End Function

    <Fact>
    Public Async Function OkWithAnAmountThatIsNotANumberClearsTheCurrency() As Task
        Dim shown = Await ClickOk(Await client.GetStringAsync(PageUrl), "1234.5")
        Assert.Contains("id=""lblCurrency""></span>", Await ClickOk(shown, "abc"))
    End Function
End Class
