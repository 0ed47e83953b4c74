Option Explicit On
Option Strict On

''' <summary>
''' One register write: a logical source (reading or function) sent to a register of a bus module,
''' with an optional trigger. It is stored as a semicolon-separated line by encode and as a record
''' of RecordLenght words by GetModbusRecord.
''' </summary>
Public Class clsScrittura

    Public nomeFL As String = ""            'nome fonte logica
    Public nomeModulo As String = ""        'nome modulo a cui è associato il registro di scrittura
    Public nomeRegistro As String = ""      'nome registro scrittura
    Public tipoRegistro As EnumFunzioniModbus   'tipo di registro secondo lo standar definito dal protocollo Modbus RTU
    Public regAddr As Integer               'indirizzo del registro (relativo)
    Public regBit As Integer                'ID bit nel registro (nei reg word)
    Public tipoDato As Integer              'EnumTipiDatoScrittura
    Public triggerEnable As Boolean
    Public triggerSoglia As Integer         'Sup/Inf
    Public triggerMode As EnumTriggerMode   'Modalità attivazione trigger
    Public triggerValue As Integer          'Valore di scittura

    ''' <summary>
    ''' Joins the module name and its bus address in nomeModulo, e.g. "name ADDR = 5".
    ''' InitializeByString and GetModbusRecord split nomeModulo on this text, so changing it breaks
    ''' strings already saved.
    ''' </summary>
    Private Const sepAddr As String = " ADDR = "                             'Stringa di separazione tra turno e indirizzo modbus per la costruzione della chiave
    Private _listRegisterWrite As List(Of RegisterWriteIni)

    Public Shared ReadOnly Property LogicStartAddress() As Integer
        Get
            Return 700
        End Get
    End Property
    Public Shared ReadOnly Property RecordLenght() As Integer
        Get
            Return 4
        End Get
    End Property

    Public ReadOnly Property ListRegisterWrite() As List(Of RegisterWriteIni)
        Get
            ' Returns a new list so callers cannot change this write's list; the register items
            ' themselves are shared. Throws when the list was never set, as after New().
            Return New List(Of RegisterWriteIni)(_listRegisterWrite)
        End Get
    End Property
    Public ReadOnly Property ListRegisterNames() As List(Of String)
        Get
            Dim m_listNames As New List(Of String)

            For Each registerItem As RegisterWriteIni In _listRegisterWrite
                m_listNames.Add(registerItem.Name)
            Next

            Return m_listNames
        End Get
    End Property
    ''' <summary>
    ''' True for coil registers, and also for holding registers when an enabled trigger writes a
    ''' boolean.
    ''' </summary>
    Public ReadOnly Property IsBoolean() As Boolean
        Get
            If tipoRegistro = EnumFunzioniModbus.CoilRegister Then Return True
            If TriggerForceBoolean Then Return True
            Return False
        End Get
    End Property
    Public ReadOnly Property TriggerForceBoolean() As Boolean
        Get
            If triggerEnable = True And _
                (triggerMode = EnumTriggerMode.WriteBooleanFalse Or triggerMode = EnumTriggerMode.WriteBooleanTrue) _
            Then Return True
            Return False
        End Get
    End Property
    Public ReadOnly Property IsCustom() As Boolean
        Get
            Return nomeRegistro.Length = 0
        End Get
    End Property
    ''' <summary>
    ''' A boolean going into a holding register: the record gets data flag &amp;H4 and a 40001-based
    ''' address.
    ''' </summary>
    Public ReadOnly Property IsBooleanReadModifyWrite() As Boolean
        Get
            Return IsBoolean And tipoRegistro = EnumFunzioniModbus.HoldingRegister
        End Get
    End Property

    'Coil Register
    Public Enum EnumFunzioniModbus
        CoilRegister
        HoldingRegister
    End Enum
    Public Enum EnumTipiDatoScritturaBoolean
        BooleanType
    End Enum
    Public Enum EnumTipiDatoScritturaNumeric
        IntegerType
        LongMSWType
        LongLSWType
        FloatMSWType
        FloatLSWType
    End Enum

    'Modalità attivazione
    Public Enum EnumTriggerMode
        WriteBooleanTrue
        WriteBooleanFalse
        WriteWord
        WriteValue
    End Enum
    Public Enum EnumTriggerSoglia
        Superiore
        Inferiore
    End Enum

    Public Function GetRegistriByType(ByVal typeBoolean As Boolean) As String()
        Dim m_listNames As New List(Of String)

        For Each registerItem As RegisterWriteIni In _listRegisterWrite
            If registerItem.IsBoolean = typeBoolean Then
                m_listNames.Add(registerItem.Name)
            End If
        Next

        Return m_listNames.ToArray
    End Function
    Public Function GetRegistriBooleani() As String()
        ' The test copy keeps this write's trigger settings and only changes tipoRegistro. With a
        ' boolean trigger enabled, every register is listed here.
        Dim m_testScrittura As New clsScrittura(Me)
        Dim m_listNames As New List(Of String)

        For Each registerItem As RegisterWriteIni In _listRegisterWrite
            m_testScrittura.tipoRegistro = CType(registerItem.RegType, clsScrittura.EnumFunzioniModbus)
            If m_testScrittura.IsBoolean Then
                m_listNames.Add(registerItem.Name)
            End If
        Next

        Return m_listNames.ToArray
    End Function
    Public Function GetRegistriScalari() As String()
        Dim m_testScrittura As New clsScrittura(Me)
        Dim m_listNames As New List(Of String)

        For Each registerItem As RegisterWriteIni In _listRegisterWrite
            m_testScrittura.tipoRegistro = CType(registerItem.RegType, clsScrittura.EnumFunzioniModbus)
            ' With a boolean trigger enabled, IsBoolean is always True, so this returns an empty
            ' array.
            If m_testScrittura.IsBoolean = False Then
                m_listNames.Add(registerItem.Name)
            End If
        Next

        Return m_listNames.ToArray
    End Function

    ''' <summary>
    ''' _listRegisterWrite is not copied here; New(source) sets it.
    ''' </summary>
    Public Sub Clone(ByVal source As clsScrittura)
        'Copia le variabili della fonte sorgente
        nomeFL = source.nomeFL
        nomeModulo = source.nomeModulo
        nomeRegistro = source.nomeRegistro
        regAddr = source.regAddr
        regBit = source.regBit
        tipoDato = source.tipoDato
        tipoRegistro = source.tipoRegistro
        triggerEnable = source.triggerEnable
        triggerMode = source.triggerMode
        triggerSoglia = source.triggerSoglia
        triggerValue = source.triggerValue
    End Sub

    Public Sub New(ByVal source As clsScrittura)
        ' Takes a separate copy of the source's list. The source must have a list, otherwise this
        ' throws.
        _listRegisterWrite = source.ListRegisterWrite
        Clone(source)
    End Sub
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Expects the 11 fields in the order encode writes them. A missing field, bad number,
    ''' nomeModulo without sepAddr, or unknown module type makes this return Nothing.
    ''' </summary>
    Public Shared Function InitializeByString(ByVal s As String) As clsScrittura
        Try
            Dim newScrittura As New clsScrittura
            Dim Vett As String() = s.Split(";"c)

            With newScrittura
                .nomeFL = Vett(0)
                .nomeModulo = Vett(1)
                .nomeRegistro = Vett(2)
                .tipoRegistro = CType(CInt(Vett(3)), EnumFunzioniModbus)
                .regAddr = CInt(Vett(4))
                .regBit = CInt(Vett(5))
                .tipoDato = CInt(Vett(6))
                .triggerEnable = CBool(Vett(7))
                .triggerSoglia = CInt(Vett(8))
                .triggerMode = CType(CInt(Vett(9)), EnumTriggerMode)
                .triggerValue = CInt(Vett(10))

                ' Only the part before sepAddr is used to find the module type, e.g. "name ADDR =
                ' 5" gives "name".
                Dim moduloTemp As clsModuleIni = clsModuleIniList.GetItemByName(.nomeModulo.Substring(0, .nomeModulo.IndexOf(sepAddr)))

                ._listRegisterWrite = moduloTemp.ListRegisterWrite
            End With

            Return newScrittura
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Questo metodo verifica quale fonte logica associare al registro selezionato. Deve operare in modo predefinito rispetto alle possibilità di scelta:
    ''' 1) Se la lista estesa delle letture è valorizzata, verifica se esiste una fonte logica che abbia lo stesso tipo di dato del registro e la imposta nella scrittura. 
    ''' 2) Se non trova una lettura nella lista estesa, verifica se esiste una funzione tra quelle disponibili con lo stesso tipo di dato del registro e la imposta nella scrittura.
    ''' 3) Se la lista estesa delle letture non è valorizzata, ma esiste una lettura valida predefinita allora, la prima lettura diventa fonte logica valida.
    ''' </summary>
    ''' <param name="writeRegisterIni">Informazioni del registro selezionato</param>
    ''' <param name="modulo">Informazioni del modulo</param>
    ''' <returns>Nuovo oggetto scrittura associato.</returns>
    Public Shared Function Initialize(ByRef writeRegisterIni As RegisterWriteIni, ByVal modulo As clsModule) As clsScrittura
        Dim newScrittura As New clsScrittura

        'Completamento scrittura restituita
        newScrittura._listRegisterWrite = modulo.ModuleIni.ListRegisterWrite
        newScrittura.nomeModulo = modulo.Name & sepAddr & modulo.Address.ToString
        newScrittura.nomeRegistro = writeRegisterIni.Name
        newScrittura.tipoRegistro = CType(writeRegisterIni.RegType, EnumFunzioniModbus)
        newScrittura.regAddr = writeRegisterIni.Address
        newScrittura.tipoDato = writeRegisterIni.DataType
        newScrittura.regBit = writeRegisterIni.Bit

        ' Readings are tried before functions; the first source whose boolean/scalar kind matches
        ' the register wins.
        For Each lettura As clsLettura In clsS401cfg.ListLetture
            If newScrittura.CompareTypeReading(lettura) Then
                newScrittura.nomeFL = My.Resources.scritturaLettura & lettura.nome
                Return newScrittura
            End If
        Next

        For Each funzione As clsFunzione In clsS401cfg.ListFunzioni
            If newScrittura.CompareTypeFunction(funzione) Then
                newScrittura.nomeFL = My.Resources.scritturaFunzione & funzione.nome
                Return newScrittura
            End If
        Next

        'Se io sono qui non ho funzioni e ho solo la lettura predefinita
        newScrittura.nomeFL = My.Resources.scritturaLettura & clsS401cfg.ListLetture(0).nome
        newScrittura.nomeRegistro = ""
        If clsS401cfg.ListLetture(0).IsBoolean Then
            newScrittura.tipoRegistro = EnumFunzioniModbus.CoilRegister
            newScrittura.tipoDato = 0
        Else
            newScrittura.tipoRegistro = EnumFunzioniModbus.HoldingRegister
            newScrittura.tipoDato = 0
        End If
        newScrittura.regAddr = writeRegisterIni.Address
        newScrittura.regBit = writeRegisterIni.Bit

        Return newScrittura
    End Function
    Public Sub Initialize(ByVal registerName As String)

        Dim oldName As String = nomeRegistro
        
        ' CompareRegisterName reads this field, so it must be set before Find. If the name is not
        ' found it is restored and the write is left unchanged.
        nomeRegistro = registerName
        Dim selectedRegister As RegisterWriteIni = _listRegisterWrite.Find(AddressOf CompareRegisterName)

        If selectedRegister IsNot Nothing Then
            tipoRegistro = CType(selectedRegister.RegType, EnumFunzioniModbus)
            regAddr = selectedRegister.Address
            tipoDato = selectedRegister.DataType
            regBit = selectedRegister.Bit
        Else
            nomeRegistro = oldName
        End If
    End Sub

