Imports System.IO
Imports System.Xml
Imports System.Net


Public Class frmMain
    Dim XmlDoc As XmlDocument
    Dim history() As String

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Slot 0 stays empty, so saved queries start at index 1 and the history loop stops at
        ' 1; without this, UBound in AddXPathToHistory would fail on an unset array.
        ReDim history(0)
    End Sub

    Private Sub btnUseXPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseXPath.Click
        Dim xNode As XmlNode
        Dim XmlResult As XmlNodeList
        Dim resultCount As Integer

        If Trim(txtXpath.Text) <> "" Then
            Try
                XmlDoc = New XmlDocument()

                ' Keeps external DTDs and entities from being fetched while the pasted text is
                ' parsed.
                XmlDoc.XmlResolver = Nothing
                ' Keeps whitespace text nodes, so results keep their layout and text() can
                ' match them.
                XmlDoc.PreserveWhitespace = True
                XmlDoc.LoadXml(txtXML.Text)
                XmlResult = XmlDoc.SelectNodes(txtXpath.Text)
                If XmlResult Is Nothing Then
                    txtResult.Text = "Error in XPath or not Result returned"
                    txtResult.BackColor = Color.Red
                    Exit Sub
                End If

                resultCount = 0
                txtResult.Text = ""

                For Each xNode In XmlResult
                    resultCount = resultCount + 1

                    'to format the string to become human readable
                    txtResult.Text += xNode.OuterXml & vbCrLf
                Next

                'reset color and result if there is error
                If resultCount = 0 Then
                    ' Clears the result and restores black text, so no text stays white on the
                    ' red background.
                    ResetTxtResult()

                    txtResult.BackColor = Color.Red
                Else
                    'adding the XPath to history list

                    Call AddXPathToHistory()

                    txtResult.BackColor = Color.Green

                    'to make it looks cooler
                    txtResult.ForeColor = Color.White
                End If

            Catch exXmlException As XmlException
                MsgBox("There is an error using XML" & vbCrLf & exXmlException.Message)
            Catch exception As Exception
                ' An invalid XPath ends up here, because SelectNodes throws an XPathException,
                ' not an XmlException.
                MsgBox("An Unknown Error has occured using XML " & vbCrLf & exception.Message)
            End Try
        End If
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        Dim tmpXmlDoc As XmlDocument
        ' With the name blank, a cancelled dialog leaves it blank and loading is skipped.
        OpenXML.FileName = ""
        OpenXML.ShowDialog()

        If Trim(OpenXML.FileName) <> "" Then
            txtXML.Text = ""
            tmpXmlDoc = New XmlDocument()

            Try
                tmpXmlDoc.XmlResolver = Nothing
                tmpXmlDoc.PreserveWhitespace = True
                tmpXmlDoc.Load(OpenXML.FileName)

                'to make it looks nicer
                txtXML.Text = tmpXmlDoc.OuterXml
            Catch ex As Exception
                MsgBox("Fail to load XML")

                'reset result color and text
                ResetTxtResult()
            End Try
        End If
    End Sub

    Private Sub btnOnlineXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnlineXML.Click
        Dim strDefaultText As String
        Dim strResult As String
        Dim myResp As HttpWebResponse = Nothing

        strDefaultText = "http://"

        strResult = InputBox("Enter the URL you want to Access", "CYLARIA XPath Tester", strDefaultText)

        If Trim(strResult) = "" OrElse Trim(strResult.ToLower) = strDefaultText.ToLower Then
            strResult = ""

            'reset result color and text
            ResetTxtResult()
        Else
            Try
                Me.Cursor = Cursors.WaitCursor
                Dim myReq As HttpWebRequest
                Dim myStream As Stream
                Dim myReader As StreamReader

                myReq = HttpWebRequest.Create(strResult)
                myResp = myReq.GetResponse()

                ' Error statuses like 404 throw in GetResponse and go to the Catch, so this
                ' branch only sees other statuses.
                If myResp.StatusCode = HttpStatusCode.OK Then
                    myStream = myResp.GetResponseStream()
                    myReader = New StreamReader(myStream)

                    txtXML.Text = myReader.ReadToEnd()
                Else
                    MsgBox("Fail to retrieve information from " & vbCrLf & strResult)
                End If
            Catch ex As Exception
                MsgBox("Fail to retrieve information from " & vbCrLf & strResult & vbCrLf & "due to execpetion as follow " & vbCrLf & ex.Message)
            Finally
                ' Restores the cursor and closes the response, with its stream, on both success
                ' and failure.
                Me.Cursor = Cursors.Arrow
                If myResp IsNot Nothing Then
                    myResp.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub ResetTxtResult()
        txtResult.Text = ""

        'reset result color 
        txtResult.BackColor = Color.White

        'reset result forecolor
        txtResult.ForeColor = Color.Black
    End Sub

    Private Sub AddXPathToHistory()
        ' Grows by one on every successful query, so repeated queries are stored again and the
        ' array never shrinks.
        ReDim Preserve history(UBound(history) + 1)

        'reset array to blank if it exists
        If history Is Nothing Then
            history(0) = ""
        End If

        'to store the latest history at the last
        history(UBound(history)) = txtXpath.Text

        'remove all current entries
        cmHistory.Items.Clear()

        Dim x As Integer
        Dim y As Integer

        'only show the 10 most recent entries
        If UBound(history) > 10 Then
            ' Lists from the newest index down to y, so with UBound 15, y is 6 and indexes 15
            ' to 6 are shown, newest first.
            y = UBound(history) - 9
        Else
            y = 1
        End If

        'to add into the list
        For x = UBound(history) To y Step -1
            If Trim(history(x)) <> "" Then
                ' The menu is rebuilt each time, so every new item needs its own click
                ' handler.
                cmHistory.Items.Add(history(x))

                'to add on event handler to the end 
                AddHandler cmHistory.Items(cmHistory.Items.Count - 1).Click, AddressOf cmHistory_Event
            End If

        Next

    End Sub
    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        cmHistory.Show()

        'to set the position of the context menu
        cmHistory.Left = btnHistory.Left + Me.Left
        cmHistory.Top = btnHistory.Top + Me.Top + btnHistory.Width
    End Sub

    Private Sub cmHistory_Event(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only menu item clicks copy their text into the query box.
        If sender.GetType.ToString = "System.Windows.Forms.ToolStripMenuItem" Then
            Dim menuItem As ToolStripItem = CType(sender, ToolStripItem)
            txtXpath.Text = menuItem.Text
        End If
    End Sub
End Class
