<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txtXpath = New System.Windows.Forms.TextBox
        Me.lblXpath = New System.Windows.Forms.Label
        Me.txtXML = New System.Windows.Forms.TextBox
        Me.txtResult = New System.Windows.Forms.TextBox
        Me.lblXML = New System.Windows.Forms.Label
        Me.lblResult = New System.Windows.Forms.Label
        Me.btnUseXPath = New System.Windows.Forms.Button
        Me.OpenXML = New System.Windows.Forms.OpenFileDialog
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.btnOnlineXML = New System.Windows.Forms.Button
        Me.btnHistory = New System.Windows.Forms.Button
        Me.cmHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SuspendLayout()
        '
        'txtXpath
        '
        Me.txtXpath.Location = New System.Drawing.Point(12, 27)
        Me.txtXpath.Name = "txtXpath"
        Me.txtXpath.Size = New System.Drawing.Size(540, 20)
        Me.txtXpath.TabIndex = 0
        '
        'lblXpath
        '
        Me.lblXpath.AutoSize = True
        Me.lblXpath.Location = New System.Drawing.Point(12, 9)
        Me.lblXpath.Name = "lblXpath"
        Me.lblXpath.Size = New System.Drawing.Size(113, 13)
        Me.lblXpath.TabIndex = 1
        Me.lblXpath.Text = "Enter your XPath Here"
        '
        'txtXML
        '
        Me.txtXML.Location = New System.Drawing.Point(12, 79)
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtXML.Size = New System.Drawing.Size(570, 170)
        Me.txtXML.TabIndex = 1
        '
        'txtResult
        '
        Me.txtResult.Location = New System.Drawing.Point(12, 268)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResult.Size = New System.Drawing.Size(570, 189)
        Me.txtResult.TabIndex = 2
        '
        'lblXML
        '
        Me.lblXML.AutoSize = True
        Me.lblXML.Location = New System.Drawing.Point(12, 63)
        Me.lblXML.Name = "lblXML"
        Me.lblXML.Size = New System.Drawing.Size(104, 13)
        Me.lblXML.TabIndex = 4
        Me.lblXML.Text = "Enter your XML here"
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.Location = New System.Drawing.Point(9, 252)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(68, 13)
        Me.lblResult.TabIndex = 5
        Me.lblResult.Text = "Xpath Result"
        '
        'btnUseXPath
        '
        Me.btnUseXPath.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnUseXPath.Location = New System.Drawing.Point(179, 463)
        Me.btnUseXPath.Name = "btnUseXPath"
        Me.btnUseXPath.Size = New System.Drawing.Size(215, 23)
        Me.btnUseXPath.TabIndex = 3
        Me.btnUseXPath.Text = "Show Result"
        Me.btnUseXPath.UseVisualStyleBackColor = True
        '
        'OpenXML
        '
        Me.OpenXML.DefaultExt = "xml"
        Me.OpenXML.Filter = "XML Files |*.xml|HTML Files|*.html;*.htm|All Files|*.*"
        Me.OpenXML.InitialDirectory = "C:\"
        Me.OpenXML.RestoreDirectory = True
        Me.OpenXML.SupportMultiDottedExtensions = True
        Me.OpenXML.Title = "CYLARIA XPath Tester"
        '
        'btnOpenFile
        '
        Me.btnOpenFile.AutoSize = True
        Me.btnOpenFile.Location = New System.Drawing.Point(456, 53)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(126, 23)
        Me.btnOpenFile.TabIndex = 6
        Me.btnOpenFile.Text = "Open XML File on Disk"
        Me.btnOpenFile.UseVisualStyleBackColor = True
        '
        'btnOnlineXML
        '
        Me.btnOnlineXML.AutoSize = True
        Me.btnOnlineXML.Location = New System.Drawing.Point(358, 53)
        Me.btnOnlineXML.Name = "btnOnlineXML"
        Me.btnOnlineXML.Size = New System.Drawing.Size(92, 23)
        Me.btnOnlineXML.TabIndex = 7
        Me.btnOnlineXML.Text = "Get Online XML"
        Me.btnOnlineXML.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHistory.Location = New System.Drawing.Point(553, 27)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(14, 20)
        Me.btnHistory.TabIndex = 8
        Me.btnHistory.Text = "V"
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'cmHistory
        '
        Me.cmHistory.Name = "cmHistory"
        Me.cmHistory.Size = New System.Drawing.Size(61, 4)
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnUseXPath
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 494)
        Me.Controls.Add(Me.btnHistory)
        Me.Controls.Add(Me.btnOnlineXML)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Controls.Add(Me.btnUseXPath)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.lblXML)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.txtXML)
        Me.Controls.Add(Me.lblXpath)
        Me.Controls.Add(Me.txtXpath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CYLARIA XPath Tester"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtXpath As System.Windows.Forms.TextBox
    Friend WithEvents lblXpath As System.Windows.Forms.Label
    Friend WithEvents txtXML As System.Windows.Forms.TextBox
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents lblXML As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents btnUseXPath As System.Windows.Forms.Button
    Friend WithEvents OpenXML As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents btnOnlineXML As System.Windows.Forms.Button
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents cmHistory As System.Windows.Forms.ContextMenuStrip

End Class