#Region " Gestione fonte logica "
    Private Function CompareRegisterName(ByVal item As RegisterWriteIni) As Boolean
        Return item.Name = nomeRegistro
    End Function

    Public ReadOnly Property IsSourceLettura() As Boolean
        Get
            Return nomeFL.StartsWith(My.Resources.scritturaLettura)
        End Get
    End Property
    Public ReadOnly Property IsSourceFunzione() As Boolean
        Get
            Return nomeFL.StartsWith(My.Resources.scritturaFunzione)
        End Get
    End Property

    Public ReadOnly Property SourceName() As String
        Get
            ' Any nomeFL without the reading prefix is treated as a function.
            Dim sourceKey As String = CStr(IIf(IsSourceLettura, My.Resources.scritturaLettura, My.Resources.scritturaFunzione))
            Return nomeFL.Substring(nomeFL.IndexOf(sourceKey) + sourceKey.Length)
        End Get
    End Property
    Public ReadOnly Property IsBooleanFL() As Boolean
        Get
            If IsSourceLettura Then
                Dim sourceLettura As clsLettura = clsS401cfg.GetLetturaByName(SourceName)
                If sourceLettura Is Nothing Then Return False
                Return sourceLettura.IsBoolean
            ElseIf IsSourceFunzione Then
                Dim sourceFunzione As clsFunzione = clsS401cfg.GetFunzioneByName(SourceName)
                If sourceFunzione Is Nothing Then Return False
                ' A function with an active threshold gives a boolean result, so it counts as
                ' boolean; CompareTypeFunction uses the same rule.
                Return sourceFunzione.IsBoolean Or sourceFunzione.sogliaInfAttiva Or sourceFunzione.sogliaSupAttiva
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property RelatedFunction() As clsFunzione
        Get
            If IsSourceFunzione Then
                Return clsS401cfg.GetFunzioneByName(SourceName)
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

