' Stand-in for the search engine's CGI program, search.cgi, which a user places beside the front
' end and which can't be had here. Like a CGI program under a web server, it reads its request
' from REQUEST_METHOD and QUERY_STRING, searches the HTML pages in the folder "pages" beside it and
' prints a header line, a blank line and the page of results.
Module SearchCgi

    Sub Main()
        Dim query As String = ""
        If Environment.GetEnvironmentVariable("REQUEST_METHOD") = "GET" Then
            query = Environment.GetEnvironmentVariable("QUERY_STRING")
        End If

        'zoom_query, zoom_per_page, zoom_and and zoom_page, with %XX and + decoded
        Dim params As New Dictionary(Of String, String)
        For Each pair As String In If(query, "").Split("&"c)
            Dim parts() As String = pair.Split(New Char() {"="c}, 2)
            If parts.Length = 2 Then params(parts(0)) = Uri.UnescapeDataString(parts(1).Replace("+", " "))
        Next
        Dim words As String = Param(params, "zoom_query", "")
        Dim perPage As Integer = Math.Max(1, CInt(Param(params, "zoom_per_page", "10")))
        Dim matchAll As String = Param(params, "zoom_and", "0")
        Dim page As Integer = CInt(Param(params, "zoom_page", "1"))

        Console.WriteLine("Content-type: text/html")
        Console.WriteLine()
        Console.WriteLine("<html><body>")

        Dim wordList() As String = words.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
        If wordList.Length = 0 Then
            Console.WriteLine("<p>No search words were entered.</p>")
        Else
            Console.WriteLine("<p>Search results for: <b>" + WebUtility.HtmlEncode(words) + "</b></p>")
            Dim results As List(Of Result) = Search(wordList, matchAll = "1")

            If results.Count = 0 Then
                Console.WriteLine("<p>No results were found.</p>")
            Else
                Console.WriteLine("<p>" + CStr(results.Count) + " results found.</p>")
                For Each found As Result In results.Skip((page - 1) * perPage).Take(perPage)
                    Console.WriteLine("<p><a href=""" + found.Address + """>" + WebUtility.HtmlEncode(found.Title) + "</a><br>" + _
                                      WebUtility.HtmlEncode(Left(found.Text, 100)) + "</p>")
                Next

                ' Links to the other result pages, which the front end runs again through search.cgi
                Dim pageCount As Integer = (results.Count - 1) \ perPage + 1
                If pageCount > 1 Then
                    Console.Write("<p>Result pages:")
                    For n As Integer = 1 To pageCount
                        If n = page Then
                            Console.Write(" <b>" + CStr(n) + "</b>")
                        Else
                            Console.Write(" <a href=""search.cgi?zoom_query=" + Uri.EscapeDataString(words) + "&zoom_page=" + CStr(n) + _
                                          "&zoom_per_page=" + CStr(perPage) + "&zoom_and=" + matchAll + """>" + CStr(n) + "</a>")
                        End If
                    Next
                    Console.WriteLine("</p>")
                End If
            End If
        End If

        Console.WriteLine("</body></html>")
    End Sub

    Private Function Param(ByVal params As Dictionary(Of String, String), ByVal name As String, ByVal absent As String) As String
        If params.ContainsKey(name) Then Return params(name)
        Return absent
    End Function

    Private Class Result
        Public Address As String
        Public Title As String
        Public Text As String
        Public Matches As Integer
    End Class

    ' Pages that hold any (or all) of the words, case-insensitive whole words in title and text,
    ' most matches first.
    Private Function Search(ByVal words() As String, ByVal matchAll As Boolean) As List(Of Result)
        Dim results As New List(Of Result)
        Dim files() As String = Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pages"), "*.html")
        Array.Sort(files)

        For Each file As String In files
            Dim html As String = IO.File.ReadAllText(file)
            Dim found As New Result
            found.Address = New Uri(file).AbsoluteUri
            found.Title = Regex.Match(html, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(1).Value
            found.Text = Regex.Replace(Regex.Replace(html, "<head>.*?</head>|<[^>]*>", " ", RegexOptions.IgnoreCase Or RegexOptions.Singleline), "\s+", " ").Trim()

            Dim wordsFound As Integer = 0
            For Each word As String In words
                Dim count As Integer = Regex.Matches(found.Title + " " + found.Text, "\b" + Regex.Escape(word) + "\b", RegexOptions.IgnoreCase).Count
                found.Matches += count
                If count > 0 Then wordsFound += 1
            Next

            If wordsFound = words.Length OrElse (wordsFound > 0 AndAlso Not matchAll) Then results.Add(found)
        Next

        Return results.OrderByDescending(Function(r) r.Matches).ToList()
    End Function
End Module
