' User control that shows one item control per module in the current configuration, stacked
' vertically, and switches every item between module setup and dip-switch setup. Initialize clears
' the old items and builds new ones from clsS401cfg.ListModuli. The WizardStatus setter passes the
' chosen phase to each item, and AreAllConfigured checks them. The _items list and the control's
' Controls collection hold the same items, so they are added and removed together.
Option Explicit On
Option Strict On

Public Class ucS401cfgAddress

#Region " wizard's status "
    Private _wizardStatus As EnumWizardStatus = EnumWizardStatus.ConfigModule
    Public Enum EnumWizardStatus
        ConfigModule
        ConfigDipSwitch
    End Enum
    Public Property WizardStatus() As EnumWizardStatus
        Get
            Return _wizardStatus
        End Get
        Set(ByVal value As EnumWizardStatus)
            If _items IsNot Nothing Then

                Select Case value
                    Case EnumWizardStatus.ConfigModule
                        For Each Modulo As ucS401cfgAddressItem In _items
                            Modulo.SetConfigModulo()
                        Next
                    Case EnumWizardStatus.ConfigDipSwitch
                        For Each Modulo As ucS401cfgAddressItem In _items
                            Modulo.SetConfigDipSwitch()
                        Next
                End Select

            End If

            'imposta lo stato del wizard
            _wizardStatus = value
        End Set
    End Property
#End Region

    Public ReadOnly Property AreAllConfigured() As Boolean
        Get
            ' With no items the loop never runs, so the result is True.
            For Each m_moduleItem As ucS401cfgAddressItem In _items
                If m_moduleItem.Configured = False Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Questa chiamata permette di disabilitare lo sfarfallio del controllo allo scorrimento
        [SetStyle](ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)
        HorizontalScroll.Enabled = False
        HorizontalScroll.Visible = False
        HScroll = False

        VerticalScroll.Enabled = True
        VerticalScroll.Visible = True
        VScroll = True
    End Sub

    Private _items As New List(Of ucS401cfgAddressItem)
    Public Sub Initialize()
        ClearModuli()

        ' Returning here after ClearModuli leaves the control empty.
        If clsS401cfg.IsBusEmpty Then Exit Sub

        For Each modulo As clsModule In clsS401cfg.ListModuli
            Dim indice As Integer = clsS401cfg.ListModuli.IndexOf(modulo)
            Dim newItem As ucS401cfgAddressItem = ucS401cfgAddressItem.Initialize(modulo, indice)

            _items.Add(newItem)
            Controls.Add(newItem)
            ' The index sets the row: with an item height of 40, index 2 goes at Y = 80 plus
            ' AutoScrollPosition.Y. That Y is zero or negative once scrolled, so rows stay aligned
            ' with the scrolled content.
            newItem.Location = New Point(10, AutoScrollPosition.Y + indice * newItem.Height)
        Next
    End Sub
    Private Sub ClearModuli()
        For Each modulo As ucS401cfgAddressItem In _items
            Controls.Remove(modulo)
            modulo.Dispose()
        Next
        ' Clearing the list stops a second Initialize from keeping disposed items.
        _items.Clear()
    End Sub

End Class