#Region " Configurazione "
    ''' <summary>
    ''' Questa funzione verifica se la lettura può essere associata alla scrittura
    ''' </summary>
    ''' <param name="lettura">fonte logica</param>
    ''' <returns>True, la fonte è associabile alla scrittura, False, non è possibile associare la fonte alla scrittura</returns>
    Public Function CompareTypeReading(ByRef lettura As clsLettura) As Boolean
        Return IsBoolean = lettura.IsBoolean
    End Function

    ''' <summary>
    ''' Questa funzione verifica se la funzione può essere associata alla scrittura
    ''' </summary>
    ''' <param name="funzione">fonte logica</param>
    ''' <returns>True, la fonte è associabile alla scrittura, False, non è possibile associare la fonte alla scrittura</returns>
    Public Function CompareTypeFunction(ByRef funzione As clsFunzione) As Boolean
        If IsBoolean Then
            If funzione.IsBoolean Or funzione.sogliaInfAttiva Or funzione.sogliaSupAttiva Then
                Return True
            Else
                Return False
            End If
        Else
            ' A scalar write accepts any non-boolean function, even one with an active threshold.
            Return Not funzione.IsBoolean
        End If
    End Function

#End Region

    Public Function encode() As String
        ' Field order must match InitializeByString. Names must not contain ';' or the split
        ' shifts every later field. triggerEnable is written as True/False.
        Dim ris1 As String = String.Format("{0};{1};{2};{3};", nomeFL, nomeModulo, nomeRegistro, CInt(tipoRegistro))
        Dim ris2 As String = String.Format("{0};{1};{2};{3};", regAddr, regBit, tipoDato, triggerEnable)
        Dim ris3 As String = String.Format("{0};{1};{2}", triggerSoglia, CInt(triggerMode), triggerValue)

        Return ris1 & ris2 & ris3
    End Function

    ''' <summary>
    ''' Questo metodo verifica se la scrittura è ancora supportata dal dispositivo nella configurazione attuale: 
    ''' 1) se il modulo esiste; 2) se la fonte logica è fra quelle disponibili.
    ''' Non sono previste fonti logiche vuote. Le scritture vuote dovrebbero essere eliminate.
    ''' </summary>
    ''' <returns>Vero, scrittura non piu supportata dal dispositivo, Falso, è supportata dal dispositivo</returns>
    Public Function NoMoreSupported() As Boolean
        ' True when the module is gone, when the source is gone, or when nomeFL has neither
        ' prefix. False only when both the module and its source still exist.
        For Each m_modulo As clsModule In clsS401cfg.ListModuli
            If CreateNomeModulo(m_modulo.Name, m_modulo.Address) = nomeModulo Then
                If IsSourceLettura Then
                    'verifica se è ancora esistente la fonte logica 
                    If clsS401cfg.GetLetturaByName(SourceName) IsNot Nothing Then
                        Return False
                    End If
                ElseIf IsSourceFunzione Then
                    If clsS401cfg.GetFunzioneByName(SourceName) IsNot Nothing Then
                        Return False
                    End If
                End If
            End If
        Next
        Return True
    End Function
    Private Function CreateNomeModulo(ByVal name As String, ByVal address As Integer) As String
        Return name & sepAddr & address.ToString
    End Function
    Public Function BelongsToModule(ByRef modulo As clsModule) As Boolean
        Return CreateNomeModulo(modulo.Name, modulo.Address) = nomeModulo
    End Function

