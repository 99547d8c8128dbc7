<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The jobs of both programs, run through each main window's own code (under Xvfb), with the
' search.cgi stand-in and its pages beside the test binaries.
Public Class FrontEndTests
    Implements IDisposable

    ' Each program's main window, and the name of its Search button.
    Public Shared ReadOnly Programs As New TheoryData(Of Type, String) From {
        {GetType(ZoomFrontEnd_v1.Main), "btn_Seach"},
        {GetType(CGIFrontEnd.Main), "btn_Search"}}

    Private _form As Form

    Shared Sub New()
        ' xunit names the tests' folder as their AppDomain's base without the "/" at its end that a
        ' started program's base has, and the programs put "search.cgi" right after it.
        Dim setup As AppDomainSetup = GetType(AppDomain).GetMethod("get_SetupInformationNoCopy", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(AppDomain.CurrentDomain, Nothing)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase += "/"
    End Sub

    ' Opens the main window as the program's start does.
    Private Sub Open(ByVal mainType As Type)
        _form = CType(Activator.CreateInstance(mainType), Form)
        _form.Show()
        PageProbe.Attach(Find("wbr_Search"))
    End Sub

    Private Function Find(ByVal name As String) As Object
        Return _form.Controls.Find(name, True)(0)
    End Function

    ' Clicks the button and, once the modal dialog that it opens shows, clicks that dialog's own
    ' button; returns the dialog's title and texts, or Nothing when no dialog opened.
    Private Function ClickIntoDialog(ByVal button As Object) As String
        Dim shown As String = Nothing
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each dialog As Form In Application.OpenForms
                                        If dialog.Modal Then
                                            closer.Stop()
                                            shown = dialog.Text + " " + String.Join(" ", dialog.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                            If dialog.AcceptButton Is Nothing Then dialog.Close() Else dialog.AcceptButton.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        button.PerformClick()
        closer.Dispose()
        Return shown
    End Function

    ' Raises the browser's Navigating event for the address; returns whether the handler cancelled it.
    Private Function Navigate(ByVal address As Uri) As Boolean
        Dim args As New WebBrowserNavigatingEventArgs(address, "")
        GetType(WebBrowser).GetMethod("OnNavigating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find("wbr_Search"), New Object() {args})
        Return args.Cancel
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _form IsNot Nothing Then _form.Dispose()
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub Start_ShowsTenResultsAPage(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Assert.Equal("10", Find("cmb_NumberOfResults").Text)
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub Exit_ClosesTheWindow(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Find("btn_Exit").PerformClick()
        Assert.DoesNotContain(_form, Application.OpenForms.Cast(Of Form))
        ' Takes the quit message that Exit posts, which would end the next test's modal dialog at once.
        Application.DoEvents()
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub About_OpensModalWithTheProgramsNameAndClosesWithOK(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Dim shown As String = ClickIntoDialog(Find("btn_About"))
        Assert.StartsWith("About " + mainType.Assembly.GetName().Name, shown)
        Assert.Contains("Version 1.0.0.0", shown)
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Modal)
        Assert.True(_form.Visible)
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub Search_AnyAndAllWordsGiveTheirResults(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Find("txt_SeachWords").Text = "sunny garden"
        Find(searchButton).PerformClick()
        Assert.Contains("5 results found", Find("wbr_Search").DocumentText)

        Find("rdb_AllWord").Checked = True
        Find(searchButton).PerformClick()
        Assert.Contains("2 results found", Find("wbr_Search").DocumentText)
        Assert.Contains("pears.html", Find("wbr_Search").DocumentText)
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub Search_EscapesWordsWithSpaceAndAmpersand(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Find("txt_SeachWords").Text = "apple & pear"
        Find(searchButton).PerformClick()
        Assert.Contains("Search results for: <b>apple &amp; pear</b>", Find("wbr_Search").DocumentText)
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub Search_WarnsAndRunsNothingWithoutWordsOrWithATextNumber(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Assert.StartsWith(_form.Text, ClickIntoDialog(Find(searchButton)))

        Find("txt_SeachWords").Text = "sunny"
        Find("cmb_NumberOfResults").Text = "ten"
        Assert.StartsWith(_form.Text, ClickIntoDialog(Find(searchButton)))
        Assert.Equal("", Find("wbr_Search").DocumentText)
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub Search_WithoutSearchCgiShowsTheErrorPage(ByVal mainType As Type, ByVal searchButton As String)
        Dim cgi As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "search.cgi")
        Open(mainType)
        Find("txt_SeachWords").Text = "sunny"
        File.Move(cgi, cgi + ".away")
        Try
            Find(searchButton).PerformClick()
        Finally
            File.Move(cgi + ".away", cgi)
        End Try
        Assert.Contains("Unexpected error has occurred", Find("wbr_Search").DocumentText)
    End Sub

    <Theory, MemberData(NameOf(Programs))>
    Public Sub ResultLink_RunsSearchCgiOnlyForItsOwnQueries(ByVal mainType As Type, ByVal searchButton As String)
        Open(mainType)
        Find("txt_SeachWords").Text = "sunny"
        Find("cmb_NumberOfResults").Text = "2"
        Find(searchButton).PerformClick()
        Dim link As String = Regex.Match(Find("wbr_Search").DocumentText, "href=""(search\.cgi\?[^""]*zoom_page=2[^""]*)""").Groups(1).Value

        ' The page is shown as about:blank, which the relative link is resolved against. The browser
        ' follows neither that link nor another one itself, but it does load about:blank.
        Assert.True(Navigate(New Uri(New Uri("about:blank"), link)))
        Dim secondPage As String = Find("wbr_Search").DocumentText
        Assert.Contains("roses.html", secondPage)
        Assert.DoesNotContain("apples.html", secondPage)

        Assert.False(Navigate(New Uri("about:blank")))
        Assert.True(Navigate(New Uri(Regex.Match(secondPage, "href=""(file:[^""]*)""").Groups(1).Value)))
        Assert.Equal(secondPage, Find("wbr_Search").DocumentText)
    End Sub

    <Fact>
    Public Sub Resize_GrowsTheResultsWithTheWindowButNotBelowItsSizeAtLoad_CGIFrontEnd()
        Open(GetType(CGIFrontEnd.Main))
        Dim group As Control = Find("grp_Browser"), browser As Control = Find("wbr_Search")
        Dim formAtLoad As Size = _form.Size, groupAtLoad As Size = group.Size, browserAtLoad As Size = browser.Size
        Dim resizeEnd As MethodInfo = GetType(Form).GetMethod("OnResizeEnd", BindingFlags.NonPublic Or BindingFlags.Instance)

        _form.Size = formAtLoad + New Size(100, 50)
        resizeEnd.Invoke(_form, New Object() {EventArgs.Empty})
        Assert.Equal(groupAtLoad + New Size(100, 50), group.Size)
        Assert.Equal(browserAtLoad + New Size(100, 50), browser.Size)

        _form.Size = formAtLoad - New Size(100, 50)
        resizeEnd.Invoke(_form, New Object() {EventArgs.Empty})
        Assert.Equal(formAtLoad, _form.Size)
        Assert.Equal(groupAtLoad, group.Size)
        Assert.Equal(browserAtLoad, browser.Size)
    End Sub
End Class
