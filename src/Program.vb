' Runs the application as a single instance. It creates the main form, searches for an open
' top-level window with the same caption, and either shows that window or starts the new form's
' message loop.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Module Program
    Private Declare Auto Function ShowWindow Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    Private Declare Auto Function SetForegroundWindow Lib "USER32.DLL" (ByVal hWnd As IntPtr) As Boolean
    Private Const SW_NORMAL As Integer = 1
    '起動フォームを探す
    Public Declare Auto Function FindWindow Lib "user32.dll" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpClassName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' アプリケーションのメイン エントリ ポイントです。
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Dim frm As New frmMain
        ' The new form is not shown yet, so a match can only be another open window with this
        ' caption; passing Nothing as the class name matches any window class.
        Dim hWnd As IntPtr = FindWindow(Nothing, frm.Text)

        If Not hWnd.Equals(IntPtr.Zero) Then
            ' The found window is shown at normal size, and Main returns without running the new
            ' form.
            Call ShowWindow(hWnd, SW_NORMAL)

        Else
            Application.Run(frm)

        End If

    End Sub

End Module
