' Runs as a tiny hidden form that answers requests through its text boxes. A caller fills
' txtParam1 to txtParam6, then writes a command word into txtCommand. The TextChanged handler
' dispatches the command and puts the answer in txtReturn. The commands can turn a window handle
' into its process's executable path, read a registry value, look up a shell special folder, test
' whether a process has loaded a module whose name contains given text, or echo the inputs as a
' test. Errors are mostly swallowed with On Error Resume Next, so a failed request gives an empty
' or default reply instead of an exception.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices
Friend Class frmHMWin64
    Inherits System.Windows.Forms.Form

    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As Integer, ByRef lpdwProcessId As Integer) As Integer

    Private Declare Function OpenProcess Lib "KERNEL32.DLL" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcId As Integer) As Integer

    Private Declare Function EnumProcessModules Lib "PSAPI.DLL" (ByVal hProcess As Integer, ByRef lphModule As Integer, ByVal cb As Integer, ByRef cbNeeded As Integer) As Integer

    Private Declare Function CloseHandle Lib "KERNEL32.DLL" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' The ANSI entry point copies the path into the preallocated String passed ByVal and returns
    ''' the number of characters written, or 0 on failure.
    ''' </summary>
    Private Declare Function GetModuleFileNameEx Lib "PSAPI.DLL" Alias "GetModuleFileNameExA" (ByVal hProcess As Integer, ByVal hModule As Integer, ByVal ModuleName As String, ByVal nSize As Integer) As Integer

    Private Const FormaVIDLJIVA As Boolean = False

    Private Const MAX_PATH As Short = 260

    ''' <summary>
    ''' Combined with PROCESS_VM_READ in getMyExeName, this gives the access mask 1024 Or 16 = 1040.
    ''' </summary>
    Private Const PROCESS_QUERY_INFORMATION As Short = 1024

    Private Const PROCESS_VM_READ As Short = 16

    Private Const HMWin64ModuleCaption As String = "HydraMouseWin64Module"

    Private Const HMWin64ModuleExe As String = "HydraMouseWin64mod.exe"

    Private Const ExternalModuleTxtCommandWidth As Short = 50

    Private Const ExternalModuleTxtParam1Width As Short = 110

    Private Const ExternalModuleTxtParam2Width As Short = 120

    Private Const ExternalModuleTxtParam3Width As Short = 130

    Private Const ExternalModuleTxtParam4Width As Short = 140

    Private Const ExternalModuleTxtParam5Width As Short = 150

    Private Const ExternalModuleTxtParam6Width As Short = 160

    Private Const ExternalModuleTxtReturnWidth As Short = 200

    Private Const ExternalModuleTxtReturn2Width As Short = 220

    Private Const ExternalModuleTxtReturn3Width As Short = 230

    Private Const ExternalModulCommandTest As String = "Test"

    Private Const Win64ExModulCommandExeFromHwnd As String = "exefromhwnd"

    Private Const Win64ExModulCommandRegistryGet As String = "regget"

    Private Const Win64ExModulCommandSpecFolder As String = "specfolder"

    Private Const Win64ExModulCommandDllModul As String = "dllmodul"

    ''' <summary>
    ''' Unsuffixed hex literals in this range are 32-bit Integer values, so these Longs are
    ''' negative: for example, HKEY_LOCAL_MACHINE holds -2147483646, and a caller of
    ''' RegistryGetValue must pass that decimal text.
    ''' </summary>
    Private Const HKEY_CLASSES_ROOT As Long = &H80000000

    Private Const HKEY_CURRENT_USER As Long = &H80000001

    Private Const HKEY_LOCAL_MACHINE As Long = &H80000002

    Private Const HKEY_USERS As Long = &H80000003

    'UPGRADE_WARNING: Event frmHMWin64.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub frmHMWin64_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Text = HMWin64ModuleCaption
        ' Each text box gets a different fixed width, rising from 50 for the command box to 230
        ' for txtReturn3.
        Me.txtCommand.Width = ExternalModuleTxtCommandWidth
        Me.txtParam1.Width = ExternalModuleTxtParam1Width
        Me.txtParam2.Width = ExternalModuleTxtParam2Width
        Me.txtParam3.Width = ExternalModuleTxtParam3Width
        Me.txtParam4.Width = ExternalModuleTxtParam4Width
        Me.txtParam5.Width = ExternalModuleTxtParam5Width
        Me.txtParam6.Width = ExternalModuleTxtParam6Width
        Me.txtReturn.Width = ExternalModuleTxtReturnWidth
        Me.txtReturn2.Width = ExternalModuleTxtReturn2Width
        Me.txtReturn3.Width = ExternalModuleTxtReturn3Width
        ' Shrinking to 1x1 keeps the form practically invisible until tmrHide hides it fully.
        Me.Width = 1
        Me.Height = 1
    End Sub

    'UPGRADE_WARNING: Event tmrHide.Tick may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub tmrHide_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrHide.Tick
        ' Disabling first makes the timer fire only once.
        tmrHide.Enabled = False
        Me.Visible = False
    End Sub

    'UPGRADE_WARNING: Event txtCommand.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtCommand_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCommand.TextChanged
        On Error Resume Next
        ' Clearing the box at the end of this handler raises TextChanged again with "", and this
        ' guard ends that second call.
        If txtCommand.Text = "" Then Exit Sub
        ' The parameter boxes are read right now, so they must already hold their values before
        ' the command text is written.
        ObradaUpita(txtCommand.Text, txtParam1.Text, txtParam2.Text, txtParam3.Text, txtParam4.Text, txtParam5.Text, txtParam6.Text)
        txtCommand.Text = ""
    End Sub
    Private Sub ObradaUpita(ByVal Comm As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal Param4 As String, ByVal Param5 As String, ByVal Param6 As String)
        On Error Resume Next
        ' Cleared first so that an unknown command, or one that fails, leaves an empty reply
        ' instead of the previous answer.
        txtReturn.Text = ""
        Select Case Comm
            Case Win64ExModulCommandExeFromHwnd
                Dim hProzor As Integer
                ' Non-numeric text such as "abc" makes CInt fail, Resume Next skips the
                ' assignment, and hProzor stays 0, so no lookup is made and the reply stays empty.
                If Param1 <> "" Then hProzor = CInt(Param1)
                If hProzor <> 0 Then txtReturn.Text = ExePathProzora(hProzor)
            Case Win64ExModulCommandRegistryGet
                RegistryGetValue(Param1, Param2, Param3, Param4)
            Case Win64ExModulCommandSpecFolder
                If Trim(Param1) <> "" Then
                    Dim SpecFolder As Integer = CInt(Param1)
                    txtReturn.Text = SpecialFolderPath(SpecFolder)
                End If
            Case Win64ExModulCommandDllModul
                ' The function's String result is "True" when a module matches, or Nothing, which
                ' shows as an empty reply.
                txtReturn.Text = ProcesKoristiDLL(CLng(Param1), Param2, Param3, Param4, Param5, Param6)
            Case ExternalModulCommandTest
                txtReturn.Text = "txtReturn"
                txtReturn2.Text = "txtReturn2: " & Comm
                txtReturn3.Text = "txtReturn3: " & Param1 & " " & Param2 & " " & Param3 & " " & Param4 & " " & Param5 & " " & Param6
        End Select
    End Sub
    Private Function PathPostoji(ByVal Path As String) As Boolean
        Dim Path2 As String

        On Error GoTo L0

        ' Dir returns the first matching name, or "" when nothing matches; an invalid path raises
        ' an error that is turned into False.
        Path2 = Dir(Path, FileAttribute.Directory)
        If Path2 <> "" Then
            PathPostoji = True
        End If
        Exit Function
