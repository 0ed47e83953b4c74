''' <summary>
''' Pagine del wizard: il valore è l'indice della pagina in TabControl1 (ordine del designer).
''' </summary>
Public Enum StatiWizard
    ''' <summary>
    ''' Values are set explicitly, so adding a tab page in the designer means renumbering every
    ''' later member to keep each equal to its page index.
    ''' </summary>
    RICERCAMANUALE = 0
    MAINMENU = 1
    RICERCAAUTOMATICA = 2
    CONFIGURAZIONE = 3
    CONFIGFISICO = 4
    CONFIGMODO = 5
    CONFIGMSSL = 6
    CONFIGRETE = 7
    CONFIGRADIO = 8
    CONFIGREMIO = 9
    CONFIGDIGITALI = 10
    CONFIGANALOGICHE = 11
    CONFIGFINE = 12
    VERIFICA = 13
    UPDATEFW = 14
End Enum

''' <summary>
''' Holds the ini path shared with the rest of the program and the section prefixes and key strings
''' of the configuration file.
''' </summary>
Module globalsZLINK1

    'File EasyZLINK1.ini accanto all'exe; i cataloghi digsrg/digdst/anasrg/anadst.txt stanno nella stessa cartella
    Public inifile As String

    'File di configurazione: sezMain (globals di WindowsApplication1), poi DIGITAL 1.. e ANALOG 1..
    Public Const sezDigitale As String = "DIGITAL "
    ''' <summary>
    ''' The trailing space belongs to the prefix, so appending the point number gives the section
    ''' name directly.
    ''' </summary>
    Public Const sezAnalogica As String = "ANALOG "

    ''' <summary>
    ''' The string values, not the constant names, are the keys in the file; changing a value means
    ''' settings saved under the old text are not found.
    ''' </summary>
    Public Const KeyBaudFisico As String = "BAUD"
    Public Const KeyParityFisico As String = "PARITY"
    Public Const KeyBitStopFisico As String = "STOP BITS"
    Public Const KeyFunzionamento As String = "MODE"
    Public Const KeyTipoMSSL As String = "MASTER SLAVE"
    Public Const KeyNumericUpDownQuarantena As String = "QUARANTINE"
    Public Const KeyNumericUpDownTimeoutDiscovery As String = "DISCOVERY TIMEOUT"
    Public Const KeyRetryRadio As String = "RADIO RETRY"
    Public Const KeyRetryPercorso As String = "PATH RETRY"
    Public Const KeyTimeoutRadio As String = "RADIO TIMEOUT"
    Public Const KeyTimeoutBus As String = "BUS TIMEOUT"
    Public Const KeyCifraturaRadio As String = "ENCRYPTION"
    Public Const KeyChiaveRete As String = "NETWORK KEY"
    Public Const KeyRemIOdelay As String = "REMOTE IO DELAY"
    Public Const KeyRemIOntent As String = "REMOTE IO RETRY"
    Public Const KeyRemIOtmo As String = "REMOTE IO TIMEOUT"
    ''' <summary>
    ''' Point counts; the numbered DIGITAL and ANALOG sections hold the points themselves.
    ''' </summary>
    Public Const KeyRemIOndigitali As String = "DIGITAL POINTS"
    Public Const KeyRemIOnanalogiche As String = "ANALOG POINTS"

    ''' <summary>
    ''' Keys inside each DIGITAL section, one per clsDigitale field, repeated in every numbered
    ''' section.
    ''' </summary>
    Public Const KeyRemIOdigitaleTipo As String = "TYPE"
    Public Const KeyRemIOdigitaleSrgDispositivo As String = "SRC DEVICE"
    Public Const KeyRemIOdigitaleSrgNome As String = "SRC NAME"
    Public Const KeyRemIOdigitaleSrgMBtype As String = "SRC MB TYPE"
    Public Const KeyRemIOdigitaleSrgMBaddr As String = "SRC MB ADDR"
    Public Const KeyRemIOdigitaleSrgMBreg As String = "SRC MB REG"
    ''' <summary>
    ''' Bit within the register, 0..15 as frmINOUT allows.
    ''' </summary>
    Public Const KeyRemIOdigitaleSrgMBbit As String = "SRC MB BIT"
    Public Const KeyRemIOdigitaleDstDispositivo As String = "DST DEVICE"
    Public Const KeyRemIOdigitaleDstNome As String = "DST NAME"
    Public Const KeyRemIOdigitaleDstMBtype As String = "DST MB TYPE"
    Public Const KeyRemIOdigitaleDstMBaddr As String = "DST MB ADDR"
    Public Const KeyRemIOdigitaleDstMBreg As String = "DST MB REG"
    Public Const KeyRemIOdigitaleDstMBbit As String = "DST MB BIT"
    ''' <summary>
    ''' Boolean options of a digital point, matching clsDigitale.invert and fault.
    ''' </summary>
    Public Const KeyRemIOdigitaleInvert As String = "INVERT"
    Public Const KeyRemIOdigitaleFault As String = "FAULT"

    ''' <summary>
    ''' Analog keys reuse the digital key strings, so TYPE or SRC DEVICE are spelled the same in
    ''' either kind of section; analog sections have no bit keys.
    ''' </summary>
    Public Const KeyRemIOanalogicaTipo As String = "TYPE"
    Public Const KeyRemIOanalogicaSrgDispositivo As String = "SRC DEVICE"
    Public Const KeyRemIOanalogicaSrgNome As String = "SRC NAME"
    Public Const KeyRemIOanalogicaSrgMBtype As String = "SRC MB TYPE"
    Public Const KeyRemIOanalogicaSrgMBaddr As String = "SRC MB ADDR"
    Public Const KeyRemIOanalogicaSrgMBreg As String = "SRC MB REG"
    Public Const KeyRemIOanalogicaDstDispositivo As String = "DST DEVICE"
    Public Const KeyRemIOanalogicaDstNome As String = "DST NAME"
    Public Const KeyRemIOanalogicaDstMBtype As String = "DST MB TYPE"
    Public Const KeyRemIOanalogicaDstMBaddr As String = "DST MB ADDR"
    Public Const KeyRemIOanalogicaDstMBreg As String = "DST MB REG"
    ''' <summary>
    ''' The four scale keys map to clsAnalogica.scala(0) through scala(3) in this order: input
    ''' begin, input end, output begin, output end.
    ''' </summary>
    Public Const KeyRemIOanalogicaScalaInBegin As String = "SCALE IN BEGIN"
    Public Const KeyRemIOanalogicaScalaInEnd As String = "SCALE IN END"
    Public Const KeyRemIOanalogicaScalaOutBegin As String = "SCALE OUT BEGIN"
    Public Const KeyRemIOanalogicaScalaOutEnd As String = "SCALE OUT END"
    Public Const KeyRemIOanalogicaFault As String = "FAULT"

End Module
