<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Procedura_guidata
    Inherits System.Windows.Forms.Form

    ' Variabili globali
    Private cult As String
    ''' <summary>
    ''' ricautComs is an array that stays Nothing until assigned, so reading its length or elements
    ''' first throws NullReferenceException.
    ''' </summary>
    Private ricautComs() As String
    Private ricautIndCom As Integer
    Private ricautBaud As Integer
    Private ricautParity As Integer
    Private ricautAddr As Integer
    ''' <summary>
    ''' Integer fields start at 0 and Boolean fields at False until code assigns them, so an early
    ''' read sees those defaults rather than an error.
    ''' </summary>
    Private ability As Integer
    Private flag_integral As Boolean
    Private display_tot As Boolean
    ''' <summary>
    ''' The four Double fields start at 0.0; newLO_T_S311A and newHI_T_S311A are separate storage
    ''' from LO_T_S311A and HI_T_S311A, so writing one pair leaves the other unchanged.
    ''' </summary>
    Private LO_T_S311A As Double
    Private HI_T_S311A As Double
    Private newLO_T_S311A As Double
    Private newHI_T_S311A As Double
    Private firmwareRevision As Integer
    Private oldDP As Integer

    ''' <summary>
    ''' Stays Nothing until code assigns a container to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, any Handles clause on them attaches to
    ''' whichever instance the field currently holds, and assigning a new control to the field moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnFunzioneAggiungi As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents TabPage37 As TabPage
    Friend WithEvents Label15 As Label
    Friend WithEvents UcS401cfgModuli1 As ucS401cfgAddress
    ''' <summary>
    ''' UcS401RWBus1 and UcS401RWBus2 are two separate instances of the same ucS401RWBus type, so
    ''' each keeps its own state and raises its own events.
    ''' </summary>
    Friend WithEvents UcS401RWBus1 As ucS401RWBus
    Friend WithEvents UcS401RWBus2 As ucS401RWBus
    Friend WithEvents numVisAutoscroll As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbVisAutoscrollOnOff As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents Label49 As Label
    Friend WithEvents Label151 As Label
    Friend WithEvents Label152 As Label
    Friend WithEvents Label153 As Label
    Friend WithEvents Label154 As Label
    Friend WithEvents Label155 As Label
    Friend WithEvents Label135 As Label
    Friend WithEvents Label156 As Label
    Friend WithEvents Label157 As Label
    Friend WithEvents Label158 As Label
    Friend WithEvents Label159 As Label
    Friend WithEvents Label160 As Label
    Friend WithEvents PictureBox11 As PictureBox
    Friend WithEvents Label162 As Label
    Friend WithEvents Label163 As Label
    Friend WithEvents Label164 As Label
    Friend WithEvents btnFunzioneElimina As Button
    Friend WithEvents Label165 As Label
    Friend WithEvents btnLetturaElimina As Button
    Friend WithEvents Label166 As Label
    Friend WithEvents btnScritturaElimina As Button
    Friend WithEvents Label167 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label142 As Label
    Friend WithEvents Label141 As Label
    Friend WithEvents Label140 As Label
    Friend WithEvents Label133 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label103 As Label
    Friend WithEvents DratefenGroupBox2 As DratefenGroupBox
    ''' <summary>
    ''' numPassword is a NumericUpDown, so what it collects is a Decimal bounded by the control's
    ''' Minimum and Maximum, not free text.
    ''' </summary>
    Friend WithEvents numPassword As NumericUpDown
    Friend WithEvents Label11 As Label
End Class