L0:
        PathPostoji = False
    End Function

    Private Function ExePathProzora(ByVal hProzor As Integer) As String
        ExePathProzora = getMyExeName(hProzor)
    End Function
    Private Function getMyExeName(ByVal hWnd As Integer) As String

        Dim arrModules(1) As Integer, cbNeeded As Integer, Result As Integer
        Dim hProc As Integer
        Dim Size As Integer, mName As String, ProcessID As Integer
        ' A zero handle returns Nothing at once, without calling any API.
        Select Case hWnd
            Case 0 : Exit Function
            Case Else

                Result = GetWindowThreadProcessId(hWnd, ProcessID)

                If Result = 0 Then Exit Function ' pojma nemam odakle ovo u ovom slučaju
                hProc = OpenProcess(PROCESS_QUERY_INFORMATION Or PROCESS_VM_READ, False, ProcessID)
                If hProc <> 0 Then
                    ' The module handle written into arrModules(1) is the one GetModuleFileNameEx
                    ' is asked about below.
                    Result = EnumProcessModules(hProc, arrModules(1), 1, cbNeeded)
                    If Result Then
                        mName = Space(500)
                        Size = 500
                        Result = GetModuleFileNameEx(hProc, arrModules(1), mName, Size)
                        ' Result is the number of characters copied, so Left removes the trailing
                        ' spaces of the 500-character buffer.
                        If Result > 0 Then getMyExeName = VB.Left(mName, Result)
                    End If
                End If

                ' The handle is closed whether or not the module lookup succeeded.
                CloseHandle(hProc)
        End Select

    End Function
    Private Sub RegistryGetValue(ByVal ClassKey As String, ByVal Section As String, ByVal Key As String, ByVal Difolt As String)
        On Error Resume Next
        Dim regKey As Microsoft.Win32.RegistryKey
        ' Option Strict Off lets the hive text be compared numerically with the Long constants;
        ' any other value matches no case, leaves regKey as Nothing and returns Difolt.
        Select Case ClassKey
            Case HKEY_CLASSES_ROOT
                regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Section, False)
            Case HKEY_LOCAL_MACHINE
                regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Section, False)
            Case HKEY_CURRENT_USER
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Section, False)
            Case HKEY_USERS
                regKey = Microsoft.Win32.Registry.Users.OpenSubKey(Section, False)
        End Select
        If Not regKey Is Nothing Then
            Dim strValue As String
            ' GetValue returns Difolt when the value name is absent from an existing key; the key
            ' is opened read-only and closed right after reading.
            strValue = CStr(regKey.GetValue(Key, Difolt))
            regKey.Close()
            txtReturn.Text = strValue
        Else
            txtReturn.Text = Difolt
        End If
    End Sub
    Public Function SpecialFolderPath(ByVal lngCSIDL As Integer) As String
        Dim lngR As Integer
        Dim strPath As String
        ' The API writes a null-terminated path into this MAX_PATH buffer filled with null
        ' characters.
        strPath = New String(Chr(0), MAX_PATH)
        lngR = modMain.SHGetFolderPath(0, lngCSIDL, 0, SHGFP_TYPE_CURRENT, strPath)
        Select Case lngR
            ' Only S_OK is treated as success. Every other result returns "".
            Case S_OK
                ' The path is cut at the first null character; for example, "C:\Windows" followed
                ' by nulls becomes "C:\Windows".
                SpecialFolderPath = VB.Left(strPath, InStr(1, strPath, vbNullChar) - 1)
            Case S_FALSE
                SpecialFolderPath = ""
            Case E_INVALIDARG
                SpecialFolderPath = "" ' Win98
            Case Else
                SpecialFolderPath = ""
        End Select
    End Function
    Private Function ProcesKoristiDLL(ByVal ProcesID As Long, ByVal DLL1 As String, ByVal DLL2 As String, ByVal DLL3 As String, ByVal DLL4 As String, ByVal DLL5 As String) As String
        Dim strName As String

        ' Every running process is enumerated and only the one whose Id matches is inspected,
        ' while each Process object is disposed inside the loop.
        Dim p As Process() = Process.GetProcesses()

        Dim Modules2 As ProcessModuleCollection
        Dim mo As ProcessModule
        Dim i As Integer

        On Error Resume Next

        For i = 0 To p.Length - 1
            If p(i).Id = ProcesID Then
                Modules2 = p(i).Modules
                ' Reading Modules can throw for a process that cannot be opened; Resume Next then
                ' continues, and no match is reported for it.
                For Each mo In Modules2
                    strName = LCase(mo.ModuleName)
                    ' The match is a case-insensitive substring test, so "user32" matches
                    ' "user32.dll". The Trim check is needed because InStr with an empty search
                    ' string returns 1, so without it an empty parameter would always match.
                    If Trim(DLL1) <> "" And InStr(strName, LCase(DLL1)) <> 0 Then ProcesKoristiDLL = True
                    If Trim(DLL2) <> "" And InStr(strName, LCase(DLL2)) <> 0 Then ProcesKoristiDLL = True
                    If Trim(DLL3) <> "" And InStr(strName, LCase(DLL3)) <> 0 Then ProcesKoristiDLL = True
                    If Trim(DLL4) <> "" And InStr(strName, LCase(DLL4)) <> 0 Then ProcesKoristiDLL = True
                    If Trim(DLL5) <> "" And InStr(strName, LCase(DLL5)) <> 0 Then ProcesKoristiDLL = True
                Next mo
            End If
            p(i).Dispose()
        Next i

    End Function


End Class
