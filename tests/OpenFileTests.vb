Imports System.IO
Imports System.Linq

''' <summary>
''' Presses btnOpenFile and fills the file dialog it opens, either naming a temp file or cancelling.
''' The tests check what lands in the XML box and the result box. Each temp file is written before
''' the form opens and deleted after it closes.
''' </summary>
Public Class OpenFileTests

    ' Types the path into the file dialog's name box and presses its Open button.
    Private Shared Function Choose(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   ' The name box is the only editable drop-down combo in the dialog. Single
                   ' throws if there is none or there are several.
                   dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub OpensXmlFileFromDisk()
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllText(path, "<a>" & vbLf & "  <b>1</b>" & vbLf & "</a>")
        Using form = OpenMainForm()
            Assert.Null(Press(form, "btnOpenFile", Choose(path)))

            ' The text must match byte for byte: the vbLf breaks and the indentation are kept, not
            ' normalised.
            Assert.Equal("<a>" & vbLf & "  <b>1</b>" & vbLf & "</a>", Find(Of TextBox)(form, "txtXML").Text)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub FileThatIsNotXmlResetsResultAndCancelKeepsXml()
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllText(path, "not xml")
        Using form = OpenMainForm()
            Query(form, "//b")
            ' Text that is not XML is reported with this exact message. The green result from the
            ' query is cleared.
            Assert.Equal("Fail to load XML", Press(form, "btnOpenFile", Choose(path)))
            Dim result = Find(Of TextBox)(form, "txtResult")
            Assert.Equal("", result.Text)
            Assert.Equal(Color.White, result.BackColor)

            Find(Of TextBox)(form, "txtXML").Text = "<a/>"
            ' Cancelling shows no message and does not replace the XML typed just before.
            Assert.Null(Press(form, "btnOpenFile", Sub(dialog) CType(dialog.CancelButton, Button).PerformClick()))
            Assert.Equal("<a/>", Find(Of TextBox)(form, "txtXML").Text)
        End Using
        File.Delete(path)
    End Sub
End Class
