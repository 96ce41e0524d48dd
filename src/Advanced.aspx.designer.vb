Option Strict On
Option Explicit On

Namespace ASP
    
    Partial Public Class mondo_lang_sys_forms_advanced_aspx

        '''<summary>
        '''Profile property.
        '''</summary>
        '''<remarks>
        '''Auto-generated property.
        '''</remarks>
        Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
            Get
                Return CType(Me.Context.Profile,System.Web.Profile.DefaultProfile)
            End Get
        End Property

        '''<summary>
        '''ApplicationInstance property.
        '''</summary>
        '''<remarks>
        '''Auto-generated property.
        '''</remarks>
        Protected ReadOnly Property ApplicationInstance() As Global_asax
            Get
                Return CType(Me.Context.ApplicationInstance,Global_asax)
            End Get
        End Property
    End Class
End Namespace
