''' <summary>
''' The console's shared members: its connection string, its DataAccess and its prompt.
''' </summary>
Module ModConsole
    ''' <summary>
    ''' The Flex server's connection string, from the FlexServer setting in the program's config.
    ''' </summary>
    Public myConnString As String = ConfigurationManager.ConnectionStrings("FlexServer").ConnectionString

    ''' <summary>
    ''' The DataAccess that ClsSC shares, which the console tests its connection with.
    ''' </summary>
    Public da As DataLayer.DataAccess

    Public Sub InitializeDataAccess(ByVal connString As String)
        BusinessObjects.ClsSC.InitializeConnection(connString)
        da = BusinessObjects.ClsSC.RetrieveConnection()
    End Sub

    ''' <summary>
    ''' Shows the message under the caption in a modal prompt with button1Text, and with
    ''' button2Text too unless singleButton is set. unusedFlag and unusedValue are not read.
    ''' Returns True when the first button closes it.
    ''' </summary>
    Public Function ShowTouchPrompt(ByVal message As String, ByVal caption As String, ByVal singleButton As Boolean,
                                    ByVal button1Text As String, ByVal button2Text As String,
                                    ByVal unusedFlag As Boolean, ByVal unusedValue As Integer, ByVal topMost As Boolean) As Boolean
        Using prompt As New Form With {.Text = caption, .TopMost = topMost, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                                       .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen}
            Dim panel As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoSize = True, .Padding = New Padding(12)}
            Dim button1 As New Button With {.Text = button1Text, .DialogResult = DialogResult.OK}
            panel.Controls.Add(New Label With {.Text = message, .AutoSize = True, .MaximumSize = New Size(420, 0)})
            panel.Controls.Add(button1)
            If Not singleButton Then panel.Controls.Add(New Button With {.Text = button2Text, .DialogResult = DialogResult.Cancel})
            prompt.Controls.Add(panel)
            prompt.AcceptButton = button1
            Return prompt.ShowDialog() = DialogResult.OK
        End Using
    End Function
End Module
