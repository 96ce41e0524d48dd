Imports System.Reflection

Public Class FactoryTests

    <Fact>
    Public Sub EachCreateMethodReturnsANewPageOfItsType()
        ' Passing True makes GetType throw when the factory type is absent, failing the test
        ' instead of yielding Nothing.
        Dim factory As Type = GetType(ASP.global_asax).Assembly.GetType("__ASP.FastObjectFactory_app_web_hvhobuss", True)
        Dim creators As MethodInfo() = factory.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(method) method.Name.StartsWith("Create_")).ToArray()
        Assert.Equal(17, creators.Length)
        For Each creator As MethodInfo In creators
            Dim page As Object = creator.Invoke(Nothing, Nothing)
            ' The expected type name is the method name after Create_ASP_; for example,
            ' Create_ASP_x_aspx must return an ASP.x_aspx.
            Assert.Equal("ASP." & creator.Name.Substring("Create_ASP_".Length), page.GetType().FullName)
            ' A second call must return a new instance, not a cached one.
            Assert.NotSame(page, creator.Invoke(Nothing, Nothing))
        Next
    End Sub
End Class
