''' <summary>
''' Runs a local search CGI program as a child process and shows its HTML in an embedded browser. A
''' search click validates the key words and result count, builds a CGI query string and passes it
''' to get_SearchResponse, which sets CGI environment variables, captures the program's standard
''' output and returns it as page text. Links clicked inside the results that point back to
''' search.cgi are fed through the same function. Other links open in a new window.
''' </summary>
Public Class Main

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set Number of results per page to default
        cmb_NumberOfResults.SelectedIndex = 0

    End Sub

    Private Sub btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Exit.Click

        'Quit this application
        Application.Exit()

    End Sub

    Private Sub btn_Seach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Seach.Click

        'Check for key search words
        If txt_SeachWords.Text = "" Then
            ' An empty box is rejected before any query string is built, so the CGI program is
            ' never started with no query.
            MessageBox.Show("Must enter one or more key words to seach.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The range check lets CInt below convert without overflow. A fractional entry is rounded,
        ' so "12.7" is sent as 13.
        If Not IsNumeric(cmb_NumberOfResults.Text) OrElse Math.Abs(CDbl(cmb_NumberOfResults.Text)) > Integer.MaxValue Then
            MessageBox.Show("Number of results must be a numeric value.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Search parameters for Zoom CGI
        Dim paramStr As String

        ' Search query 
        paramStr = "zoom_query=" + Uri.EscapeDataString(txt_SeachWords.Text)

        ' Results per page
        paramStr = paramStr + "&zoom_per_page=" + CStr(CInt(cmb_NumberOfResults.Text))

        ' 1 = ALL 0 = ANY
        If rdb_AllWord.Checked Then
            paramStr = paramStr + "&zoom_and=1"
        Else
            paramStr = paramStr + "&zoom_and=0"
        End If

        ' Get and display search response
        wbr_Search.DocumentText = get_SearchResponse(paramStr)

    End Sub

    Private Function get_SearchResponse(ByVal paramStr As String) As String
        Try

            Dim zoomCGIProcess As Process
            Dim zoomProcessStartInfo As New ProcessStartInfo()

            ' Start the CGI executable as a child process of this program. Capture the output.
            zoomProcessStartInfo.FileName = CGI_FullPath
            ' CGI convention: with method GET, the program reads its parameters from QUERY_STRING.
            zoomProcessStartInfo.EnvironmentVariables.Item("REQUEST_METHOD") = "GET"
            zoomProcessStartInfo.EnvironmentVariables.Item("QUERY_STRING") = paramStr
            zoomProcessStartInfo.RedirectStandardInput = False
            zoomProcessStartInfo.RedirectStandardOutput = True
            ' Must be False for output redirection and the custom environment variables to take
            ' effect.
            zoomProcessStartInfo.UseShellExecute = False
            zoomCGIProcess = Process.Start(zoomProcessStartInfo)

            ' Ignore the HTTP headers.
            zoomCGIProcess.StandardOutput.ReadLine()

            ' Read the output of the CGI program
            Dim zoomCGIOutput As String
            ' Reading to the end before waiting keeps the child from blocking on a full output
            ' pipe.
            zoomCGIOutput = zoomCGIProcess.StandardOutput.ReadToEnd()
            zoomCGIProcess.WaitForExit()
            zoomCGIProcess.Dispose()

            ' Return the results
            Return zoomCGIOutput

        Catch ex As Exception
            ' Any failure, including a missing executable, is shown as HTML in the browser rather
            ' than raised.
            Return "<b>Unexpected error has occurred. Please try again.</b><br><br>" + _
                   "If the problem persis, verify the the zoom search engine."
        End Try

    End Function

    Private ReadOnly Property CGI_FullPath()
        Get
            Return AppDomain.CurrentDomain.BaseDirectory + "search.cgi"
        End Get
    End Property

    Private Sub wbr_Search_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wbr_Search.Navigating


        Dim queryString As String = e.Url.Query

        ' Result links such as "search.cgi?zoom_query=cat" are cancelled and rerun locally. The
        ' leading "?" is stripped because QUERY_STRING excludes it.
        If e.Url.AbsolutePath.EndsWith("search.cgi") AndAlso queryString <> "" Then

            If queryString.StartsWith("?") Then
                queryString = queryString.Remove(0, 1)
            End If

            e.Cancel = True
            wbr_Search.DocumentText = get_SearchResponse(queryString)
        Else

            ' Setting DocumentText itself navigates to about:blank. Letting it through is what
            ' allows the results to render.
            If e.Url.AbsoluteUri <> "about:blank" Then
                wbr_Search.Navigate(e.Url.AbsoluteUri, True)
                e.Cancel = True
            End If

        End If

    End Sub

    Private Sub btn_ValtaRixWebSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ValtaRixWebSite.Click

        Process.Start("http://www.valtarix.com")

    End Sub

    Private Sub btn_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_About.Click

        Dim frmAbout As New About
        frmAbout.ShowDialog()

    End Sub
End Class
