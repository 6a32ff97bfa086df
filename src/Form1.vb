' Main window of a program that drives a separate chat client. It declares the designer controls
' (menu items, a second list view, a timer and nine macro buttons) and imports two sets of native
' functions: those in vzdapi.dll for reading text, speaking and sending ESP messages, and user32
' functions for finding windows, reading their text and sending or posting messages. Public fields
' hold round counts, character names and delays shared across the form's handlers. Delay lets
' timers and other events keep running while a caller waits, and FindScoreRow looks up a list row
' by a numeric column.
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListTopWinnersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListTopAndDPWinnersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReSendSpinsToAllPlayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ESPPlayerToSendInResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OverrideSelectedPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JackpotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddMonthlyScoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListMonthlyScoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMonthlyScoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListGameOverSolutionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerCancelESPMail As System.Windows.Forms.Timer
    Friend WithEvents btnMacro8 As System.Windows.Forms.Button
    Friend WithEvents btnMacro9 As System.Windows.Forms.Button
    Friend WithEvents btnMacro7 As System.Windows.Forms.Button
    Friend WithEvents btnMacro5 As System.Windows.Forms.Button
    Friend WithEvents btnMacro6 As System.Windows.Forms.Button
    Friend WithEvents btnMacro4 As System.Windows.Forms.Button
    Friend WithEvents btnMacro2 As System.Windows.Forms.Button
    Friend WithEvents btnMacro3 As System.Windows.Forms.Button
    Friend WithEvents btnMacro1 As System.Windows.Forms.Button

    'constants for window messages
    Private Const WM_GETTEXT As UInteger = &HDUI
    Private Const WM_GETTEXTLENGTH As UInteger = &HEUI
    Private Const BM_SETSTATE As UInteger = &HF3UI
    Private Const WM_LBUTTONUP As UInteger = &H202UI
    Private Const WM_LBUTTONDOWN As UInteger = &H201UI
    ''' <summary>
    ''' Passed to GetWindow, this value returns the next sibling window below the given one in Z
    ''' order, so a loop can walk a parent's child windows.
    ''' </summary>
    Private Const GW_HWNDNEXT As UInteger = 2UI

    'VZAccess library functions
    Private Declare Function DapiStart Lib "vzdapi.dll" (ByVal AppName As String) As Boolean
    Private Declare Function DapiStop Lib "vzdapi.dll" () As Integer
    Private Declare Function DapiIsVZThere Lib "vzdapi.dll" () As Boolean
    Private Declare Function DapiGetText Lib "vzdapi.dll" (ByVal Buffer As String, ByVal length As Integer, ByVal Timeout As Integer) As String
    Private Declare Function DapiSpeak Lib "vzdapi.dll" (ByVal txt As String, ByVal Timeout As Integer) As Boolean
    Private Declare Function DapiESP Lib "vzdapi.dll" (ByVal Avatar As String, ByVal txt As String, ByVal Timeout As Integer) As Boolean
    ''' <summary>
    ''' The LPStr marshalling matches the ANSI FindWindowA entry point, and passing Nothing for
    ''' either argument makes Win32 ignore that criterion.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpClassName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpWindowName As String) As IntPtr
    Public Declare Auto Function GetWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal wCmd As UInt32) As IntPtr
    ''' <summary>
    ''' VB picks among these overloads by the argument types at each call. The StringBuilder form
    ''' suits WM_GETTEXT, where the builder needs room for the WM_GETTEXTLENGTH result plus the
    ''' terminating null.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As IntPtr) As IntPtr
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As IntPtr) As Integer
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wparam As Integer, ByVal lparam As Text.StringBuilder) As IntPtr
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wparam As Integer, ByVal lparam As Integer) As IntPtr
    ''' <summary>
    ''' Unlike SendMessage, PostMessage only queues the message and returns without waiting for the
    ''' target window to handle it.
    ''' </summary>
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public eachRound As Integer
    Public Character As String
    ''' <summary>
    ''' These settings are read once, while fields initialise before InitializeComponent runs, so
    ''' later changes to My.Settings don't reach these fields unless they are assigned again.
    ''' </summary>
    Public TalkDelay As Double = My.Settings.TalkDelay
    Public ESPDelay As Double = My.Settings.ESPDelay
    Public PooferSpin As Integer = My.Settings.PooferSpin
    Public masterMindLastCharacter As String
    Public numRounds As Integer
    Public AutoCountdown As Integer
    Public AutoActive As String
    Public TopNumPlayers As Integer
    Private WorldNotFound As Boolean = False
    ''' <summary>
    ''' Declared As Object, so calls on these lists are bound at run time rather than checked at
    ''' compile time.
    ''' </summary>
    Private names As Object = New ArrayList()
    Private list As Object = New ArrayList()
    Private rnd As New Random
    Private rand As New Random
    Private intRound As Integer = 0
    Private GetHost As String
    Private m_SortingColumn As ColumnHeader
    Dim dicPlayer As New Dictionary(Of String, Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Waits the given number of seconds while the window keeps handling its events, so the
    ''' timers tick during the wait.
    ''' </summary>
    Public Sub Delay(ByVal seconds As Double)
        ' The end time is fixed up front, so Delay(0) or a negative value skips the loop and
        ' returns at once.
        Dim stopAt As Date = Now.AddSeconds(seconds)
        While Now < stopAt
            ' DoEvents runs any queued handlers, such as clicks and timer ticks, inside this loop,
            ' so those handlers can re-enter code that is part way through a Delay.
            Application.DoEvents()
            ' The 10 ms sleep keeps the loop from spinning the CPU, so Delay(1.5) makes about 150
            ' passes.
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' The first row of the list whose given column holds the score, or Nothing when none does.
    ''' </summary>
    Private Function FindScoreRow(ByVal view As ListView, ByVal column As Integer, ByVal score As Object) As ListViewItem
        ' Both sides go through CInt, which rounds half to even, so a score of 2.5 matches a row
        ' showing 2. An empty list yields Nothing, but a non-numeric cell throws before later rows
        ' are checked.
        Return view.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(row) CInt(row.SubItems(column).Text) = CInt(score))
    End Function

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, as on the finaliser path, managed components are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes sure the base form is disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
