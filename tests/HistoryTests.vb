Imports System.Linq

''' <summary>
''' Runs queries through the real main form and checks the history menu that btnHistory opens. Past
''' queries are listed newest first, at most ten of them. Clicking an entry puts its text back into
''' the XPath box.
''' </summary>
Public Class HistoryTests

    Private Shared Function Entries(ByVal form As Form) As String()
        Return Component(Of ContextMenuStrip)(form, "cmHistory").Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub HistoryButtonListsPastQueriesAndReusesOne()
        Using form = OpenMainForm()
            Query(form, "//b")
            Query(form, "/a/b")
            Query(form, "//c")

            Assert.Null(Press(form, "btnHistory"))
            Dim menu = Component(Of ContextMenuStrip)(form, "cmHistory")
            Assert.True(menu.Visible)
            ' Newest first. "//c" is missing because it matched nothing in the default XML, while
            ' both other queries matched.
            Assert.Equal({"/a/b", "//b"}, Entries(form))

            ' Items(1) is the older entry, "//b".
            menu.Items(1).PerformClick()
            Assert.Equal("//b", Find(Of TextBox)(form, "txtXpath").Text)
        End Using
    End Sub

    <Fact>
    Public Sub PastTenQueriesOnlyTheNewestAreListed()
        Using form = OpenMainForm()
            For i = 1 To 12
                Query(form, "//b[" & i & " > 0]")
            Next

            ' Range(3, 10) gives 3 to 12, and reversing it gives 12 down to 3. So queries 1 and 2
            ' have dropped out and the ten newest remain.
            Dim expected = Enumerable.Range(3, 10).Reverse().Select(Function(i) "//b[" & i & " > 0]").ToArray()
            Assert.Equal(expected, Entries(form))
        End Using
    End Sub
End Class
