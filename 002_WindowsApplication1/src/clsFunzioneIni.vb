''' <summary>
''' Describes one function type read from an INI file: its name plus five integers for the function
''' code, the function data type and the data types of three operands. clsFunzioneIniList keeps the
''' parsed entries in one shared list filled by Load. Load reads the language from the general
''' section, then parses each key of the matching functions section through
''' clsFunzioneIni.Initialize. Callers query the list by name or as Boolean or numeric subsets.
''' clsFunzione.Initialize relies on the name lookup, so Load must run before functions are
''' initialized.
''' </summary>
Public Class clsFunzioneIni
    Private _nome As String
    Private _tipoFunzione As Integer
    Private _tipoDatoFunzione As Integer

    Private _op1tipoDato As Integer
    Private _op2tipoDato As Integer
    Private _op3tipoDato As Integer

    Public ReadOnly Property Nome As String
        Get
            Return _nome
        End Get
    End Property

    Public ReadOnly Property TipoFunzione As Integer
        Get
            Return _tipoFunzione
        End Get
    End Property

    Public ReadOnly Property TipoDatoFunzione As Integer
        Get
            Return _tipoDatoFunzione
        End Get
    End Property
    Public ReadOnly Property Op1TipoDato As Integer
        Get
            Return _op1tipoDato
        End Get
    End Property

    Public ReadOnly Property Op2TipoDato As Integer
        Get
            Return _op2tipoDato
        End Get
    End Property

    Public ReadOnly Property Op3TipoDato As Integer
        Get
            Return _op3tipoDato
        End Get
    End Property

    ''' <summary>
    ''' True when any operand is Boolean. IsNumeric likewise checks for any LongFloatType operand,
    ''' so a function with operand types 1, 2 and 0 counts as both.
    ''' </summary>
    Public ReadOnly Property IsBoolean As Boolean
        Get
            Return _op1tipoDato = clsFunzione.EnumTipoDatoOperando.BoolType Or
                _op2tipoDato = clsFunzione.EnumTipoDatoOperando.BoolType Or
                _op3tipoDato = clsFunzione.EnumTipoDatoOperando.BoolType
        End Get
    End Property

    Public ReadOnly Property IsNumeric As Boolean
        Get
            Return _op1tipoDato = clsFunzione.EnumTipoDatoOperando.LongFloatType Or
                _op2tipoDato = clsFunzione.EnumTipoDatoOperando.LongFloatType Or
                _op3tipoDato = clsFunzione.EnumTipoDatoOperando.LongFloatType
        End Get
    End Property


    Private Sub New()

    End Sub

    ''' <summary>
    ''' Reads key nome as comma-separated integers: "3,0,1,1,0" gives function type 3, data type 0
    ''' and operand types 1, 1 and 0. A missing key yields the "" default, which fails CInt, and
    ''' fewer than five fields fail indexing; either way the result is Nothing. Extra fields are
    ''' ignored.
    ''' </summary>
    Public Shared Function Initialize(ByVal path As String, ByVal nome As String, ByVal culture As String) As clsFunzioneIni
        Dim tmp As New clsFunzioneIni
        Try
            tmp._nome = nome
            Dim v As String() = clsINI.INI_LEGGI(path, sezFunctions & culture, nome, "").Split(","c)
            tmp._tipoFunzione = CInt(v(0))
            tmp._tipoDatoFunzione = CInt(v(1))
            tmp._op1tipoDato = CInt(v(2))
            tmp._op2tipoDato = CInt(v(3))
            tmp._op3tipoDato = CInt(v(4))

            Return tmp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

   
End Class

Public Class clsFunzioneIniList
    ''' <summary>
    ''' Shared by the whole application; only Load adds entries and nothing here removes them.
    ''' </summary>
    Private Shared _items As New List(Of clsFunzioneIni)

    ''' <summary>
    ''' Returns a copy of the list, so callers can't add or remove entries; the items themselves are
    ''' shared.
    ''' </summary>
    Public Shared ReadOnly Property Items As List(Of clsFunzioneIni)
        Get
            Return New List(Of clsFunzioneIni)(_items)
        End Get
    End Property

    Public Shared ReadOnly Property OnlyBoolean As List(Of clsFunzioneIni)
        Get
            Return New List(Of clsFunzioneIni)(_items.FindAll(AddressOf GetBoolean))
        End Get
    End Property


    Public Shared ReadOnly Property OnlyNumeric As List(Of clsFunzioneIni)
        Get
            Return New List(Of clsFunzioneIni)(_items.FindAll(AddressOf GetNumeric))
        End Get
    End Property

    Private Shared Function GetBoolean(item As clsFunzioneIni) As Boolean
        Return item.IsBoolean
    End Function

    Private Shared Function GetNumeric(item As clsFunzioneIni) As Boolean
        Return item.IsNumeric
    End Function

    ''' <summary>
    ''' Returns the first entry with that exact name, so after a repeated Load the earliest
    ''' duplicate wins. Returns Nothing when the name is absent.
    ''' </summary>
    Public Shared Function GetItemByName(ByVal name As String) As clsFunzioneIni
        For Each f As clsFunzioneIni In _items
            If f.Nome = name Then
                Return f
            End If
        Next
        Return Nothing
    End Function


    Public Shared ReadOnly Property ItemNames As String()
        Get
            ' An empty list gives the bounds 0 To -1, a zero-length array rather than Nothing.
            Dim t(0 To _items.Count - 1) As String
            For i As Integer = 0 To _items.Count - 1
                t(i) = _items.Item(i).Nome
            Next

            Return t
        End Get
    End Property

    Public Shared ReadOnly Property OnlyBooleanNames As String()
        Get
            Dim l As List(Of clsFunzioneIni) = OnlyBoolean
            Dim t(0 To l.Count - 1) As String
            For i As Integer = 0 To l.Count - 1
                t(i) = l.Item(i).Nome
            Next

            Return t
        End Get
    End Property

    Public Shared ReadOnly Property OnlyNumericNames As String()
        Get
            Dim l As List(Of clsFunzioneIni) = OnlyNumeric
            Dim t(0 To l.Count - 1) As String
            For i As Integer = 0 To l.Count - 1
                t(i) = l.Item(i).Nome
            Next

            Return t
        End Get
    End Property

    ''' <summary>
    ''' The function list is read from the section for the language set under GENERAL, with "en" as
    ''' the default. Items are appended without clearing the list, so a second Load adds duplicates.
    ''' An entry that fails to parse is left out.
    ''' </summary>
    Public Shared Function Load(ByVal path As String) As Boolean
        Try
            Dim culture As String = clsINI.INI_LEGGI(path, sezGenerale, keyLang, "en")

            ' Each entry returned here is passed to clsFunzioneIni.Initialize as a key name of
            ' this section.
            Dim lista() As String = clsINI.INI_LEGGI(path, sezFunctions & culture)
            For i As Integer = 0 To lista.Length - 1
                Dim item As clsFunzioneIni = clsFunzioneIni.Initialize(path, lista(i), culture)
                If item IsNot Nothing Then _items.Add(item)
            Next

            Return True
        Catch ex As Exception
            ' An exception stops the loop; entries added before it stay in the list.
            Return False
        End Try
    End Function
End Class
