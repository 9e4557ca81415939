Namespace AppService

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub countSubscribersNumberCompletedEventHandler(ByVal sender As Object, ByVal e As countSubscribersNumberCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_newSessionCompletedEventHandler(ByVal sender As Object, ByVal e As e_newSessionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_sessionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As e_sessionTimeoutCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub e_sessionValidityCompletedEventHandler(ByVal sender As Object, ByVal e As e_sessionValidityCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub getUsersAppCompletedEventHandler(ByVal sender As Object, ByVal e As getUsersAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub loginFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As loginFromAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub logoutCompletedEventHandler(ByVal sender As Object, ByVal e As logoutCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub restartSubscribeAppCompletedEventHandler(ByVal sender As Object, ByVal e As restartSubscribeAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub startSubscribeAppCompletedEventHandler(ByVal sender As Object, ByVal e As startSubscribeAppCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.0.30319.1")>
    Public Delegate Sub stopSubscribeAppCompletedEventHandler(ByVal sender As Object, ByVal e As stopSubscribeAppCompletedEventArgs)

End Namespace
