' Creates web form pages through direct constructor calls: each shared function instantiates one
' page class from the ASP namespace and returns it typed as Object. Every call yields a new
' instance and nothing is cached here, although the ManageConnections and Options page
' constructors fill their shared resource fields the first time they run.
Option Strict On
Option Explicit On

Namespace __ASP

''' <summary>
''' Declared Friend, so only code in the same assembly can call these factory functions.
''' </summary>
Friend Class FastObjectFactory_app_web_hvhobuss

    ''' <summary>
    ''' Private and empty, so the class cannot be instantiated; every member is shared.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function Create_ASP_mondo_lang_sys_forms_summary_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_summary_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_statistics_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_statistics_aspx
    End Function

    ''' <summary>
    ''' The first call triggers the page constructor's one-time setup, which reads the string
    ''' resource and builds the six-path dependency list.
    ''' </summary>
    Public Shared Function Create_ASP_mondo_lang_sys_forms_manageconnections_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_manageconnections_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_activity_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_activity_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_advanced_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_advanced_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_calendar_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_calendar_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_general_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_general_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_manageshares_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_manageshares_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_manageshare_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_manageshare_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_mail_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_mail_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_addressbook_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_addressbook_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_services_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_services_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_accessdenied_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_accessdenied_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_activitychart_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_activitychart_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_shared_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_shared_aspx
    End Function

    Public Shared Function Create_ASP_mondo_lang_sys_forms_changepassword_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_changepassword_aspx
    End Function

    ''' <summary>
    ''' Works like the ManageConnections factory, but the Options page's one-time setup builds a
    ''' four-path list.
    ''' </summary>
    Public Shared Function Create_ASP_mondo_lang_sys_forms_options_aspx() As Object
        Return New ASP.mondo_lang_sys_forms_options_aspx
    End Function

End Class

End Namespace
