''' <summary>
''' A test form that exercises shared editor services. On load it parses an inline bookstore XML
''' into a DataSet and binds a grid to it, builds the left-hand menu through commonFunctions, and
''' fills the web browser with fixed HTML. Each button tries one service: one reads a configuration
''' path and then forces an error through errorHandler, and the other loads a resource string.
''' </summary>
Public Class frmTest

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim oEnglishCustomContentXML As New Xml.XmlDocument
        oEnglishCustomContentXML.LoadXml("<bookstore><book><title>The</title><price>8.99</price><genre>autobiograph</genre><publicationdate>1981</publicationdate><ISBN>1-861003-11-</ISBN></book><book><title>The Confiden</title><price>11.99</price><genre>novel</genre><publicationdate>1967</publicationdate><ISBN>0-201-63361-</ISBN></book></bookstore>")
        Dim ds As New DataSet("Books Dataset")
        ' ReadXml infers the schema from the data, so the repeated book elements become one table
        ' whose columns are title, price, genre, publicationdate and ISBN.
        ds.ReadXml(New Xml.XmlNodeReader(oEnglishCustomContentXML))
        ' The grid binds to the view manager rather than a table, so DataMember on the next line
        ' must name the table to show.
        DataGridView1.DataSource = ds.DefaultViewManager
        DataGridView1.DataMember = "Book"

        commonFunctions.bInitialiseLeftHandMenu(Me.MenuStrip1)

        Me.WebBrowser1.DocumentText = "<html><body style='font-family:arial;font-size:12px'><b>HELLO THERE</b></br></br><p>Cool bananas</p></body></html>"


    End Sub

    Private Sub btnConfigAndErrorCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigAndErrorCheck.Click

        Dim oConfig As New configuration

        Try

            MsgBox(oConfig.sGetSettingValue("logFilePath", enumConfigurationSection.paths))

            ' This line always throws, so after the message box every click runs the Catch path
            ' and logs the error. If the setting read throws first, the message box is skipped.
            Err.Raise(1)

        Catch ex As Exception

            Dim oErrorHandler As New errorHandler
            ' The message template has two {param} markers and the array supplies two values.
            oErrorHandler.logException(ex, "Test Error {param} and {param}", New String() {"param1", "param2"}, errorHandler.enumErrorSeverity.moderate)
        End Try

    End Sub

    Private Sub btnGetResource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetResource.Click

        Me.btnGetResource.Text = My.Resources.ResourceManager.GetString("btnTest")

    End Sub

    Private Sub baseSub()

        Try
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, ex.Message, errorHandler.enumErrorSeverity.moderate)
        End Try

        Try
        Catch ex As Exception
            Dim oErrorHandler As New errorHandler
            oErrorHandler.logException(ex, "Test Error {param} and {param}", New String() {"param1", "param2"}, errorHandler.enumErrorSeverity.moderate)
        End Try

    End Sub

End Class
