' Holds the form's shared state (bus and user lists, a TCP client with a listener thread, the
' server port, login fields, menu item lists and cached status values), plus the constructor and
' disposal.
Imports System.Net.Sockets
Imports System.Threading

Partial Public Class Form1
    Inherits MetroSuite.MetroForm

    'Wird vom Windows Form-Designer benötigt.

#Region "Variables"
    Public busses As List(Of Bus) = New List(Of Bus)
    Public userverwaltung As New Userverwaltung(Me)
    Public lstuser As New List(Of String)
    Public alluser As New List(Of KeyValuePair(Of String, String))
    Public WithEvents client As New TcpClient
    ''' <summary>
    ''' The thread is only created here, not started, and a .NET Thread can be started only once.
    ''' </summary>
    Private t As New Thread(AddressOf Listen)
    Private serverport As Integer = 60351
    Private lastmessagetime As DateTime = Now
    Public username As String = ""
    Public password As String = ""
#End Region

    Private btnArrayMaps As New List(Of ToolStripMenuItem)
    Private btnArrayHof As New List(Of ToolStripMenuItem)

    Private keepApp As New Threading.Thread(AddressOf keepAppAlive)

    Private oldcomplete As Integer = 0
    Private oldoccupied As Integer = 0
    Private lastdepartureinfo As String = ""
    Private maxi As Boolean = False

    ''' <summary>
    ''' Field initializers, including the Userverwaltung that receives Me, run before
    ''' InitializeComponent, so the form's controls do not exist yet when they run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
