Imports System.Linq

''' <summary>
''' Starts the program through its entry point and closes the first window that appears. Then it
''' checks the window's type, title and icon, and that closing disposed it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ProgramOpensMainWindowAndClosesCleanly()
        Dim opened As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Invoke below blocks inside the program's message loop, so
                                   ' this timer is what ends the run.
                                   opened = Application.OpenForms.Cast(Of Form)().FirstOrDefault()
                                   If opened IsNot Nothing Then
                                       timer.Stop()
                                       opened.Close()
                                   End If
                               End Sub
        timer.Start()

        ' Returns only after the window closes and the message loop ends.
        GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
        timer.Dispose()

        Assert.IsType(Of frmMain)(opened)
        Assert.Equal("CYLARIA XPath Tester", opened.Text)
        ' The placeholder icon from the form's resources is blank: 16 by 16 transparent pixels.
        Assert.Equal(New Size(16, 16), opened.Icon.Size)
        Assert.Equal(Of Byte)(0, opened.Icon.ToBitmap().GetPixel(8, 8).A)
        Assert.True(opened.IsDisposed)
    End Sub
End Class
