''' <summary>
''' Runs XPath queries against the main form's XML box. The tests check the text and the colours of
''' the result box for a match, for no match, for a blank query and for each kind of error. After an
''' error, a later query must still work.
''' </summary>
Public Class QueryTests

    <Fact>
    Public Sub ShowResultListsEachMatchOnGreen()
        Using form = OpenMainForm()
            Query(form, "//b")

            Dim result = Find(Of TextBox)(form, "txtResult")
            ' Each match is written as its outer XML followed by vbCrLf.
            Assert.Equal("<b>1</b>" & vbCrLf & "<b>2</b>" & vbCrLf, result.Text)
            Assert.Equal(Color.Green, result.BackColor)
            Assert.Equal(Color.White, result.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub EnterRunsTheQueryAndKeepsWhitespace()
        Using form = OpenMainForm()
            Find(Of TextBox)(form, "txtXML").Text = "<a>" & vbLf & "  <b> 1 </b>" & vbLf & "</a>"
            Dim xpath = Find(Of TextBox)(form, "txtXpath")
            xpath.Text = "/a"
            ' &H100 is WM_KEYDOWN: the key goes through the form's dialog-key handling as a typed one does.
            xpath.PreProcessMessage(Message.Create(xpath.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))

            ' The whitespace inside the document survives into the result. Only the trailing
            ' vbCrLf is added.
            Assert.Equal("<a>" & vbLf & "  <b> 1 </b>" & vbLf & "</a>" & vbCrLf, Find(Of TextBox)(form, "txtResult").Text)
        End Using
    End Sub

    <Fact>
    Public Sub NoMatchEmptiesResultOnRedAndBlankXPathChangesNothing()
        Using form = OpenMainForm()
            Dim result = Find(Of TextBox)(form, "txtResult")
            Query(form, "//b")
            ' A blank XPath does nothing, not even a check of the invalid XML. Query's own
            ' assertion confirms no message appeared.
            Query(form, "   ", "not xml")
            Assert.Equal(Color.Green, result.BackColor)
            Assert.NotEqual("", result.Text)

            ' No match empties the result and shows red with black text.
            Query(form, "//c")
            Assert.Equal("", result.Text)
            Assert.Equal(Color.Red, result.BackColor)
            Assert.Equal(Color.Black, result.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub XmlAndXPathErrorsAreReportedAndTheFormStaysUsable()
        Using form = OpenMainForm()
            Find(Of TextBox)(form, "txtXpath").Text = "//b"
            Find(Of TextBox)(form, "txtXML").Text = "<a><b>"
            ' An unclosed element fails while loading the XML, which gives this message.
            Assert.StartsWith("There is an error using XML" & vbCrLf, Press(form, "btnUseXPath"))

            Find(Of TextBox)(form, "txtXpath").Text = "//["
            Find(Of TextBox)(form, "txtXML").Text = "<a/>"
            ' Valid XML with a malformed XPath gives a different message, with a space before the
            ' line break.
            Assert.StartsWith("An Unknown Error has occured using XML " & vbCrLf, Press(form, "btnUseXPath"))

            Query(form, "//b")
            Assert.Equal(Color.Green, Find(Of TextBox)(form, "txtResult").BackColor)
        End Using
    End Sub
End Class
