' Mono's WebBrowser has no engine here: the page that the form gives DocumentText is dropped and
' DocumentText reads back "". This proxy stands in the browser's place for its engine, passes every
' call on to it, and keeps the page that DocumentText is given so that DocumentText reads it back.
Friend Class PageProbe
    Inherits RealProxy
    Implements IRemotingTypeInfo

    Private ReadOnly _engine As Object
    Private _page As String = ""

    Public Shared Sub Attach(ByVal browser As WebBrowser)
        Dim engine As FieldInfo = GetType(WebBrowserBase).GetField("webHost", BindingFlags.NonPublic Or BindingFlags.Instance)
        engine.SetValue(browser, New PageProbe(engine.FieldType, engine.GetValue(browser)).GetTransparentProxy())
    End Sub

    Private Sub New(ByVal engineType As Type, ByVal engine As Object)
        MyBase.New(engineType)
        _engine = engine
    End Sub

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        Dim calling As IMethodCallMessage = CType(msg, IMethodCallMessage)
        Dim result As Object = Nothing
        Select Case calling.MethodName
            Case "get_Document", "get_DocumentElement" : result = GetTransparentProxy()
            Case "get_OuterHTML" : result = _page
            Case "set_OuterHTML" : _page = CStr(calling.InArgs(0))
            Case Else : result = calling.MethodBase.Invoke(_engine, calling.Args)
        End Select
        Return New ReturnMessage(result, Nothing, 0, calling.LogicalCallContext, calling)
    End Function

    Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

    Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return True
    End Function
End Class
