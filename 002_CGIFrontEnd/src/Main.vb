''' <summary>
''' Windows form that runs a CGI search program as a child process and shows its HTML output in an
''' embedded browser. A search click checks the input, builds a GET-style query string and passes it
''' to get_SearchResponse, which runs the program and returns its output minus the first line.
''' Clicks on result links that point back at search.cgi are caught in Navigating and sent through
''' the same function; other links open in a new window. Sizes captured at load act as the minimum
''' form size and as the baseline for stretching the browser area on resize.
''' </summary>
Public Class Main
    Private _FormWidth As Integer
    Private _FormHeight As Integer
    Private _GrpWidth As Integer
    Private _GrpHeight As Integer
    Private _WbrWidth As Integer
    Private _WbrHeight As Integer
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'select the default number of results
        cmb_NumberOfResults.SelectedIndex = 0

        ' ResizeEnd uses these designer sizes as minimums and as the base that growth is added to.
        _FormWidth = Me.Width
        _FormHeight = Me.Height

        _GrpWidth = grp_Browser.Width
        _GrpHeight = grp_Browser.Height

        _WbrWidth = wbr_Search.Width
        _WbrHeight = wbr_Search.Height
    End Sub

    'exit the application
    Private Sub btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Exit.Click
        Application.Exit()
    End Sub

    'search
    Private Sub btn_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Search.Click
        'validation
        If txt_SeachWords.Text = "" Then
            MessageBox.Show("Must enter one or more key words to seach.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' IsNumeric also accepts decimals and negatives; the range check only keeps CInt from
        ' overflowing. For example "2.5" passes and CInt rounds it to 2.
        If Not IsNumeric(cmb_NumberOfResults.Text) OrElse Math.Abs(CDbl(cmb_NumberOfResults.Text)) > Integer.MaxValue Then
            MessageBox.Show("Number of results must be a numeric value.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim strQuery As String

        ' Escaping stops spaces, "&" or "=" in the search words from splitting the string into
        ' extra parameters.
        strQuery = "zoom_query=" & Uri.EscapeDataString(txt_SeachWords.Text)

        strQuery &= "&zoom_per_page=" & CInt(cmb_NumberOfResults.Text)

        If rdb_AllWord.Checked = True Then
            strQuery &= "&zoom_and=1"
        Else
            strQuery &= "&zoom_and=0"
        End If

        'display response
        wbr_Search.DocumentText = get_SearchResponse(strQuery)

    End Sub

    Private Function get_SearchResponse(ByVal paramStr As String) As String
        Try
            Dim startInfo As New ProcessStartInfo

            ' Under the CGI standard the program reads the request from the REQUEST_METHOD and
            ' QUERY_STRING environment variables; both, and the output redirection, need
            ' UseShellExecute False.
            startInfo.FileName = CGI_FullPath
            startInfo.EnvironmentVariables("REQUEST_METHOD") = "GET"
            startInfo.EnvironmentVariables("QUERY_STRING") = paramStr

            startInfo.RedirectStandardInput = False
            startInfo.RedirectStandardOutput = True
            startInfo.UseShellExecute = False
            startInfo.CreateNoWindow = True

            'start processing
            Dim p As Process = Process.Start(startInfo)

            'skip the header line
            p.StandardOutput.ReadLine()

            'return response
            Dim strResponse As String = p.StandardOutput.ReadToEnd()

            ' All output is read before waiting, so the child cannot stall on a full output pipe
            ' while this thread waits for it to exit.
            p.WaitForExit()
            p.Dispose()
            get_SearchResponse = strResponse
        Catch ex As Exception
            ' Any failure, such as search.cgi missing next to the executable so that Process.Start
            ' throws, is shown as this HTML message instead.
            get_SearchResponse = "<b>Unexpected error has occurred. Please try again.</b>" & "<br><br>" & _
                                 "If the problem persis, verify the zoom search engine."
        End Try
    End Function

    'return the location of the cgi file - assume the cgi file stored in the same path as the gui executable file
    Private ReadOnly Property CGI_FullPath()
        Get
            ' BaseDirectory ends with a path separator, so plain concatenation gives a full file
            ' path.
            Return AppDomain.CurrentDomain.BaseDirectory & "search.cgi"
        End Get
    End Property

    'virtual browse of the search key result link
    Private Sub wbr_Search_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wbr_Search.Navigating
        Dim strQuery As String = e.Url.Query

        'if this is a cgi call
        If e.Url.AbsolutePath.EndsWith("search.cgi") AndAlso strQuery <> "" Then
            ' Uri.Query keeps its leading "?", which is dropped so the string matches the form
            ' built by the search button.
            If strQuery.StartsWith("?") Then strQuery = strQuery.Remove(0, 1)

            ' Cancelled so the browser does not try to load the script file itself; the output is
            ' shown instead.
            e.Cancel = True
            wbr_Search.DocumentText = get_SearchResponse(strQuery)
        Else
            'this is external link...just navigate it
            If e.Url.AbsoluteUri <> "about:blank" Then
                ' Setting DocumentText navigates to about:blank, so that case is left to proceed
                ' or results would never appear; every other link opens in a new window.
                wbr_Search.Navigate(e.Url.AbsoluteUri, True)
                e.Cancel = True
            End If
        End If
    End Sub

    'about Valtarix.com
    Private Sub btn_ValtaRixWebSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ValtaRixWebSite.Click
        Process.Start("http://www.valtarix.com")
    End Sub
    'about
    Private Sub btn_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_About.Click
        Dim AboutFrm As New About
        AboutFrm.ShowDialog()
    End Sub

    Private Sub Main_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        'minimum size
        If Me.Width < _FormWidth Then
            Me.Width = _FormWidth
            grp_Browser.Width = _GrpWidth
            wbr_Search.Width = _WbrWidth
        Else
            ' The group and browser grow by the same amount as the form, e.g. a form widened from
            ' 800 to 1000 turns a 600-wide browser into 800.
            grp_Browser.Width = _GrpWidth + Me.Width - _FormWidth
            wbr_Search.Width = _WbrWidth + Me.Width - _FormWidth
        End If

        If Me.Height < _FormHeight Then
            Me.Height = _FormHeight
            grp_Browser.Height = _GrpHeight
            wbr_Search.Height = _WbrHeight
        Else
            grp_Browser.Height = _GrpHeight + Me.Height - _FormHeight
            wbr_Search.Height = _WbrHeight + Me.Height - _FormHeight
        End If
    End Sub
End Class
