''' <summary>
''' Pagine del wizard: il valore di ogni membro e' l'indice della sua pagina in TabControl1.
''' </summary>
Public Enum EnumStato
    WelcomeScreen
    Connessione
    RicercaManuale
    RicercaAutomatica
    MenuConfigurazione
    ConfigProtocolloModbusMaster
    ConfigBusMaster
    ConfigModuliBus
    ConfigLetture
    ConfigFunzioni
    ConfigScritture
    ConfigSistema
    ConfigProtocolloModbusSlave
    ConfigCompletata
    LeggiConfigurazione
    ConfigCaricata
    TestConfigurazione
    ClonaConfigurazione
    SelezioneFirmware
    ConfigTemperature
    SensoreGuasto
    ConfigFunzionamento
    ConfigTotalizzatore
    ConfigAllarme1
    ConfigAllarme2
    ConfigUscita
End Enum
