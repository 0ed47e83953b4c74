''' <summary>
''' Holds the configuration being edited as shared state: the ordered bus modules, reads, functions,
''' writes and the master baud rate. Load refills each list from its own section of a configuration
''' file, each in its own Try so a failure stops only that section, and Save writes every list back
''' keyed by position. The list properties return the live lists, so changes made through them act
''' on the configuration directly. After the master rate changes, ResyncBus drops modules that
''' cannot use it, and the other Resync methods drop entries whose own NoMoreSupported check says
''' so. InsertNewModule and ChangeModuleAddress keep module addresses unique.
''' </summary>
Class clsS401cfg
    Private Shared _listModuli As New List(Of clsModule)
    Private Shared _listLetture As New List(Of clsLettura)
    Private Shared _listScritture As New List(Of clsScrittura)
    Private Shared _listFunzioni As New List(Of clsFunzione)
    Private Shared _modbusMasterBaudRate As Integer
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Moves reads of module address 248 to the end and keeps each group in its original order:
    ''' A(248), B(1), C(248), D(2) becomes B, D, A, C. An empty list is left untouched.
    ''' </summary>
    Public Shared Sub SortListLetture()
        If _listLetture.Count > 0 Then
            Dim reads As New List(Of clsLettura)
            Dim custom As New List(Of clsLettura)
            For Each lettura In _listLetture
                If lettura.GetModuleAddress = 248 Then
                    custom.Add(lettura)
                Else
                    reads.Add(lettura)
                End If
            Next
            _listLetture.Clear()
            _listLetture.AddRange(reads)
            _listLetture.AddRange(custom)
        End If
    End Sub
    Public Shared ReadOnly Property ListModuli As List(Of clsModule)
        Get
            Return _listModuli
        End Get
    End Property
    Public Shared ReadOnly Property ListLetture As List(Of clsLettura)
        Get
            Return _listLetture
        End Get
    End Property
    Public Shared ReadOnly Property ListScritture As List(Of clsScrittura)
        Get
            Return _listScritture
        End Get
    End Property
    Public Shared ReadOnly Property ListFunzioni As List(Of clsFunzione)
        Get
            Return _listFunzioni
        End Get
    End Property
    ''' <summary>
    ''' Lists reads first, then functions, and prefixes each name with its own resource text so the
    ''' two kinds can be told apart in one list.
    ''' </summary>
    Public Shared ReadOnly Property LFNames As String()
        Get
            Dim retVal As New List(Of String)
            For Each lettura In _listLetture
                retVal.Add(My.Resources.scritturaLettura & lettura.nome)
            Next
            For Each funzione In _listFunzioni
                retVal.Add(My.Resources.scritturaFunzione & funzione.nome)
            Next
            Return retVal.ToArray
        End Get
    End Property
    Public Shared ReadOnly Property IsBusEmpty As Boolean
        Get
            Return (_listModuli.Count = 0)
        End Get
    End Property
    Public Shared Sub Load(path As String)
        Try
            'load modules
            Dim vChiavi() As String
            Dim chiave As Integer
            Dim value As String
            Try
                'Moduli definiti
                _listModuli.Clear()
                'uso una chiave perchè anche se l'indice dell'array chiavi è sempre corretto non è detto che il modulo nella posizione x sia nella posizione x della lista.
                vChiavi = clsINI.INI_LEGGI(path, sezBus)
                ' The loop bound is the integer parsed from the last entry of the returned key
                ' array, and each index up to it picks a key by position: if that entry parses to
                ' 2, the keys at positions 0, 1 and 2 are read. A non-numeric last entry makes
                ' CInt throw, which ends only this section.
                For chiave = 0 To CInt(vChiavi(vChiavi.Length - 1))
                    'valore nel formato id,indirizzo,nome
                    value = clsINI.INI_LEGGI(path, sezBus, vChiavi(chiave), "")
                    Dim newModule As New clsModule(value)
                    ' A module is kept only when its name is in clsModuleIniList, so that registry
                    ' has to be loaded before this runs.
                    If clsModuleIniList.Exists(newModule.Name) Then
                        _listModuli.Add(newModule)
                    End If
                Next
            Catch ex As Exception
                ' Modules added before the failure stay in the list; the error is only written to
                ' the console.
                Console.WriteLine("Load {0} failed: {1}", "module", ex.Message)
            End Try
            'load letture
            Try
                'letture definite
                _listLetture.Clear()
                'uso una chiave perchè anche se l'indice dell'array chiavi è sempre corretto non è detto che il modulo nella posizione x sia nella posizione x della lista.
                vChiavi = clsINI.INI_LEGGI(path, sezLetture)
                For chiave = 0 To CInt(vChiavi(vChiavi.Length - 1))
                    'valore nel formato comando,indirizzoModulo,indirizzoRegistro,nome,%usoControllo
                    value = clsINI.INI_LEGGI(path, sezLetture, vChiavi(chiave), "")
                    ' Each value is passed whole to clsLettura.InitializeByString; the sections
                    ' below use the same scheme with their own classes.
                    _listLetture.Add(clsLettura.InitializeByString(value))
                Next
            Catch ex As Exception
                Console.WriteLine("Load {0} failed: {1}", "letture", ex.Message)
            End Try
            'load funzioni
            Try
                'funzioni definite
                _listFunzioni.Clear()
                'uso una chiave perchè anche se l'indice dell'array chiavi è sempre corretto non è detto che il modulo nella posizione x sia nella posizione x della lista.
                vChiavi = clsINI.INI_LEGGI(path, sezFunzioni)
                For chiave = 0 To CInt(vChiavi(vChiavi.Length - 1))
                    'valore nel formato funzione,lettura relativa, nome
                    value = clsINI.INI_LEGGI(path, sezFunzioni, vChiavi(chiave), "")
                    _listFunzioni.Add(clsFunzione.InitializeByString(value))
                Next
            Catch ex As Exception
                Console.WriteLine("Load {0} failed: {1}", "funzioni", ex.Message)
            End Try
            'load scritture
            Try
                'scritture definite
                _listScritture.Clear()
                'uso una chiave perchè anche se l'indice dell'array chiavi è sempre corretto non è detto che il modulo nella posizione x sia nella posizione x della lista.
                vChiavi = clsINI.INI_LEGGI(path, sezScritture)
                For chiave = 0 To CInt(vChiavi(vChiavi.Length - 1))
                    'valore nel formato comando,indirizzoModulo,indirizzoRegistro,nome,funzione di controllo
                    value = clsINI.INI_LEGGI(path, sezScritture, vChiavi(chiave), "")
                    _listScritture.Add(clsScrittura.InitializeByString(value))
                Next
            Catch ex As Exception
                Console.WriteLine("Load {0} failed: {1}", "scritture", ex.Message)
            End Try
        Catch ex As Exception
            Console.WriteLine("Load failed: {0}", ex.Message)
        End Try
    End Sub
    Public Shared Sub Save(path As String)
        '      INI_SCRIVI(percorso completo del file, nome sezione, qualsiasi nome, valore da salvare)
        '
        '   MODBUS MASTER BUS CONFIGURATION
        '   0=PROGRESSIVO, ID_MODULO + VIRGOLA + ADDRESS MODULO
        '
        '   READS CONFIGURATION
        '   0=PARAMETRI TRA VIRGOLA
        '
        '   FUNCTIONS CONFIGURATION
        '   0=PARAMETRI TRA VIRGOLA
        '
        '   WRITES CONFIGURATION
        '   0=PARAMETRI TRA VIRGOLA

        For Each clsMod In _listModuli
            ' Keys are the items' positions starting at 0, so the file keeps the list order.
            clsINI.INI_SCRIVI(path, sezBus, _listModuli.IndexOf(clsMod).ToString, clsMod.encode)
        Next
        For Each clsRd In _listLetture
            clsINI.INI_SCRIVI(path, sezLetture, _listLetture.IndexOf(clsRd).ToString, clsRd.encode)
        Next
        For Each clsFnz In _listFunzioni
            clsINI.INI_SCRIVI(path, sezFunzioni, _listFunzioni.IndexOf(clsFnz).ToString, clsFnz.encode)
        Next
        For Each clsWr In _listScritture
            clsINI.INI_SCRIVI(path, sezScritture, _listScritture.IndexOf(clsWr).ToString, clsWr.encode)
        Next
    End Sub
    Public Shared ReadOnly Property ModBusMasterBaudRate As Integer
        Get
            Return _modbusMasterBaudRate
        End Get
    End Property
    ''' <summary>
    ''' The rate is stored before RemoveAll because BaudRateNotSupported reads the shared field
    ''' instead of taking the rate as an argument.
    ''' </summary>
    Public Shared Sub ResyncBus(modbusMasterBaudRate As Integer)
        _modbusMasterBaudRate = modbusMasterBaudRate
        _listModuli.RemoveAll(AddressOf BaudRateNotSupported)
    End Sub
    Private Shared Function BaudRateNotSupported(item As clsModule) As Boolean
        Return Not item.ModuleIni.HasBaudRate(_modbusMasterBaudRate)
    End Function
    Public Shared Sub ResyncLetture()
        ' Unlike ResyncFunzioni and ResyncScritture, an exception from a read's check is not
        ' caught here and reaches the caller.
        _listLetture.RemoveAll(AddressOf NoMoreSupportedLettura)
    End Sub
    Private Shared Function NoMoreSupportedLettura(item As clsLettura) As Boolean
        Return item.NoMoreSupported()
    End Function
    Public Shared Sub ResyncFunzioni()
        Try
            _listFunzioni.RemoveAll(AddressOf NoMoreSupportedFunzione)
        Catch ex As Exception
            Procedura_guidata.visualizzaMsgErrore("Method ResyncFunzioni failed", ex)
        End Try
    End Sub
    Private Shared Function NoMoreSupportedFunzione(item As clsFunzione) As Boolean
        Return item.NoMoreSupported()
    End Function
    Public Shared Sub ResyncScritture()
        Try
            _listScritture.RemoveAll(AddressOf NoMoreSupportedScrittura)
        Catch ex As Exception
            Procedura_guidata.visualizzaMsgErrore("Method ResyncScritture failed", ex)
        End Try
    End Sub
    Private Shared Function NoMoreSupportedScrittura(item As clsScrittura) As Boolean
        Return item.NoMoreSupported()
    End Function
    ''' <summary>
    ''' Takes the lowest free address from busAddressMin to busAddressMax: with a minimum of 1 and
    ''' modules at 1, 2 and 4, the new module gets 3. When every address is taken, nothing is
    ''' inserted and -1 is returned. position must lie between 0 and Count, or Insert throws.
    ''' </summary>
    Public Shared Function InsertNewModule(ByRef moduleIni As clsModuleIni, ByVal position As Integer) As Integer
        Dim nextAddr As Integer = nextAddrFree()
        If nextAddr >= 0 Then
            Dim newMod As New clsModule(moduleIni, nextAddr)
            _listModuli.Insert(position, newMod)
        End If
        Return nextAddr
    End Function
    Public Shared Function ChangeModuleAddress(position As Integer, newAddress As Integer) As Boolean
        ' The module at position is skipped in the clash check, so giving it back its current
        ' address succeeds; a clash with any other module returns False and changes nothing.
        If existAddr(newAddress, position) Then
            Return False
        Else
            _listModuli(position).Address = newAddress
            Return True
        End If
    End Function
    Private Shared Function existAddr(address As Integer, Optional pos As Integer = -1) As Boolean
        For Each modulo In _listModuli
            ' pos is compared with each module's index; the default -1 matches none, so every
            ' module is checked.
            If pos = _listModuli.IndexOf(modulo) Then Continue For
            If modulo.Address = address Then Return True
        Next
        Return False
    End Function
    Private Shared Function nextAddrFree() As Integer
        Dim i As Integer = busAddressMin
        Do While i <= busAddressMax
            If Not existAddr(i) Then Return i
            i += 1
        Loop
        Return -1
    End Function
    Public Shared Sub ChangeModulePosition(ByVal oldPosition As Integer, ByVal newPosition As Integer)
        If oldPosition = newPosition Then Return
        Dim mod2move As clsModule = _listModuli(oldPosition)
        ' Moving forward removes first, so newPosition counts in the shortened list: A,B,C,D moved
        ' from 0 to 2 gives B,C,A,D. Moving back inserts first, which shifts the old item one
        ' place, so RemoveAt takes oldPosition + 1: moving 3 to 1 gives A,D,B,C. Reads, functions
        ' and writes use the same steps.
        If newPosition > oldPosition Then
            _listModuli.RemoveAt(oldPosition)
            _listModuli.Insert(newPosition, mod2move)
        Else
            _listModuli.Insert(newPosition, mod2move)
            _listModuli.RemoveAt(oldPosition + 1)
        End If
    End Sub
    Public Shared Function ChangeLetturaPosition(ByVal oldPosition As Integer, ByVal newPosition As Integer) As Boolean
        'NON è possibile cambiare posizione a letture di moduli custom
        If oldPosition = newPosition Then Return False
        ' The move is refused and False returned when either the read being moved or the read at
        ' the target position belongs to module address 248; the same position also returns False.
        If _listLetture(oldPosition).GetModuleAddress() = 248 Or _listLetture(newPosition).GetModuleAddress() = 248 Then Return False
        Dim lettura As clsLettura = _listLetture(oldPosition)
        If newPosition > oldPosition Then
            _listLetture.RemoveAt(oldPosition)
            _listLetture.Insert(newPosition, lettura)
        Else
            _listLetture.Insert(newPosition, lettura)
            _listLetture.RemoveAt(oldPosition + 1)
        End If
        Return True
    End Function
    Public Shared Sub ChangeFunzionePosition(ByVal oldPosition As Integer, ByVal newPosition As Integer)
        If oldPosition = newPosition Then Return
        Dim funz As clsFunzione = _listFunzioni(oldPosition)
        If newPosition > oldPosition Then
            _listFunzioni.RemoveAt(oldPosition)
            _listFunzioni.Insert(newPosition, funz)
        Else
            _listFunzioni.Insert(newPosition, funz)
            _listFunzioni.RemoveAt(oldPosition + 1)
        End If
    End Sub
    Public Shared Sub ChangeScritturaPosition(ByVal oldPosition As Integer, ByVal newPosition As Integer)
        If oldPosition = newPosition Then Return
        Dim scrit As clsScrittura = _listScritture(oldPosition)
        If newPosition > oldPosition Then
            _listScritture.RemoveAt(oldPosition)
            _listScritture.Insert(newPosition, scrit)
        Else
            _listScritture.Insert(newPosition, scrit)
            _listScritture.RemoveAt(oldPosition + 1)
        End If
    End Sub
    ''' <summary>
    ''' The first read with that name is returned, or Nothing when none matches.
    ''' </summary>
    Public Shared Function GetLetturaByName(name As String) As clsLettura
        For Each lettura In _listLetture
            If lettura.nome = name Then
                Return lettura
            End If
        Next
        Return Nothing
    End Function
    Public Shared Function GetFunzioneByName(name As String) As clsFunzione
        For Each funzione In _listFunzioni
            If funzione.nome = name Then
                Return funzione
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' The checks run in this order: with no reads at all both pass, so the numeric-only names are
    ''' returned.
    ''' </summary>
    Public Shared Function GetListaFunzioniDisponibili() As String()
        If isOnlyNumericLetture() Then Return clsFunzioneIniList.OnlyNumericNames
        If isOnlyBooleanLetture() Then Return clsFunzioneIniList.OnlyBooleanNames
        Return clsFunzioneIniList.ItemNames
    End Function
    Private Shared Function isOnlyNumericLetture() As Boolean
        For Each lettura In _listLetture
            If lettura.IsBoolean Then Return False
        Next
        Return True
    End Function
    Private Shared Function isOnlyBooleanLetture() As Boolean
        For Each lettura In _listLetture
            If Not lettura.IsBoolean Then Return False
        Next
        Return True
    End Function
End Class
