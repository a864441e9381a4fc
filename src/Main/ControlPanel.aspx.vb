''' <summary>
''' Builds a localized control-panel page: nine tabs of feature entries, each entry an image, a
''' hyperlink and a one-line description, and it turns off entries for features the Utility checks
''' report as unavailable. InitializeCulture runs first and picks the request culture from
''' Session("DL"), falling back to en-US. On the first request only, Page_Load stores a fingerprint
''' value in a hidden field, replaces the tab, link and label texts when the session language is
''' es-ES, pt-BR or th-TH, and then calls CheckMod. CheckMod disables whole panels or single links
''' according to Utility. Session("DL") is the only state that both steps read.
''' </summary>
Public Class ControlPanel
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Question shown above the tabs. Only its Text changes here, and only in the three language
    ''' branches. Any other language keeps the text from the markup.
    ''' </summary>
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Feature entries come as triplets of an ASPxImage, an hpN hyperlink and an lbN description
    ''' label. Page_Load rewrites the hyperlink and label of a triplet together. No image is read or
    ''' changed anywhere in this class.
    ''' </summary>
    Protected WithEvents ASPxImage3 As DevExpress.Web.ASPxEditors.ASPxImage
    ''' <summary>
    ''' Protected WithEvents fields are linked by ID to controls declared in the page markup, so
    ''' renaming a field without its markup ID breaks that link. Only the Text and Enabled
    ''' properties of these links are set here. Their navigation targets stay as the markup defines
    ''' them.
    ''' </summary>
    Protected WithEvents hp1 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb1 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage1 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp2 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb2 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage2 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp3 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb3 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage4 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp4 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb4 As DevExpress.Web.ASPxEditors.ASPxLabel
    ''' <summary>
    ''' Panel1 to Panel13 appear to group the entries. Only Panel8, Panel9 and Panel10 are
    ''' referenced in this class, and only in CheckMod. A disabled ASP.NET panel makes every control
    ''' nested inside it report as disabled too.
    ''' </summary>
    Protected WithEvents Panel2 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage5 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp5 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb5 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage6 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp6 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb6 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel3 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage7 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp7 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb7 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage8 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp8 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb8 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel4 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' The image numbers do not run in step with the hyperlink numbers. Here ASPxImage43 is
    ''' declared beside hp9, so the number alone does not show which image belongs to which entry.
    ''' </summary>
    Protected WithEvents ASPxImage43 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp9 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb9 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage47 As DevExpress.Web.ASPxEditors.ASPxImage
    ''' <summary>
    ''' This is a named entry rather than a numbered one, and each language branch sets it. The Thai
    ''' branch sets it last, after hp44. The position makes no difference because every assignment
    ''' in the branches is independent of the others.
    ''' </summary>
    Protected WithEvents hpTempAccessLevel As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lbTempAccessLevel As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage44 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp10 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb10 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage48 As DevExpress.Web.ASPxEditors.ASPxImage
    ''' <summary>
    ''' Reserved-card entry, set in all three language branches next to the temporary-card entries.
    ''' </summary>
    Protected WithEvents hpReserv As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lbReserv As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage45 As DevExpress.Web.ASPxEditors.ASPxImage
    ''' <summary>
    ''' hp111 and hp112 are separate controls from hp11 and hp12. The extra digit does not link
    ''' them, and they sit in a different group of entries.
    ''' </summary>
    Protected WithEvents hp111 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb111 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage46 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp112 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb112 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel1 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage13 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp11 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb11 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage14 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp12 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb12 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage9 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp13 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb13 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage10 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp14 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb14 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage11 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp15 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb15 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage12 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp16 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb16 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage15 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp17 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb17 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage16 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp18 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb18 As DevExpress.Web.ASPxEditors.ASPxLabel
    ''' <summary>
    ''' hp201 is the last entry declared before Panel5 and is unrelated to hp20. Its texts are set
    ''' between hp18 and hp19 in every branch.
    ''' </summary>
    Protected WithEvents ASPxImage49 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp201 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb201 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel5 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage17 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp19 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb19 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage18 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp20 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb20 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel6 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage19 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp21 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb21 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage20 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp22 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb22 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage21 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp23 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb23 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage22 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp24 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb24 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel7 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage23 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp25 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb25 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage24 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp26 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb26 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage25 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp27 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb27 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage26 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp28 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb28 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel8 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage27 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp29 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb29 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage28 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp30 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb30 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage29 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp31 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb31 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage30 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp32 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb32 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel9 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage31 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp33 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb33 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage32 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp34 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb34 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel10 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage35 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp35 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb35 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage36 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp36 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb36 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage37 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp37 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb37 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage38 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp38 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb38 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage39 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp39 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb39 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage40 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp40 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb40 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel11 As System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxImage33 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp41 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb41 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage34 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp42 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb42 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage41 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp43 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb43 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents ASPxImage42 As DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents hp44 As DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents lb44 As DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Panel12 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Tab pages are addressed only by position, 0 to 8, in Page_Load. The markup must therefore
    ''' keep at least nine pages in the order the translated captions assume. Reordering the tabs
    ''' there silently mislabels them here.
    ''' </summary>
    Protected WithEvents MainPageControl As DevExpress.Web.ASPxTabControl.ASPxPageControl
    ''' <summary>
    ''' Round panel wrapping the page. Only its HeaderText is localized.
    ''' </summary>
    Protected WithEvents ASPxRoundPanel1 As DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    ''' <summary>
    ''' Receives the result of Utility.CheckFingerPrint on the first request only. As a hidden
    ''' field, its value travels with the form on each postback, where client or server code can
    ''' read it back.
    ''' </summary>
    Protected WithEvents hiddenFingerPrint As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Panel13 As System.Web.UI.WebControls.Panel

    ''' <summary>
    ''' ASP.NET calls InitializeCulture early in the page lifecycle, before controls are created and
    ''' loaded. A culture set here is therefore already active when Page_Load runs and when values
    ''' are formatted for display.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim language As String
        ' Session("DL") is the session-wide language code, shared with Page_Load. A missing
        ' session entry compares equal to "" under Visual Basic's late-bound string comparison, so
        ' both "missing" and "empty" fall to en-US. Any other non-empty value is used as given,
        ' for example "pt-BR".
        If Not Session("DL") = "" Then
            language = Session("DL").ToString
        Else
            language = ("en-US")
        End If
        ' The Page properties are set first. The thread cultures are then assigned explicitly, so
        ' the values on the next two lines are the ones in force for the rest of the request.
        UICulture = language
        Culture = language
        ' CreateSpecificCulture turns a neutral name such as "es" into a specific culture such as
        ' es-ES. This matters because formatting of dates and numbers needs a specific culture. An
        ' unknown name throws here, and the request fails before the page loads.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(language)
        ' The UI culture is built directly from the same name. Unlike the formatting culture
        ' above, it may stay neutral, which affects only resource lookup.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(language)
        ' The base implementation is called after the cultures are set, so anything it does sees
        ' the chosen culture.
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All text and feature setup runs only on the first GET. On postbacks this block is
        ' skipped, and the controls keep whatever text and enabled state they restore for
        ' themselves.
        If Not Page.IsPostBack Then
            ' A Utility instance is created just for the fingerprint call and released right
            ' after. CheckMod creates its own instance later.
            Dim util As New Utility
            hiddenFingerPrint.Value = util.CheckFingerPrint
            util = Nothing
            ' The branches match the session value exactly against three culture names. en-US or
            ' any other value, such as fr-FR, leaves every markup text unchanged.
            ' InitializeCulture still applies that culture to formatting, so a French session gets
            ' French number formats but markup texts.
            If Session("DL") = "es-ES" Then
                Label1.Text = "¿Con cuáles funciones le gustaría trabajar?"
                ASPxRoundPanel1.HeaderText = "Panel de Control"
                ' Tab captions, set by index: general setup, access groups, floor plan, software
                ' users, alarms, I/O, cameras, attendance, and other.
                Me.MainPageControl.TabPages.Item(0).Text = "Configuración General"
                Me.MainPageControl.TabPages.Item(1).Text = "Grupo Acceso"
                Me.MainPageControl.TabPages.Item(2).Text = "Planta del Piso"
                Me.MainPageControl.TabPages.Item(3).Text = "Usuario de Software"
                Me.MainPageControl.TabPages.Item(4).Text = "Configuración de Alarmas"
                Me.MainPageControl.TabPages.Item(5).Text = "Configuración de IO"
                Me.MainPageControl.TabPages.Item(6).Text = "Configuración de Cámaras"
                Me.MainPageControl.TabPages.Item(7).Text = "Control de Asistencia"
                Me.MainPageControl.TabPages.Item(8).Text = "Otro"

                ' From here on each pair sets a hyperlink caption and its description label. The
                ' groups follow the tab order of the captions above.
                hp1.Text = "Controlador de Puerta"
                lb1.Text = "Adicionar puerta, Editar y Eliminar puerta"

                hp2.Text = "Nivel de acceso "
                lb2.Text = "Configurar nivel de acceso del sistema"

                hp3.Text = "Zona horaria"
                lb3.Text = "Adicionar zona horaria, Editar y Eliminar zona horaria "

                hp4.Text = "Configurar Horario"
                lb4.Text = "Adicionar configuración horario, Editar y Eliminar configuración horario"

                hp5.Text = "B.D de Tarjetas"
                lb5.Text = "Adicionar tarjeta, Editar y Eliminar tarjeta"

                hp6.Text = "Banco de Datos Visitantes"
                lb6.Text = "Adicionar visitante, Editar y Eliminar visitante"

                hp7.Text = "Lista de Feriados"
                lb7.Text = "Adicionar feriado, Editar y Eliminar feriado"


                hp8.Text = "Configurar Bits del Lector"
                lb8.Text = "Configurar controlador sistema de bit de lector "

                hp9.Text = "Administración de Tarjeta Temporaria"
                lb9.Text = "Administrar tarjeta temporaria del personal"

                hp10.Text = "Dispositivo Biometrico"
                lb10.Text = "Dispositivo Biometrico"

                hp111.Text = "Registrar la huella"
                lb111.Text = "Registrar la huella"

                hp112.Text = "Utilitaro Biometrico"
                lb112.Text = "Utilitaro Biometrico"

                hpTempAccessLevel.Text = "Nivel de Acceso Temporal"
                lbTempAccessLevel.Text = "Gestione Personal Acceso temporal de vez en cuando"

                hpReserv.Text = "Tarjetas temporales reservados"
                lbReserv.Text = "Gestione la tarjeta para ser reservado para uso de la tarjeta temporal. "

                ' Entries from hp11 through hp18 and hp201 make up the access-group tab. CheckMod
                ' later may disable hp12, hp13, hp14 and hp18 among them.
                hp11.Text = "Grupo Acceso Tarjeta"
                lb11.Text = "Administrar grupo de nivel de acceso "

                hp12.Text = "Grupo Acceso Ascensor"
                lb12.Text = "Administrar grupo de nivel de acceso ascensor"

                hp13.Text = "Grupo Anti PassBack global "
                lb13.Text = "Grupo Anti PassBack global "


                hp14.Text = "Nivel de Acceso Ascensor"
                lb14.Text = "Intervalo de Acceso Ascensor"

                hp15.Text = "Grupo – Evento de Transacción"
                lb15.Text = "Grupo de lista de transacciones online"

                hp16.Text = "Grupo Rastreo de Tarjeta"
                lb16.Text = "Grupo rastreo de tarjeta"

                hp17.Text = "Grupo auto- eliminar tarjetas"
                lb17.Text = "Grupo auto- eliminar tarjetas"

                hp18.Text = "Grupo alarma de incendio"
                lb18.Text = "Grupo alarma de incendio"

                hp201.Text = "Nivel de acceso del estante"
                lb201.Text = "Nivel de acceso del estante"

                ' Floor-plan entries. CheckMod leaves these alone, so they are never disabled by
                ' this class.
                hp19.Text = "Planta del Piso"
                lb19.Text = "Adicionar planta de piso, Editar y Borrar planta de piso"

                hp20.Text = "Planta de Piso Online"
                lb20.Text = "Planta de Piso Online"

                hp21.Text = "Usuario"
                lb21.Text = "Adicionar, Editar ou Apagar Usuario"

                hp22.Text = "Rol Usuario"
                lb22.Text = "Configurar función grupo usuario "


                hp23.Text = "Grupo usuario"
                lb23.Text = "Adicionar grupo usuario, Editar y Eliminar grupo usuario"

                ' hp24 gets the same placeholder caption and an empty description in every
                ' language branch. The entry stays visible but shows no real text.
                hp24.Text = "EMPTY"
                lb24.Text = ""

                ' Alarm entries hp25 to hp28. CheckMod can disable them as a block through Panel8
                ' or Panel9 when the alarm check fails.
                hp25.Text = "Parámetro de Alarma"
                lb25.Text = "Adicionar Parámetro de Alarma, Editar y Eliminar Parámetro de Alarma"

                hp26.Text = "Ponto de Alarme"
                lb26.Text = "Adicionar Punto de Alarma, Editar y Eliminar Punto de Alarma"

                hp27.Text = "Alarma Feriado"
                lb27.Text = "Adicionar Alarma Feriado, Editar y Eliminar Alarma Feriado"

                hp28.Text = "Lista de Alarmas Reconocidas"
                lb28.Text = "Lista de Alarmas Reconocidas"

                hp29.Text = "Grupo Gatilho de Saida"
                lb29.Text = "Configurar grupo gatillo de salida I/O"

                hp30.Text = "Punto de Entrada I/O"
                lb30.Text = "Punto de Entrada I/O"

                hp31.Text = "Tipo de Salida I/O"
                lb31.Text = "Adicionar tipo de salida, Editar y Eliminar  tipo de salida"

                hp32.Text = "Configuración de Salida I/O"
                lb32.Text = "Configuración de Salida I/O"

                hp33.Text = "Servidor de Cámaras"
                lb33.Text = "Administración del Servidor Cámaras"

                hp34.Text = "Cámaras"
                lb34.Text = "Sistema de Cámaras"

                ' Attendance entries. Of these, only hp38 and hp39 depend on the time check in
                ' CheckMod.
                hp35.Text = "Motivos de Abono"
                lb35.Text = "Adicionar motivo, Editar y Eliminar motivo"

                hp36.Text = "Entrada Manual"
                lb36.Text = "Entrada manual para sección de asistencia"

                hp37.Text = "Config Horario de trabajo"
                lb37.Text = "Adicionar, Editar y Eliminar horario de trabajo"

                hp38.Text = "Organizador de Cometidos"
                lb38.Text = "Organizador de tareas para planificación de trabajo"

                hp39.Text = "Configuracao de horario tarea de trabajo"
                lb39.Text = "Adicionar, Editar y Eliminar horario tarea de trabajo"

                hp40.Text = "EMPTY"
                lb40.Text = ""

                hp41.Text = "Departamento"
                lb41.Text = "Adicionar departamento, Editar y Eliminar departamento"

                hp42.Text = "Configuración  Evento"
                lb42.Text = "Configuración  Evento"

                hp43.Text = "Preferencia del Sistema y Configuración"
                lb43.Text = "Preferencia del Sistema y Configuración"

                ' hp44 is assigned twice in this branch. The second pair of assignments overwrites
                ' the placeholder, so the final caption and description are the door-access
                ' wording.
                hp44.Text = "EMPTY"
                lb44.Text = ""

                hp44.Text = "De puerta de acceso"
                lb44.Text = "De puerta de acceso"

            ElseIf Session("DL") = "pt-BR" Then
                Label1.Text = "Qual recurso voce gostaria de configurar?"
                ASPxRoundPanel1.HeaderText = "Painel de Controle"
                Me.MainPageControl.TabPages.Item(0).Text = "Configuracao Geral"
                Me.MainPageControl.TabPages.Item(1).Text = "Grupo de Acesso"
                Me.MainPageControl.TabPages.Item(2).Text = "Planta Pavimento"
                Me.MainPageControl.TabPages.Item(3).Text = "Usuario de Software"
                Me.MainPageControl.TabPages.Item(4).Text = "Configuracao de Alarmes"
                Me.MainPageControl.TabPages.Item(5).Text = "Configuracao de I/O"
                Me.MainPageControl.TabPages.Item(6).Text = "Configuracao de Cameras"
                Me.MainPageControl.TabPages.Item(7).Text = "Controle de Ponto"
                Me.MainPageControl.TabPages.Item(8).Text = "Outro"

                hp1.Text = "Controladora de Porta"
                lb1.Text = "Adicionar, Editar ou Apagar Porta"

                hp2.Text = "Nivel de Acesso"
                lb2.Text = "Configurar Nivel Acesso do Sistema"

                hp3.Text = "Zona de Horario"
                lb3.Text = "Adicionar, Editar ou Apagar Zona Horario"

                hp4.Text = "Configurar Horario"
                lb4.Text = "Adicionar, Editar ou Apagar Config Horario"

                hp5.Text = "Banco de Dados de Cartoes"
                lb5.Text = "Adicionar, Editar ou Apagar Cartao"

                hp6.Text = "Banco de Dados de Visitantes"
                lb6.Text = "Adicionar, Editar ou Apagar Visitante"

                hp7.Text = "Lista de Feriados"
                lb7.Text = "Adicionar, Editar ou Apagar Feriado"


                hp8.Text = "Config Bits das Leitoras"
                lb8.Text = "Configurar Paridade de Bits Leitoras"

                hp9.Text = "Gerenciar Cartao Temporario"
                lb9.Text = "Cartao Temporario"

                hp10.Text = "Dispositivo Biometrico"
                lb10.Text = "Adicionar Dispositivo, Editar ou Apagar"

                hp111.Text = "Cadastrar Digitais"
                lb111.Text = "Gerenciar as Digitais dos Usuarios"

                hp112.Text = "Utilitario - Biometrico"
                lb112.Text = "Gerenciamento & Backup das digitais existentes"

                hpTempAccessLevel.Text = "Nível de Acesso Temporário"
                lbTempAccessLevel.Text = "Gerenciar Nível de Acesso temporários"

                hpReserv.Text = "Reserva de Cartao Temporário"
                lbReserv.Text = "Gerenciar o cartão a ser reservada para uso do cartão temporário. "

                hp11.Text = "Nivel de Acesso"
                lb11.Text = "Gerenciamento de Nivel de Acesso"

                hp12.Text = "Acesso de Elev/Autom - Grupo"
                lb12.Text = "Gerenciamento de Nivel de Acesso Elevador"

                hp13.Text = "Grupo de Antipassback Global"
                lb13.Text = "Grupo de Antipassback Global"


                hp14.Text = "Intervalo de Acesso Elevador"
                lb14.Text = "Intervalo de Acesso Elevador"

                hp15.Text = "Lista de Eventos de Transacoes"
                lb15.Text = "Lista de Eventos de Transacoes - Grupo"

                hp16.Text = "Rastreamento de Cartao"
                lb16.Text = "Rastreamento de Cartao"

                hp17.Text = "Grupo de Baixa Automatica"
                lb17.Text = "Apagar Cartao da Controladora -Grupo"

                hp18.Text = "Grupo de Rota de Fuga"
                lb18.Text = "Grupo de Rota de Fuga"

                hp201.Text = "Nível de acesso do Rack"
                ' As in the other branches, hp201 is placed among the access-group entries,
                ' between hp18 and the floor-plan links.
                lb201.Text = "Nível de acesso rack"

                hp19.Text = "Planta Pavimento"
                lb19.Text = "Adicionar, Editar ou Apagar Planta Pavimento"

                hp20.Text = "Planta de Pavimento Online"
                lb20.Text = "Planta de Pavimento Online"

                hp21.Text = "Usuario"
                lb21.Text = "Adicionar, Editar ou Apagar Usuario"

                hp22.Text = "Permissao de Usuario"
                lb22.Text = "Configurar Permissao de Usuario"


                hp23.Text = "Grupo Usuario"
                lb23.Text = "Adicionar, Editar ou Apagar Grupo de Usuario"

                hp24.Text = "EMPTY"
                lb24.Text = ""

                hp25.Text = "Parametros"
                lb25.Text = "Adicionar, Editar ou Apagar Parametro de Alarme"

                hp26.Text = "Configuracao"
                lb26.Text = "Adicionar, Editar ou Apagar Ponto de Alarme"

                hp27.Text = "Lista de Feriados"
                lb27.Text = "Adicionar, Editar ou Apagar Feriado de Alarme"

                hp28.Text = "Lista dos Reconhecidos"
                lb28.Text = "Lista de Alarmes Reconhecidos"

                hp29.Text = "Grupo Gatilho de Saida"
                lb29.Text = "Grupo de Config de Gatilhos de IO"

                hp30.Text = "Config de Entrada"
                lb30.Text = "Config de Entrada I/O"

                hp31.Text = "Tipo de Saida"
                lb31.Text = "Adicionar, Editar ou Apagar Tipo de Saida de IO"

                hp32.Text = "Config de Saida"
                lb32.Text = "Config de Saida I/O"

                hp33.Text = "Servidor de Cameras"
                lb33.Text = "Gerenciamento de Servidor de Video"

                hp34.Text = "Camera"
                lb34.Text = "Gerenciamento de Camera"

                hp35.Text = "Motivos de Abono"
                lb35.Text = "Adicionar, Editar ou Apagar Motivos"

                hp36.Text = "Entrada Manual"
                lb36.Text = "Entrada Manual para Secao de Ponto"

                hp37.Text = "Config Horario de Trabalho"
                lb37.Text = "Config Horario de Trabalho"

                hp38.Text = "Organizador de Funcoes"
                lb38.Text = "Organiz Tarefas para Agendador de Cargos"

                hp39.Text = "Configuracao de Horario Util de Trabalho"
                lb39.Text = "Adicionar, Editar ou Apagar Horario Tarefa de Trabalho"

                hp40.Text = "EMPTY"
                lb40.Text = ""

                hp41.Text = "Departamento"
                lb41.Text = "Adicionar, Editar ou Apagar Departamento"

                hp42.Text = "Configuracao de Eventos"
                lb42.Text = "Configuracao de Transacoes"

                hp43.Text = "Configuracao \ Preferencias do Sistema"
                lb43.Text = "Preferencias do Sistema e Configuracao"

                ' Placeholder first, then overwritten just below. The value that reaches the
                ' browser is the monitoring text.
                hp44.Text = "EMPTY"
                lb44.Text = ""

                hp44.Text = "Monitoramento de acesso porta"
                lb44.Text = "Monitoramento de acesso porta"


            ElseIf Session("DL") = "th-TH" Then
                ' The Thai branch sets the same tabs and links, except that hp44 receives only the
                ' placeholder. A Thai session therefore shows "EMPTY" on that link, while Spanish
                ' and Portuguese sessions get a door-access caption.
                Label1.Text = "คุณลักษณะแบบใดที่ท่านต้องการใช้งาน?"
                ASPxRoundPanel1.HeaderText = "แผงควบคุม"
                Me.MainPageControl.TabPages.Item(0).Text = "ตั้งค่าทั่วไป"
                Me.MainPageControl.TabPages.Item(1).Text = "กลุ่มการเข้า"
                Me.MainPageControl.TabPages.Item(2).Text = "ฟลอร์แพลน"
                Me.MainPageControl.TabPages.Item(3).Text = "ผู้ใช้งานที่ร้องขอ"
                Me.MainPageControl.TabPages.Item(4).Text = "ตั้งค่าอะลาร์ม"
                Me.MainPageControl.TabPages.Item(5).Text = "ตั้งค่าไอโอ"
                Me.MainPageControl.TabPages.Item(6).Text = "การจัดการกล้อง"
                Me.MainPageControl.TabPages.Item(7).Text = "การบันทึกเวลา"
                Me.MainPageControl.TabPages.Item(8).Text = "อื่นๆ"

                hp1.Text = "ประตู"
                lb1.Text = "เพิ่มประตู,แก้ไขและลบประตู"

                hp2.Text = "ระดับการเข้า"
                lb2.Text = "ระดับการจัดการกลุ่มการเข้า"

                hp3.Text = "โซนเวลา"
                lb3.Text = "เพิ่มไทม์โซน,แก้ไขและลบไทม์โซน"

                hp4.Text = "ตั้งค่าเวลา"
                lb4.Text = "เพิ่มตั้งค่าเวลา,แก้ไขและลบตั้งค่าเวลา"

                hp5.Text = "ฐานข้อมูลบัตร"
                lb5.Text = "เพิ่มบัตร,แก้ไขและลบบัตร"

                hp6.Text = "ข้อมูลผู้เข้าเยี่ยม"
                lb6.Text = "เพิ่มผู้เข้าเยี่ยม,แก้ไขและลบผู้เข้าเยี่ยม"

                hp7.Text = "รายการวันหยุด"
                lb7.Text = "เพิ่มวันหยุด,แก้ไขและลบวันหยุด"


                hp8.Text = "กำหนดบิทหัวอ่าน"
                lb8.Text = "กำหนดบิทสำหรับรีดเดอร์ของคอนโทรลระบบ "

                hp9.Text = "หมายเลขบัตรชั่วคราว"
                lb9.Text = "บัตรจัดการพนักงานชั่วคราว"

                hp10.Text = "อุปกรณ์อ่านลายนิ้วมือ"
                lb10.Text = "อุปกรณ์อ่านลายนิ้วมือ"

                hp111.Text = "ลงทะเบียนลายนิ้วมือ"
                lb111.Text = "ลงทะเบียนลายนิ้วมือ"

                hp112.Text = "ยูทิลิตี้อุปกรณ์อ่านลายนิ้วมือ"
                lb112.Text = "ยูทิลิตี้อุปกรณ์อ่านลายนิ้วมือ"

                ' In the Thai branch the reserved-card entry comes before the access-group links.
                ' hpTempAccessLevel is deferred to the end of the branch, which gives the same
                ' result.
                hpReserv.Text = "บัตรรายการ Reserv Card (ชั่วคราว)"
                lbReserv.Text = "จัดการบัตรที่จะสงวนไว้สำหรับการใช้บัตรชั่วคราว "

                hp11.Text = "กลุ่มการเข้าแบบบัตร"
                lb11.Text = "ระดับการจัดการกลุ่มการเข้า"

                hp12.Text = "กลุ่มการเข้าแบบลิฟท์"
                lb12.Text = "ระดับการจัดการกลุ่มการเข้าลิฟท์"

                hp13.Text = "กลุ่มโกลบอลแอนตี้พาสแบ็ค "
                lb13.Text = "กลุ่มโกลบอลแอนตี้พาสแบ็ค "


                hp14.Text = "ช่วงเวลาการเข้าลิฟท์"
                lb14.Text = "ช่วงเวลาการเข้าลิฟท์"

                hp15.Text = "เหตุการณ์การดำเนินการ"
                lb15.Text = "รายการกลุ่มการดำเนินการแบบเรียลไทม์"

                hp16.Text = "การแทร็กกิ้งกลุ่มบัตร"
                lb16.Text = "กลุ่มการแทร็คกิ้งบัตร"

                hp17.Text = "กลุ่มการลบบัตรในคอนโทรลเลอร์"
                lb17.Text = "กลุ่มการลบบัตรในคอนโทรลเลอร์"

                hp18.Text = "กลุ่มไฟล์อะลาร์ม"
                lb18.Text = "กลุ่มไฟล์อะลาร์ม"

                hp201.Text = "ระดับการเข้าแร็ค"
                lb201.Text = "ระดับการเข้าแร็ค"

                hp19.Text = "ฟลอร์แพลน"
                lb19.Text = "เพิ่มฟลอร์แพลน, แก้ไขและลบฟลอร์แพลน"

                hp20.Text = "ฟลอร์แพลนออนไลน์"
                lb20.Text = "ฟลอร์แพลนออนไลน์"

                hp21.Text = "ผู้ใช้งานที่ร้องขอ"
                lb21.Text = "เพิ่มผู้ใช้งาน,แก้ไขและลบผู้ใช้งาน"

                hp22.Text = "การจัดการหน้าที่ผู้ใช้งาน"
                lb22.Text = "กำหนดกลุ่มการลงทะเบียนผู้ใช้งาน "


                hp23.Text = "กลุ่มผู้ใช้งาน"
                lb23.Text = "เพิ่มกลุ่มผู้ใช้งาน,แก้ไขและลบกลุ่มผู้ใช้งาน"

                ' Same placeholder as in the other branches. hp40 and hp44 below are treated the
                ' same way.
                hp24.Text = "EMPTY"
                lb24.Text = ""

                hp25.Text = "พารามิเตอร์อะลาร์ม"
                lb25.Text = "เพิ่มพารามิเตอร์อะลาร์ม,แก้ไขและลบพารามิเตอร์อะลาร์ม"

                hp26.Text = "ตั้งค่าจุดอะลาร์ม"
                lb26.Text = "เพิ่มจุดอะลาร์ม,แก้ไขและลบจุดอะลาร์ม"

                hp27.Text = "รายการอะลาร์มวันหยุด"
                lb27.Text = "เพิ่มวันหยุดอะลาร์ม,แก้ไขและลบวันหยุดอะลาร์ม"

                hp28.Text = "รายการอะลาร์มที่รับทราบแล้ว"
                lb28.Text = "รายการอะลาร์มที่รับทราบแล้ว"

                hp29.Text = "กลุ่มเอาท์พุททริกเกอร์"
                lb29.Text = "กำหนดกลุ่มเอาท์พุททริกเกอร์ I/O  "

                hp30.Text = "จุดอินพุท I/O"
                lb30.Text = "จุดอินพุท I/O"

                hp31.Text = "รูปแบบเอาท์พุท I/O"
                lb31.Text = "เพิ่มรูปแบบเอาท์พุท,แก้ไขและลบรูปแบบเอาท์พุท"

                hp32.Text = "การกำหนดเอาท์พุท เปิด/ปิด"
                lb32.Text = "การกำหนดเอาท์พุท เปิด/ปิด"

                hp33.Text = "การจัดการเซิร์ฟเวอร์กล้อง"
                lb33.Text = "การจัดการเซิร์ฟเวอร์กล้อง"

                hp34.Text = "การตั้งค่ากล้อง"
                lb34.Text = "ระบบกล้อง"

                hp35.Text = "เหตุผล"
                lb35.Text = "เพิ่มหมายเหตุ,แก้ไขและลบหมายเหตุ"

                hp36.Text = "การป้อนเวลาด้วยมือ"
                lb36.Text = "ป้อนเวลาด้วยมือสำหรับส่วนการลงเวลา"

                hp37.Text = "การกำหนดเวลาการทำงาน"
                lb37.Text = "เพิ่ม,แก้ไขและลบจุดอะลาร์มเวลาการทำงาน"

                hp38.Text = "การจัดหน้าที่องค์กร"
                lb38.Text = "หน้าที่องค์การสำหรับตารางงาน"

                hp39.Text = "การกำหนดหน้าที่เวลาทำงาน"
                lb39.Text = "เพิ่ม,แก้ไขและลบจุดอะลาร์มเวลาหน้าที่การทำงาน"

                hp40.Text = "EMPTY"
                lb40.Text = ""

                hp41.Text = "แผนก"
                lb41.Text = "เพิ่มแผนก,แก้ไขและลบแผนก"

                hp42.Text = "การกำหนดเหตุการณ์"
                lb42.Text = "การกำหนดเหตุการณ์"

                hp43.Text = "การกำหนดและการระบุสิทธิระบบ"
                lb43.Text = "การกำหนดและการระบุสิทธิระบบ"

                hp44.Text = "EMPTY"
                lb44.Text = ""

                ' Last assignment of the Thai branch. Moving it anywhere within the branch would
                ' not change the rendered page.
                hpTempAccessLevel.Text = "ระดับการเข้าถึงข้อมูลชั่วคราว"
                lbTempAccessLevel.Text = "จัดการพนักงานเข้าชั่วคราวเมื่อเวลาผ่านไป"
            End If
            ' CheckMod runs after the texts are set and for every session language, including ones
            ' no branch matched. Since it only sets Enabled, it does not matter that the captions
            ' were just replaced. Because it sits inside the first-load block, it is not repeated
            ' on postbacks.
            CheckMod()
        End If
    End Sub
    ''' <summary>
    ''' Each Utility check controls a fixed set of controls. A False result disables that panel or
    ''' link, and a True result leaves the state from the markup untouched. The method therefore
    ''' only ever turns controls off and never re-enables one disabled in markup. It is Public, so
    ''' other code may call it. Each call creates a fresh Utility and consults every check again.
    ''' </summary>
    Public Sub CheckMod()
        ' The Utility instance is used only within this call and released at the end.
        Dim ut As Utility = New Utility
        ' If the video check fails, all of Panel10 is disabled, including every control nested in
        ' it, rather than single links.
        If Not ut.CheckVideo Then
            Panel10.Enabled = False
        End If

        ' Only the hyperlink is disabled. The image and the description label of the visitor entry
        ' remain enabled and visible, so the entry still reads normally but cannot be followed.
        If Not ut.CheckVisitor Then
            hp6.Enabled = False
        End If

        ' The global check controls just the hp13 link, leaving the rest of the access-group tab
        ' usable.
        If Not ut.CheckGlobal Then
            hp13.Enabled = False
        End If

        ' A failed fire-alarm check disables only hp18. It does not affect the alarm panels
        ' handled by the check below.
        If Not ut.CheckFireAlarm Then
            hp18.Enabled = False
        End If

        ' One alarm check turns off two panels at once. For example, when CheckAlarm returns
        ' False, both Panel8 and Panel9 and everything inside them become disabled in the same
        ' request.
        If Not ut.CheckAlarm Then
            Panel9.Enabled = False
            Panel8.Enabled = False
        End If

        ' One lift check covers two links. For example, CheckLift = False disables hp12 and hp14,
        ' while lb12 and lb14 keep showing their descriptions.
        If Not ut.CheckLift Then
            hp12.Enabled = False
            hp14.Enabled = False
        End If

        ' The time check affects only the scheduling entries hp38 and hp39. Other attendance links
        ' such as hp35, hp36 and hp37 stay enabled whatever it returns.
        If Not ut.CheckTime Then
            hp38.Enabled = False
            hp39.Enabled = False
        End If
        ' Releases the reference once every check has run. No state from the checks is kept on the
        ' page.
        ut = Nothing
    End Sub
End Class