#Region " Generazione File configurazione "
    Public Shared Function GetModbusEmptyRecord() As Integer()
        Dim returnValue(RecordLenght - 1) As Integer

        For i As Integer = 0 To RecordLenght - 1
            ' A record made entirely of &HFFFF marks an unused slot.
            returnValue(i) = &HFFFF
        Next

        Return returnValue
    End Function
    Public Function GetModbusRecord() As Integer()
        Dim moduleAddress As Integer
        Dim sourceIndex As Integer
        Dim triggerSetting As Integer
        Dim returnValue(RecordLenght - 1) As Integer
        Dim registerAddress As Integer

        'Nome modulo
        moduleAddress = Integer.Parse(nomeModulo.Substring(nomeModulo.IndexOf(sepAddr) + sepAddr.Length))
        registerAddress = calcRegisterAddress()

        ' Word 0 holds the module address in the high byte and the register address high byte in
        ' the low byte. Example: module 3, holding regAddr 10 gives 40011 = &H9C4B, so word 0 =
        ' &H039C.
        returnValue(0) = moduleAddress * 256 + (registerAddress And &HFF00) \ 256

        'Nome fonte logica
        sourceIndex = 0
        If IsSourceLettura And clsS401cfg.ListLetture.Count > 0 Then
            sourceIndex = clsS401cfg.ListLetture.IndexOf(clsS401cfg.GetLetturaByName(SourceName))
        ElseIf clsS401cfg.ListFunzioni.Count > 0 Then
            ' Function indices start at 20; readings use their list position. The index must fit
            ' in one byte.
            sourceIndex = max_letture + clsS401cfg.ListFunzioni.IndexOf(clsS401cfg.GetFunzioneByName(SourceName))
        End If

        ' Word 1 holds the register address low byte, then the source index; in the example above
        ' it is &H4B00 + index.
        returnValue(1) = (registerAddress And &HFF) * 256 + sourceIndex

        'Setting trigger
        triggerSetting = 0
        ' Trigger byte: &H80 enabled, &H20 lower threshold (triggerSoglia 1 = Inferiore), bits
        ' &H18 select the mode (true 0, false 8, word &H10, value &H18).
        If triggerEnable = True Then
            triggerSetting += &H80

            If triggerSoglia = EnumTriggerSoglia.Inferiore Then triggerSetting += &H20

            Select Case triggerMode
                Case EnumTriggerMode.WriteBooleanFalse
                    triggerSetting += &H8
                Case EnumTriggerMode.WriteBooleanTrue
                Case EnumTriggerMode.WriteWord
                    triggerSetting += &H10
                Case EnumTriggerMode.WriteValue
                    triggerSetting += &H18
            End Select
        End If

        'Tipo dato
        Select Case CType(tipoDato, EnumTipiDatoScritturaNumeric)
            Case EnumTipiDatoScritturaNumeric.IntegerType
                If IsBooleanReadModifyWrite Then
                    triggerSetting += &H4
                ElseIf IsBoolean = False Then 'Aggiunto bit per registri word (non booleani)
                    triggerSetting += &H1
                End If

            ' Low bits: &H2 long, &H3 float; &H4 added on the most significant word.
            Case EnumTipiDatoScritturaNumeric.LongMSWType
                triggerSetting += &H6

            Case EnumTipiDatoScritturaNumeric.LongLSWType
                triggerSetting += &H2

            Case EnumTipiDatoScritturaNumeric.FloatMSWType
                triggerSetting += &H7

            Case EnumTipiDatoScritturaNumeric.FloatLSWType
                triggerSetting += &H3
        End Select

        ' triggerValue is split across words: high byte in word 2, low byte in the high half of
        ' word 3. Example: 1000 = &H03E8 gives a low byte of 3 in word 2 and &HE800 in word 3.
        ' Values must be 0 to 65535.
        returnValue(2) = triggerSetting * 256 + triggerValue \ 256
        returnValue(3) = (triggerValue And &HFF) * 256

        Return returnValue
    End Function
    Private Function calcRegisterAddress() As Integer
        ' Coils keep the raw address; holding registers, including boolean read-modify-write, add
        ' 40001, so regAddr 0 becomes 40001.
        If IsBoolean Then
            If IsBooleanReadModifyWrite Then
                Return regAddr + 40001
            Else
                Return regAddr
            End If
        Else
            Return regAddr + 40001
        End If
    End Function
#End Region

End Class
