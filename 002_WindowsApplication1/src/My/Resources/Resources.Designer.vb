Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Aggiornamento() As String
            Get
                Return ResourceManager.GetString("Aggiornamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property alimentazione_bus_s401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alimentazione_bus_s401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property annulla_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("annulla_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_conf_da_file_s401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_conf_da_file_s401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_conf_da_s401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_conf_da_s401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_conf_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_conf_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_da_file() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_da_file", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_da_file_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_da_file_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_da_s311() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_da_s311", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_da_s311_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_da_s311_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property avanti2_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avanti2_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avanti2_trasp_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avanti2_trasp_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avanti3_trasp_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avanti3_trasp_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avanzata() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avanzata", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avanzata1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avanzata1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avvertimentoRestart() As String
            Get
                Return ResourceManager.GetString("avvertimentoRestart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnConfigura() As String
            Get
                Return ResourceManager.GetString("btnConfigura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnIstruzioni() As String
            Get
                Return ResourceManager.GetString("btnIstruzioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bus_00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bus_00", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CambioParModbus() As String
            Get
                Return ResourceManager.GetString("CambioParModbus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmbTriggerModeWriteValue() As String
            Get
                Return ResourceManager.GetString("cmbTriggerModeWriteValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cmbTriggerModeWriteWord() As String
            Get
                Return ResourceManager.GetString("cmbTriggerModeWriteWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property collegamento_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("collegamento_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property collegamento_trasp1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("collegamento_trasp1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property collegamento2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("collegamento2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property confermaConfigModuli() As String
            Get
                Return ResourceManager.GetString("confermaConfigModuli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property conIndirizzo() As String
            Get
                Return ResourceManager.GetString("conIndirizzo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Connessione_s401_master() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Connessione_s401_master", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Connessione_s401_master1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Connessione_s401_master1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Connessione_s401_slave() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Connessione_s401_slave", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Connessione_seriale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Connessione_seriale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ConnessoAS401() As String
            Get
                Return ResourceManager.GetString("ConnessoAS401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property default_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("default_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dip_generic_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dip_generic_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dip_generic_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dip_generic_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_12off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("display_12off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_12on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("display_12on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_1off2on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("display_1off2on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_1on2off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("display_1on2off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Easy_s401_big() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Easy_s401_big", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ErrLoadFile() As String
            Get
                Return ResourceManager.GetString("ErrLoadFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrLoadFileDef() As String
            Get
                Return ResourceManager.GetString("ErrLoadFileDef", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrLoadFileNotValid() As String
            Get
                Return ResourceManager.GetString("ErrLoadFileNotValid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errore() As String
            Get
                Return ResourceManager.GetString("Errore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErroreBusVuoto() As String
            Get
                Return ResourceManager.GetString("ErroreBusVuoto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErroreNessunaLettura() As String
            Get
                Return ResourceManager.GetString("ErroreNessunaLettura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrSaveFile() As String
            Get
                Return ResourceManager.GetString("ErrSaveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Factory() As String
            Get
                Return ResourceManager.GetString("Factory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FinePrg() As String
            Get
                Return ResourceManager.GetString("FinePrg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property freccia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("freccia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property funzioneMeno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("funzioneMeno", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property funzionePiu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("funzionePiu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GiuntoFreddo() As String
            Get
                Return ResourceManager.GetString("GiuntoFreddo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HelpFile() As String
            Get
                Return ResourceManager.GetString("HelpFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property home() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("home", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icona_big() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icona_big", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icona_big_easys311a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icona_big_easys311a", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icona_big_easys311d() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icona_big_easys311d", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icona_s311a_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icona_s311a_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property impostaAddrModbus1() As String
            Get
                Return ResourceManager.GetString("impostaAddrModbus1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property indietro3_trasp_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("indietro3_trasp_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s311() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s311", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s311_multipli() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s311_multipli", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s311_multipli_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s311_multipli_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s3111() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s3111", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s3112() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s3112", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s4011() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s4011", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property invia_a_s4012() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invia_a_s4012", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lettura_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lettura_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property letturaInterna() As String
            Get
                Return ResourceManager.GetString("letturaInterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property letturaMeno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("letturaMeno", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property letturaPiu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("letturaPiu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_easys401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_easys401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_dratefen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_dratefen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logosmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logosmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mars1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mars1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Messaggio() As String
            Get
                Return ResourceManager.GetString("Messaggio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property modifica() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modListDisponibile() As String
            Get
                Return ResourceManager.GetString("modListDisponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property modListNonDisponibile() As String
            Get
                Return ResourceManager.GetString("modListNonDisponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modulo01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Modulo01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property msgConfermaConfigModulo() As String
            Get
                Return ResourceManager.GetString("msgConfermaConfigModulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfermaFunzioni() As String
            Get
                Return ResourceManager.GetString("msgConfermaFunzioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfermaScritture() As String
            Get
                Return ResourceManager.GetString("msgConfermaScritture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfigAllModules() As String
            Get
                Return ResourceManager.GetString("msgConfigAllModules", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgEasyExecution() As String
            Get
                Return ResourceManager.GetString("msgEasyExecution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgErrorEasyNotInstalled() As String
            Get
                Return ResourceManager.GetString("msgErrorEasyNotInstalled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgIndirizzoFuoriIntervallo() As String
            Get
                Return ResourceManager.GetString("msgIndirizzoFuoriIntervallo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgIndirizzoInUso() As String
            Get
                Return ResourceManager.GetString("msgIndirizzoInUso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgIndirizzoNonValido() As String
            Get
                Return ResourceManager.GetString("msgIndirizzoNonValido", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgInfoAddressS401() As String
            Get
                Return ResourceManager.GetString("msgInfoAddressS401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgNoFunctionSelected() As String
            Get
                Return ResourceManager.GetString("msgNoFunctionSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgNoReadingSelected() As String
            Get
                Return ResourceManager.GetString("msgNoReadingSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgNoWritingSelected() As String
            Get
                Return ResourceManager.GetString("msgNoWritingSelected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NessunModulo() As String
            Get
                Return ResourceManager.GetString("NessunModulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property new_conf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_conf", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new_conf_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_conf_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NonConnessoaS401() As String
            Get
                Return ResourceManager.GetString("NonConnessoaS401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NonTrovatoS401() As String
            Get
                Return ResourceManager.GetString("NonTrovatoS401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property nuovaVersione() As String
            Get
                Return ResourceManager.GetString("nuovaVersione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property offline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("offline", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property offline_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("offline_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property offline_trasp_S401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("offline_trasp_S401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pergamena_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pergamena_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prova_conf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prova_conf", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prova_conf_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prova_conf_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property raggiunteMaxFunzioni() As String
            Get
                Return ResourceManager.GetString("raggiunteMaxFunzioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property raggiunteMaxLetture() As String
            Get
                Return ResourceManager.GetString("raggiunteMaxLetture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property raggiunteMaxScritture() As String
            Get
                Return ResourceManager.GetString("raggiunteMaxScritture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadErr() As String
            Get
                Return ResourceManager.GetString("ReadErr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadOk() As String
            Get
                Return ResourceManager.GetString("ReadOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RegistroCustom() As String
            Get
                Return ResourceManager.GetString("RegistroCustom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property reset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("reset", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ResetErr() As String
            Get
                Return ResourceManager.GetString("ResetErr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetOk() As String
            Get
                Return ResourceManager.GetString("ResetOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ricerca() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ricerca", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ricerca_auto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ricerca_auto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ricerca_auto_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ricerca_auto_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ricerca_auto_trasp_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ricerca_auto_trasp_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ricerca_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ricerca_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rimuoviFunzione() As String
            Get
                Return ResourceManager.GetString("rimuoviFunzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rimuoviLettura() As String
            Get
                Return ResourceManager.GetString("rimuoviLettura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rimuoviModuloDaBus() As String
            Get
                Return ResourceManager.GetString("rimuoviModuloDaBus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rimuoviScrittura() As String
            Get
                Return ResourceManager.GetString("rimuoviScrittura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property s401_big() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("s401_big", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S401_bus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("S401_bus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S401_bus_rear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("S401_bus_rear", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property salva_su_file() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_su_file", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property salva_su_file_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_su_file_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property salva_su_file1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_su_file1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scritturaFunzione() As String
            Get
                Return ResourceManager.GetString("scritturaFunzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scritturaLettura() As String
            Get
                Return ResourceManager.GetString("scritturaLettura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scritturaMeno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scritturaMeno", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scritturaModbusCoil() As String
            Get
                Return ResourceManager.GetString("scritturaModbusCoil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scritturaModbusHolding() As String
            Get
                Return ResourceManager.GetString("scritturaModbusHolding", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property scritturaPiu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scritturaPiu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelLoadFile() As String
            Get
                Return ResourceManager.GetString("SelLoadFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelSaveFile() As String
            Get
                Return ResourceManager.GetString("SelSaveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendErr() As String
            Get
                Return ResourceManager.GetString("SendErr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendOk() As String
            Get
                Return ResourceManager.GetString("SendOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetTotErr() As String
            Get
                Return ResourceManager.GetString("SetTotErr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetTotOk() As String
            Get
                Return ResourceManager.GetString("SetTotOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sfondo_easy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_easy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sfondo_easy_dratefen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_easy_dratefen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sfondo_easys401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_easys401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sfondo_easys4011() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_easys4011", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sfondo_finestre() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_finestre", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sfondo_pulsanti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_pulsanti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sfondo_dratefen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sfondo_dratefen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SfondoBusS401() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SfondoBusS401", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property statoConfigurazioneIndirizzi() As String
            Get
                Return ResourceManager.GetString("statoConfigurazioneIndirizzi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property statoConfigurazioneModuli() As String
            Get
                Return ResourceManager.GetString("statoConfigurazioneModuli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StConnesso11() As String
            Get
                Return ResourceManager.GetString("StConnesso11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StConnesso4() As String
            Get
                Return ResourceManager.GetString("StConnesso4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StConnesso6() As String
            Get
                Return ResourceManager.GetString("StConnesso6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StConnesso8() As String
            Get
                Return ResourceManager.GetString("StConnesso8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StNonConnesso() As String
            Get
                Return ResourceManager.GetString("StNonConnesso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property stop_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SWoff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SWoff", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SWon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SWon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tipoBoolean() As String
            Get
                Return ResourceManager.GetString("tipoBoolean", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tipoFloatLSW() As String
            Get
                Return ResourceManager.GetString("tipoFloatLSW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tipoFloatMSW() As String
            Get
                Return ResourceManager.GetString("tipoFloatMSW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tipoInteger() As String
            Get
                Return ResourceManager.GetString("tipoInteger", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tipoLongLSW() As String
            Get
                Return ResourceManager.GetString("tipoLongLSW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tipoLongMSW() As String
            Get
                Return ResourceManager.GetString("tipoLongMSW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tooltipBusAddressRange() As String
            Get
                Return ResourceManager.GetString("tooltipBusAddressRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tooltipModuleConfigOk() As String
            Get
                Return ResourceManager.GetString("tooltipModuleConfigOk", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tooltipModuleConfigToDo() As String
            Get
                Return ResourceManager.GetString("tooltipModuleConfigToDo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property torna_menu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("torna_menu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property total() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("total", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property total_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("total_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TrovatoS401() As String
            Get
                Return ResourceManager.GetString("TrovatoS401", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtAddress() As String
            Get
                Return ResourceManager.GetString("txtAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtSelezLetture() As String
            Get
                Return ResourceManager.GetString("txtSelezLetture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtSelezScritture() As String
            Get
                Return ResourceManager.GetString("txtSelezScritture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnitaKG() As String
            Get
                Return ResourceManager.GetString("UnitaKG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnitaLitri() As String
            Get
                Return ResourceManager.GetString("UnitaLitri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnitaM3() As String
            Get
                Return ResourceManager.GetString("UnitaM3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnitaPers() As String
            Get
                Return ResourceManager.GetString("UnitaPers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property versioneAggiornata() As String
            Get
                Return ResourceManager.GetString("versioneAggiornata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WorkDir() As String
            Get
                Return ResourceManager.GetString("WorkDir", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
