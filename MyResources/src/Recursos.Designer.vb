Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class Recursos

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MyResources.Recursos", GetType(Recursos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property article_afegir() As String
            Get
                Return ResourceManager.GetString("article_afegir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property article_eliminar() As String
            Get
                Return ResourceManager.GetString("article_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property article_gestioDArticles() As String
            Get
                Return ResourceManager.GetString("article_gestioDArticles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property article_vol_eliminar() As String
            Get
                Return ResourceManager.GetString("article_vol_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_acceptar() As String
            Get
                Return ResourceManager.GetString("button_acceptar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_addLinea() As String
            Get
                Return ResourceManager.GetString("button_addLinea", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_anular() As String
            Get
                Return ResourceManager.GetString("button_anular", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_aplicar() As String
            Get
                Return ResourceManager.GetString("button_aplicar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_facturar() As String
            Get
                Return ResourceManager.GetString("button_facturar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_guardar() As String
            Get
                Return ResourceManager.GetString("button_guardar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_modificar() As String
            Get
                Return ResourceManager.GetString("button_modificar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property button_tornarALlista() As String
            Get
                Return ResourceManager.GetString("button_tornarALlista", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_article() As String
            Get
                Return ResourceManager.GetString("camps_article", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_client() As String
            Get
                Return ResourceManager.GetString("camps_client", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_cp() As String
            Get
                Return ResourceManager.GetString("camps_cp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_data() As String
            Get
                Return ResourceManager.GetString("camps_data", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_dataalta() As String
            Get
                Return ResourceManager.GetString("camps_dataalta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_databaixa() As String
            Get
                Return ResourceManager.GetString("camps_databaixa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_descripcio() As String
            Get
                Return ResourceManager.GetString("camps_descripcio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_direccio() As String
            Get
                Return ResourceManager.GetString("camps_direccio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_editar() As String
            Get
                Return ResourceManager.GetString("camps_editar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_eliminar() As String
            Get
                Return ResourceManager.GetString("camps_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_Email() As String
            Get
                Return ResourceManager.GetString("camps_Email", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_estadistiques() As String
            Get
                Return ResourceManager.GetString("camps_estadistiques", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_estat() As String
            Get
                Return ResourceManager.GetString("camps_estat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_factura() As String
            Get
                Return ResourceManager.GetString("camps_factura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_import() As String
            Get
                Return ResourceManager.GetString("camps_import", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_iva() As String
            Get
                Return ResourceManager.GetString("camps_iva", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_movil() As String
            Get
                Return ResourceManager.GetString("camps_movil", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_NIF() As String
            Get
                Return ResourceManager.GetString("camps_NIF", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_nom() As String
            Get
                Return ResourceManager.GetString("camps_nom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_pais() As String
            Get
                Return ResourceManager.GetString("camps_pais", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_poblacio() As String
            Get
                Return ResourceManager.GetString("camps_poblacio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_preu() As String
            Get
                Return ResourceManager.GetString("camps_preu", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_proveidor() As String
            Get
                Return ResourceManager.GetString("camps_proveidor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_provincia() As String
            Get
                Return ResourceManager.GetString("camps_provincia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_quantitat() As String
            Get
                Return ResourceManager.GetString("camps_quantitat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_telefon() As String
            Get
                Return ResourceManager.GetString("camps_telefon", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_telefoncontacte() As String
            Get
                Return ResourceManager.GetString("camps_telefoncontacte", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_unitats() As String
            Get
                Return ResourceManager.GetString("camps_unitats", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_visualitzar() As String
            Get
                Return ResourceManager.GetString("camps_visualitzar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property camps_web() As String
            Get
                Return ResourceManager.GetString("camps_web", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property client_afegir() As String
            Get
                Return ResourceManager.GetString("client_afegir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property client_clients() As String
            Get
                Return ResourceManager.GetString("client_clients", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property client_eliminar() As String
            Get
                Return ResourceManager.GetString("client_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property client_gestioDeClients() As String
            Get
                Return ResourceManager.GetString("client_gestioDeClients", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property client_vol_eliminar() As String
            Get
                Return ResourceManager.GetString("client_vol_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_desconocido() As String
            Get
                Return ResourceManager.GetString("err_desconocido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_DuplicateEmail() As String
            Get
                Return ResourceManager.GetString("err_DuplicateEmail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_DuplicateUserName() As String
            Get
                Return ResourceManager.GetString("err_DuplicateUserName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_InvalidAnswer() As String
            Get
                Return ResourceManager.GetString("err_InvalidAnswer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_InvalidEmail() As String
            Get
                Return ResourceManager.GetString("err_InvalidEmail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_InvalidPassword() As String
            Get
                Return ResourceManager.GetString("err_InvalidPassword", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_InvalidQuestion() As String
            Get
                Return ResourceManager.GetString("err_InvalidQuestion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_InvalidUserName() As String
            Get
                Return ResourceManager.GetString("err_InvalidUserName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_MemberGeneric() As String
            Get
                Return ResourceManager.GetString("err_MemberGeneric", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_ProviderError() As String
            Get
                Return ResourceManager.GetString("err_ProviderError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_rellenetodoscampos() As String
            Get
                Return ResourceManager.GetString("err_rellenetodoscampos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_UserRejected() As String
            Get
                Return ResourceManager.GetString("err_UserRejected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property err_usuariopasswordexistent() As String
            Get
                Return ResourceManager.GetString("err_usuariopasswordexistent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_balanc_total() As String
            Get
                Return ResourceManager.GetString("est_balanc_total", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_estadistiques() As String
            Get
                Return ResourceManager.GetString("est_estadistiques", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_totalcobr() As String
            Get
                Return ResourceManager.GetString("est_totalcobr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_totalcompres() As String
            Get
                Return ResourceManager.GetString("est_totalcompres", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_totalpagado() As String
            Get
                Return ResourceManager.GetString("est_totalpagado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_totalptecobr() As String
            Get
                Return ResourceManager.GetString("est_totalptecobr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_totalptepag() As String
            Get
                Return ResourceManager.GetString("est_totalptepag", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property est_totalvendes() As String
            Get
                Return ResourceManager.GetString("est_totalvendes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fact_detalls() As String
            Get
                Return ResourceManager.GetString("fact_detalls", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fact_eliminar() As String
            Get
                Return ResourceManager.GetString("fact_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fact_gestioDeFactures() As String
            Get
                Return ResourceManager.GetString("fact_gestioDeFactures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fact_vol_eliminar() As String
            Get
                Return ResourceManager.GetString("fact_vol_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property file_denegar() As String
            Get
                Return ResourceManager.GetString("file_denegar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property file_llegirPend() As String
            Get
                Return ResourceManager.GetString("file_llegirPend", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property general_index() As String
            Get
                Return ResourceManager.GetString("general_index", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_activatenweb() As String
            Get
                Return ResourceManager.GetString("label_activatenweb", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_articles() As String
            Get
                Return ResourceManager.GetString("label_articles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_balanç() As String
            Get
                Return ResourceManager.GetString("label_balanç", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_cobraments() As String
            Get
                Return ResourceManager.GetString("label_cobraments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_datafi() As String
            Get
                Return ResourceManager.GetString("label_datafi", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_dataIni() As String
            Get
                Return ResourceManager.GetString("label_dataIni", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_descompte() As String
            Get
                Return ResourceManager.GetString("label_descompte", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_estfact() As String
            Get
                Return ResourceManager.GetString("label_estfact", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_factures() As String
            Get
                Return ResourceManager.GetString("label_factures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_filtre() As String
            Get
                Return ResourceManager.GetString("label_filtre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_import() As String
            Get
                Return ResourceManager.GetString("label_import", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_IVA() As String
            Get
                Return ResourceManager.GetString("label_IVA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_linia() As String
            Get
                Return ResourceManager.GetString("label_linia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_llibreiva() As String
            Get
                Return ResourceManager.GetString("label_llibreiva", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_num_venc() As String
            Get
                Return ResourceManager.GetString("label_num_venc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_obs() As String
            Get
                Return ResourceManager.GetString("label_obs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_ordre() As String
            Get
                Return ResourceManager.GetString("label_ordre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_pagaments() As String
            Get
                Return ResourceManager.GetString("label_pagaments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_pagina() As String
            Get
                Return ResourceManager.GetString("label_pagina", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_pressupost() As String
            Get
                Return ResourceManager.GetString("label_pressupost", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_pressupostos() As String
            Get
                Return ResourceManager.GetString("label_pressupostos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_suma() As String
            Get
                Return ResourceManager.GetString("label_suma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property label_usuaris() As String
            Get
                Return ResourceManager.GetString("label_usuaris", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property login_contrassenya() As String
            Get
                Return ResourceManager.GetString("login_contrassenya", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property login_iniciarSessio() As String
            Get
                Return ResourceManager.GetString("login_iniciarSessio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property login_nomUsuari() As String
            Get
                Return ResourceManager.GetString("login_nomUsuari", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property login_regadmin() As String
            Get
                Return ResourceManager.GetString("login_regadmin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property login_tancarsessio() As String
            Get
                Return ResourceManager.GetString("login_tancarsessio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msg_gotofactura() As String
            Get
                Return ResourceManager.GetString("msg_gotofactura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property msg_sessioninicomo() As String
            Get
                Return ResourceManager.GetString("msg_sessioninicomo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nom_empresa() As String
            Get
                Return ResourceManager.GetString("nom_empresa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pressup_afegir() As String
            Get
                Return ResourceManager.GetString("pressup_afegir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pressup_detalls() As String
            Get
                Return ResourceManager.GetString("pressup_detalls", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pressup_gestiopressupostos() As String
            Get
                Return ResourceManager.GetString("pressup_gestiopressupostos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property proveidor_afegir() As String
            Get
                Return ResourceManager.GetString("proveidor_afegir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property proveidor_eliminar() As String
            Get
                Return ResourceManager.GetString("proveidor_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property proveidor_gestioDeProveidors() As String
            Get
                Return ResourceManager.GetString("proveidor_gestioDeProveidors", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property proveidor_proveidors() As String
            Get
                Return ResourceManager.GetString("proveidor_proveidors", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property proveidor_vol_eliminar() As String
            Get
                Return ResourceManager.GetString("proveidor_vol_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property slogan() As String
            Get
                Return ResourceManager.GetString("slogan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property user_afegir() As String
            Get
                Return ResourceManager.GetString("user_afegir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property user_eliminar() As String
            Get
                Return ResourceManager.GetString("user_eliminar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property user_gesiocompte() As String
            Get
                Return ResourceManager.GetString("user_gesiocompte", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property user_gestioDUsuaris() As String
            Get
                Return ResourceManager.GetString("user_gestioDUsuaris", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property user_vol_eliminar() As String
            Get
                Return ResourceManager.GetString("user_vol_eliminar", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
