' Declares the designer-generated half of a MetroSuite form: its status-strip and menu controls, a
' Leitstelle reference, a network stream with a text reader and writer, and user32 imports for
' moving the window.
Imports System.Runtime.InteropServices
Imports System.Net.Sockets

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits MetroSuite.MetroForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmd_dfi As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AdminfunktionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerbroadcastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_lastmsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents InfoFürAlleUserSetzenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public lst As Leitstelle

    Dim stream As NetworkStream
    Public streamw As System.IO.StreamWriter
    Public streamr As System.IO.StreamReader

#Region "Window move"
    ''' <summary>
    ''' Win32 hit-test value for the title bar, the wParam that WM_NCLBUTTONDOWN takes to start a
    ''' caption drag.
    ''' </summary>
    Private Const HTCAPTION As Short = 2
    ''' <summary>
    ''' The S suffix makes these Short literals, which widen to SendMessage's Integer wMsg without a
    ''' cast.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Short = &HA1S
    Private Const WM_SYSCOMMAND As Short = &H112S

    Private mouseOffset As System.Drawing.Point

    ''' <summary>
    ''' The empty body never runs; DllImport binds calls to user32's ReleaseCapture, which frees
    ''' mouse capture.
    ''' </summary>
    <DllImport("user32", EntryPoint:="ReleaseCapture", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function ReleaseCapture() As Integer

    End Function

    ''' <summary>
    ''' ExactSpelling with the A-suffixed name binds the ANSI entry point directly, without suffix
    ''' lookup.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer

    End Function

#End Region

End Class
