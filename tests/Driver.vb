Imports System.Linq
Imports System.Reflection

' Drives the real frmMain the way a user does, and answers the modal dialogs that it opens.
Friend Module Driver

    Function OpenMainForm() As frmMain
        Dim form As New frmMain()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    ' Clicks the button and, while its click runs, closes each message box that opens and hands
    ' any other dialog to answer; returns the text of the message boxes, Nothing when none opened.
    Function Press(ByVal form As Form, ByVal name As String, Optional ByVal answer As Action(Of Form) = Nothing) As String
        Dim shown As String = Nothing
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not answered.Contains(f)).ToList()
                                       answered.Add(dialog)
                                       ' A message box draws its text itself, so Mono keeps it only in a private field.
                                       Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If message IsNot Nothing Then shown &= CStr(message.GetValue(dialog))
                                       If message Is Nothing AndAlso answer IsNot Nothing Then answer(dialog) Else dialog.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            Find(Of Button)(form, name).PerformClick()
            Application.DoEvents()
        Finally
            timer.Dispose()
        End Try
        Return shown
    End Function

    Sub Query(ByVal form As Form, ByVal xpath As String, Optional ByVal xml As String = "<a><b>1</b><b>2</b></a>")
        Find(Of TextBox)(form, "txtXpath").Text = xpath
        Find(Of TextBox)(form, "txtXML").Text = xml
        Assert.Null(Press(form, "btnUseXPath"))
    End Sub

    Function Component(Of T)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), T)
    End Function
End Module
