Option Explicit On
Imports System.Runtime.InteropServices

Public Class SecureDELTA_DemoApp_VB_NET_ClientForm_x64
    ''' <summary>
    ''' Maximum path length in UTF-16 characters. Path fields are declared at twice this in bytes,
    ''' so 560 bytes.
    ''' </summary>
    Public Const _SD_SDK_MAXPATH_ = 280
    ''' <summary>
    ''' Version strings hold up to 32 UTF-16 characters, declared as 64 bytes.
    ''' </summary>
    Public Const _SD_SDK_MAX_VER_ = 32

    Public Sub New()
        ' This method is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Set once in OnFormLoad. Zero when loading failed, and OnFormClosedFreeLibraries frees only
    ''' nonzero handles.
    ''' </summary>
    Dim SecureENCODE_LibraryHandle As IntPtr
    Dim SecureENCODE_FunctionHandle As IntPtr

    Dim SecureDECODE_LibraryHandle as IntPtr
    Dim SecureDECODE_FunctionHandle as IntPtr

    ''' <summary>
    ''' A bare file name, so Windows resolves it through its DLL search order. The failure message
    ''' reports the current folder.
    ''' </summary>
    Dim SecureENCODE_DLL_Path_ As String = "SecureENCODE_SDK_DLL_x64.dll"
    Dim SecureENCODE_DLL_Main_Function_ As String = "SecureDELTA_SDK_SecureENCODE_Main_"
    Dim SecureDECODE_DLL_Path_ As String = "SecureDECODE_SDK_DLL_x64.dll"
    Dim SecureDECODE_DLL_Main_Function_ As String = "SecureDELTA_SDK_SecureDECODE_Main_"

    ''' <summary>
    ''' True while a native encode or decode runs. Its callback pumps messages through DoEvents,
    ''' so a click or a close can arrive in the middle of the call.
    ''' </summary>
    Dim _operation_running As Boolean

    Dim _source_file As String
    Dim _target_file As String
    Dim _delta_file As String


    ' SecureDELTA - enumerated function return ID types - SecureENCODE Callback Main function
    Public Enum SD_SDK_SECURE_ENCODE_RETURN_ID_TYPE As Int32
        ''' <summary>
        ''' These values are the integers returned by the encode main function. Anything but 0 is a
        ''' failure.
        ''' </summary>
        SD_SDK_ENCODE_NO_ERROR_ = 0
        SD_SDK_ENCODE_ERROR_INITIALIZATION_ = -1
        SD_SDK_ENCODE_ERROR_USER_CANCELED_ = -2
        SD_SDK_ENCODE_ERROR_NO_CALLBACK_PTR_ = -3
        SD_SDK_ENCODE_ERROR_NO_USER_DEFINED_PTR_ = -4
        SD_SDK_ENCODE_ERROR_NOT_USING_CALLBACK_PTR_ = -5
        SD_SDK_ENCODE_ERROR_USER_CANCELLED_NAG_WND = -6
    End Enum

    ' SecureDELTA - SecureENCODE Callback structure
    <StructLayoutAttribute(LayoutKind.Sequential, pack:=8)> _
    Public Structure SD_SDK_SECURE_ENCODE_CALLBACK_STRUCT
        ''' <summary>
        ''' Field order and Pack 8 must match the native callback layout. The two 4-byte fields fill
        ''' offsets 0-7, the Double sits at 8 and the UInteger at 16, so the size is 24 with
        ''' padding.
        ''' </summary>
        Public _callback_ID As SD_SDK_SECURE_ENCODE_RETURN_ID_TYPE
        Public _callback_event_type_ID As UInteger
        Public dbl_operation_progress_indicator As Double
        Public uint_main_progress_indicator As UInteger
    End Structure

    ' SecureDELTA - enumerated function return ID types - SecureDECODE
    Public Enum SD_SDK_SECURE_DECODE_RETURN_ID_TYPE As Int32
        ''' <summary>
        ''' Decode return codes. Note that -4 and -5 mean something different here than in the
        ''' encode enum.
        ''' </summary>
        SD_SDK_DECODE_NO_ERROR_ = 0
        SD_SDK_DECODE_ERROR_INITIALIZATION_ = -1
        SD_SDK_DECODE_ERROR_USER_CANCELED_ = -2
        SD_SDK_DECODE_ERROR_NO_CALLBACK_PTR_ = -3
        SD_SDK_DECODE_ERROR_NOT_USING_CALLBACK_PTR_ = -4
        SD_SDK_DECODE_ERROR_GENERAL_ERROR_ = -5
    End Enum

    ' SecureDELTA - SecureDECODE Callback structure
    <StructLayout(LayoutKind.Sequential, pack:=8)> Public Structure SD_SDK_SECURE_DECODE_CALLBACK_STRUCT
        ''' <summary>
        ''' Same layout as the encode callback structure: 24 bytes with the Double at offset 8.
        ''' </summary>
        Public _callback_ID As SD_SDK_SECURE_DECODE_RETURN_ID_TYPE
        Public _callback_event_type_ID As UInteger
        Public dbl_operation_progress_indicator As Double
        Public uint_main_progress_indicator As UInteger
    End Structure

    ' SecureENCODE structure
    <StructLayoutAttribute(LayoutKind.Sequential, pack:=8)> Public Structure SD_SDK_SecureENCODE_Struct_PARAM
        ' XtremeDELTA option
        Public _use_xtreme_mode As Byte
        ' Use callback
        Public _use_callback As Byte
        ' Operation priority
        Public _cpu_priority_level As Byte
        ' reserved
        Public _reserved_0_ As Byte
        ' File version for source and target file
        Public _dwReserved As UInteger
        Public _dwSourceMajorFileVersion As UInteger
        Public _dwSourceMinorFileVersion As UInteger
        Public _dwTargetMajorFileVersion As UInteger
        Public _dwTargetMinorFileVersion As UInteger
        ' Input source file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_sourcefile_path() As Byte
        ' Output target file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_new_targetfile_path() As Byte
        ' Output SecureDELTA file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_securedelta_path() As Byte
        ' Custom version string info custom string data - Source file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAX_VER_ * 2)> Public _wchr_versionSource() As Byte
        ' Custom version string info custom string data - Target file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAX_VER_ * 2)> Public _wchr_versionTarget() As Byte
        ' Pointer user_data
        Public _callback_p_user_data As IntPtr
        ' HWnd
        Public _callback_user_hwnd As Int64
        ' callback function pointer
        Public _callback_function As SecureDelta_SecureENCODE_Callback_Main_Type
    End Structure

    ' SecureDECODE structure
    <StructLayoutAttribute(LayoutKind.Sequential, pack:=8)> Public Structure SD_SDK_SecureDECODE_Struct_PARAM
        ' Use callback
        Public _use_callback As Byte
        ' Operation priority
        Public _cpu_priority_level As Byte
        ' reserved
        Public _reserved_0_ As Byte
        ''' <summary>
        ''' With _reserved_1_, the four leading bytes keep _dwReserved at offset 4, matching the
        ''' encode structure's leading flags.
        ''' </summary>
        Public _reserved_1_ As Byte
        Public _dwReserved As UInteger
        ' Input source file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_sourcefile_path() As Byte
        ' Output target file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_new_targetfile_path() As Byte
        ' Output SecureDELTA file
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_securedelta_path() As Byte
        ' Custom public key source path
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=_SD_SDK_MAXPATH_ * 2)> Public _wchr_publickey_path() As Byte
        ' Pointer user_data
        Public _callback_p_user_data As IntPtr
        ' HWnd
        Public _callback_user_hwnd As Int64
        ' callback function pointer
        Public _callback_function As SecureDelta_SecureDECODE_Callback_Main_Type
    End Structure

    ' SecureDELTA SecureENCODE main function prototype definition
    Public Delegate Function SecureDelta_SecureENCODE_Main(ByRef _sd_sdk_secure_encode_structure As SD_SDK_SecureENCODE_Struct_PARAM) As Integer

    ' SecureDELTA SecureENCODE callback function main function prototype
    Public Delegate Function SecureDelta_SecureENCODE_Callback_Main_Type(ByVal _sd_sdk_secure_encode_structure As SD_SDK_SECURE_ENCODE_CALLBACK_STRUCT, ByVal p_sd_sdk_user_data As IntPtr) As Integer

    ' SecureDELTA SecureDECODE main function prototype definition
    Public Delegate Function SecureDelta_SecureDECODE_Main(ByRef _sd_sdk_secure_decode_structure As SD_SDK_SecureDECODE_Struct_PARAM) As Integer

    ' SecureDELTA SecureDECODE callback function main function prototype
    Public Delegate Function SecureDelta_SecureDECODE_Callback_Main_Type(ByVal _sd_sdk_secure_decode_structure As SD_SDK_SECURE_DECODE_CALLBACK_STRUCT, ByVal p_sd_sdk_user_data As IntPtr, ByVal HWnd As Int64) As Integer

    ' SecureENCODE callback function Main entry
    Function SecureDelta_SecureENCODE_Callback_Main(ByVal _sd_sdk_secure_encode_structure As SD_SDK_SECURE_ENCODE_CALLBACK_STRUCT, ByVal p_sd_sdk_user_data As IntPtr) As Integer
        ' Set operation progress indicator
        ctrlProgressBar_Action.Value = CInt(_sd_sdk_secure_encode_structure.dbl_operation_progress_indicator)
        ' Set Main progress indicator
        ctrlProgressBar_Main.Value = CInt(_sd_sdk_secure_encode_structure.uint_main_progress_indicator)
        ' Update GUI
        Application.DoEvents()
        ' Return
        Return 0
    End Function

    ' SecureDECODE callback function Main entry
    Function SecureDelta_SecureDECODE_Callback_Main(ByVal _sd_sdk_secure_decode_structure As SD_SDK_SECURE_DECODE_CALLBACK_STRUCT, ByVal p_sd_sdk_user_data As IntPtr, ByVal HWnd As Int64) As Integer
        ' Set operation progress indicator
        ctrlProgressBar_Action.Value = CInt(_sd_sdk_secure_decode_structure.dbl_operation_progress_indicator)
        ' Set Main progress indicator
        ctrlProgressBar_Main.Value = CInt(_sd_sdk_secure_decode_structure.uint_main_progress_indicator)
        ' Update GUI
        Application.DoEvents()
        ' Return
        Return 0
    End Function

    Private Sub Error_MSG(message As String)
        MsgBox(message, MsgBoxStyle.OkOnly, "Error")
    End Sub

    ''' <summary>
    ''' Fires on every keystroke and on Browse, so the patch name tracks the target name.
    ''' </summary>
    Private Sub on_textChanged_Target(sender As Object, e As EventArgs) Handles TargetFile_textBox.TextChanged
        _target_file = sender.Text
        ' Editing the target name always rewrites the SecureDELTA field, for example "new.exe"
        ' becomes "new.exe.secureDelta". Any manual entry there is lost. _target_file ends up
        ' holding the patch name, not the target name.
        _target_file += ".secureDelta"
        SecureDELTA_File_textBox.Text = _target_file
    End Sub

    ''' <summary>
    ''' Runs the native encode synchronously on the UI thread. Progress arrives only through
    ''' SecureDelta_SecureENCODE_Callback_Main during this call.
    ''' </summary>
    Public Sub Button_SecureENCODE_onClick(sender As Object, e As EventArgs) Handles Button_SecureENCODE.Click
        If _operation_running Then Exit Sub
        ' Checks only for empty fields. Whether the files exist is left to the native call.
        If (Me.SourceFile_textBox.TextLength = 0) Or (Me.TargetFile_textBox.TextLength = 0) Or (Me.SecureDELTA_File_textBox.TextLength = 0) Then
            Error_MSG("No input files were specified!")
            Exit Sub
        End If

        If SecureENCODE_FunctionHandle = 0 Then
            Error_MSG("SecureENCODE x64 DLL Main Proc could not be found")
            Exit Sub
        End If

        ' Get a delegate for the unmanaged function
        Dim SecureENCODE_Main = DirectCast(Marshal.GetDelegateForFunctionPointer(SecureENCODE_FunctionHandle, GetType(SecureDelta_SecureENCODE_Main)), SecureDelta_SecureENCODE_Main)

        ' Prepare SecureENCODE parameter structure
        Dim _secureDELTA_encode As SD_SDK_SecureENCODE_Struct_PARAM
        ' Use callback
        _secureDELTA_encode._use_callback = 1
        ' CPU priority level
        _secureDELTA_encode._cpu_priority_level = 0
        ' Set user_data pointer
        _secureDELTA_encode._callback_p_user_data = 0
        ' Window handle for WndProc callback - note the CLR (.NET) does not support a callback but requires a function pointer for the special function
        _secureDELTA_encode._callback_user_hwnd = Me.Handle
        ' Callback function
        _secureDELTA_encode._callback_function = AddressOf SecureDelta_SecureENCODE_Callback_Main
        ' xtremeDELTA - use or not 
        If chkBox_useXtremeDELTA.Checked Then
            ' Otherwise this stays 0, since every field of a new structure starts zeroed. The same
            ' holds for the unset version numbers.
            _secureDELTA_encode._use_xtreme_mode = 1
        End If
        ' Source unicode file
        _secureDELTA_encode._wchr_sourcefile_path = System.Text.Encoding.Unicode.GetBytes(Me.SourceFile_textBox.Text)
        ' ReDim Preserve takes an upper bound, not a length. It pads the UTF-16 bytes with zeros
        ' to fill the fixed path field, and the trailing zeros end the string on the native side.
        ' For example, "C:\a.exe" gives 16 bytes followed by zeros. A longer encoding is cut to
        ' fit.
        ReDim Preserve _secureDELTA_encode._wchr_sourcefile_path(_SD_SDK_MAXPATH_ * 2)
        ' Output unicode target file
        _secureDELTA_encode._wchr_new_targetfile_path = System.Text.Encoding.Unicode.GetBytes(Me.TargetFile_textBox.Text)
        ReDim Preserve _secureDELTA_encode._wchr_new_targetfile_path(_SD_SDK_MAXPATH_ * 2)
        ' Output SecureDELTA file
        _secureDELTA_encode._wchr_securedelta_path = System.Text.Encoding.Unicode.GetBytes(Me.SecureDELTA_File_textBox.Text)
        ReDim Preserve _secureDELTA_encode._wchr_securedelta_path(_SD_SDK_MAXPATH_ * 2)
        ' Custom version string info custom string - Source file 
        _secureDELTA_encode._wchr_versionSource = System.Text.Encoding.Unicode.GetBytes("v.1.101.200")
        ' "v.1.101.200" is 11 characters, or 22 bytes, and the rest of the 64-byte field is zero.
        ReDim Preserve _secureDELTA_encode._wchr_versionSource(_SD_SDK_MAX_VER_ * 2)
        ' Custom version string info custom string - Target file 
        _secureDELTA_encode._wchr_versionTarget = System.Text.Encoding.Unicode.GetBytes("v.2.201.100")
        ReDim Preserve _secureDELTA_encode._wchr_versionTarget(_SD_SDK_MAX_VER_ * 2)


        ' Call the SecureENCODE SDK main function
        _operation_running = True
        Dim actionResult As Integer = SecureENCODE_Main(_secureDELTA_encode)
        _operation_running = False

        ' The raw value is shown. 0 means no error, and the negative values are listed in
        ' SD_SDK_SECURE_ENCODE_RETURN_ID_TYPE.
        MsgBox("SecureENCODE Action result: " + CStr(actionResult), MsgBoxStyle.OkOnly, "Done!")

    End Sub

    ''' <summary>
    ''' Runs the native decode synchronously on the UI thread. Progress comes through
    ''' SecureDelta_SecureDECODE_Callback_Main.
    ''' </summary>
    Public Sub Button_SecureDECODE_onClick(sender As Object, e As EventArgs) Handles Button_Decode.Click
        If _operation_running Then Exit Sub
        If (Me.SourceFile_textBox.TextLength = 0) Or (Me.TargetFile_textBox.TextLength = 0) Or (Me.SecureDELTA_File_textBox.TextLength = 0) Then
            Error_MSG("No input files were specified!")
            Exit Sub
        End If

        If SecureDECODE_FunctionHandle = 0 Then
            Error_MSG("SecureDECODE x64 DLL Main Proc could not be found")
            Exit Sub
        End If

        ' Get a delegate for the unmanaged function
        Dim SecureDECODE_Main = DirectCast(Marshal.GetDelegateForFunctionPointer(SecureDECODE_FunctionHandle, GetType(SecureDelta_SecureDECODE_Main)), SecureDelta_SecureDECODE_Main)

        ' Prepare SecureDECODE parameter structure
        Dim _secureDELTA_decode As SD_SDK_SecureDECODE_Struct_PARAM
        ' Use callback
        _secureDELTA_decode._use_callback = 1
        ' CPU priority level
        _secureDELTA_decode._cpu_priority_level = 0
        ' Set user_data pointer
        _secureDELTA_decode._callback_p_user_data = 0
        ' Window handle for WndProc callback - note the CLR (.NET) does not support a callback but requires a function pointer for the special function
        _secureDELTA_decode._callback_user_hwnd = Me.Handle
        ' Callback function
        _secureDELTA_decode._callback_function = AddressOf SecureDelta_SecureDECODE_Callback_Main
        ' Source unicode file
        _secureDELTA_decode._wchr_sourcefile_path = System.Text.Encoding.Unicode.GetBytes(Me.SourceFile_textBox.Text)
        ' Same padding rule as the encode paths: zero-filled to the fixed field, and cut if
        ' longer.
        ReDim Preserve _secureDELTA_decode._wchr_sourcefile_path(_SD_SDK_MAXPATH_ * 2)
        ' Output unicode target file
        _secureDELTA_decode._wchr_new_targetfile_path = System.Text.Encoding.Unicode.GetBytes(Me.TargetFile_textBox.Text)
        ReDim Preserve _secureDELTA_decode._wchr_new_targetfile_path(_SD_SDK_MAXPATH_ * 2)
        ' Output SecureDELTA file
        _secureDELTA_decode._wchr_securedelta_path = System.Text.Encoding.Unicode.GetBytes(Me.SecureDELTA_File_textBox.Text)
        ReDim Preserve _secureDELTA_decode._wchr_securedelta_path(_SD_SDK_MAXPATH_ * 2)
        ' Output custom publickey path
        _secureDELTA_decode._wchr_publickey_path = System.Text.Encoding.Unicode.GetBytes(PublicKey_Folder_TextBox.Text)
        ' The public key folder is padded like the file paths. It is not checked before the call.
        ReDim Preserve _secureDELTA_decode._wchr_publickey_path(_SD_SDK_MAXPATH_ * 2)

        ' Call the SecureDECODE SDK main function
        _operation_running = True
        Dim actionResult As Integer = SecureDECODE_Main(_secureDELTA_decode)
        _operation_running = False

        ' Compare against SD_SDK_SECURE_DECODE_RETURN_ID_TYPE. Its codes differ from the encode
        ' codes from -4 on.
        MsgBox("SecureDECODE Action result: " + CStr(actionResult), MsgBoxStyle.OkOnly, "Done!")

    End Sub

    Private Sub BrowseBtn_Source_Click(sender As Object, e As EventArgs) Handles BrowseBtn_Source.Click
        ' Any result other than Cancel is taken as a pick.
        If OpenFileDialog1.ShowDialog <> windows.forms.DialogResult.Cancel Then
            SourceFile_textBox.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub BrowseBtn_Target_Click(sender As Object, e As EventArgs) Handles BrowseBtn_Target.Click
        ' Same dialog as for the source, so it starts from the last picked file.
        If OpenFileDialog1.ShowDialog <> windows.forms.DialogResult.Cancel Then
            TargetFile_textBox.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub VisitWebsite(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the label's own text through the shell, so that text must stay something the shell
        ' can open.
        Process.Start(CType(sender, Label).Text)

    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dllMsg = ""

        SecureENCODE_LibraryHandle = NativeMethods.LoadLibrary(SecureENCODE_DLL_Path_)
        ' Read right after LoadLibrary, before any other call can replace the thread's last error.
        Dim iError = Marshal.GetLastWin32Error()
        If SecureENCODE_LibraryHandle = 0 Then
            dllMsg = "SecureENCODE x64 DLL could not be loaded from current folder: " + System.Environment.NewLine + My.Computer.FileSystem.CurrentDirectory() + System.Environment.NewLine + "GetLastError = " + CStr(iError)
        Else
            dllMsg = "SecureENCODE x64 DLL was loaded successfuly"
        End If

        ' Runs even when the library did not load, so the status then reports both the load and
        ' the lookup as failed.
        SecureENCODE_FunctionHandle = NativeMethods.GetProcAddress(SecureENCODE_LibraryHandle, SecureENCODE_DLL_Main_Function_)
        If SecureENCODE_FunctionHandle = 0 Then
            dllMsg = dllMsg + Environment.NewLine + "SecureENCODE x64 DLL Main Proc could not be found"
        Else
            dllMsg = dllMsg + Environment.NewLine + "SecureENCODE x64 DLL Main Proc was successfuly located"
        End If

        ' This box shows encode status only. dllMsg is started over below for decode.
        txtBoxSecureENCODE_Status.Text = dllMsg

        ' SecureDECODE
        SecureDECODE_LibraryHandle = NativeMethods.LoadLibrary(SecureDECODE_DLL_Path_)
        iError = Marshal.GetLastWin32Error()
        If SecureDECODE_LibraryHandle = 0 Then
            ' Assigns rather than appends, so decode status does not repeat the encode lines.
            dllMsg = "SecureDECODE x64 DLL could not be loaded from current folder: " + System.Environment.NewLine + My.Computer.FileSystem.CurrentDirectory() + System.Environment.NewLine + "GetLastError = " + CStr(iError)
        Else
            dllMsg = "SecureDECODE x64 DLL was loaded successfuly"
        End If

        SecureDECODE_FunctionHandle = NativeMethods.GetProcAddress(SecureDECODE_LibraryHandle, SecureDECODE_DLL_Main_Function_)
        If SecureDECODE_FunctionHandle = 0 Then
            dllMsg = dllMsg + Environment.NewLine + "SecureDECODE x64 DLL Main Proc could not be found"
        Else
            dllMsg = dllMsg + Environment.NewLine + "SecureDECODE x64 DLL Main Proc was successfuly located"
        End If

        txtBoxSecureDECODE_Status.Text = dllMsg

    End Sub

    Private Sub OnFormClosingRequest(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The libraries stay loaded until the running operation has returned from their code.
        If _operation_running Then e.Cancel = True
    End Sub

    Private Sub OnFormClosedFreeLibraries(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' unload the DLL
        If (SecureENCODE_LibraryHandle <> 0) Then
            ' Freed on FormClosed, after which no button handler can call into the library.
            NativeMethods.FreeLibrary(SecureENCODE_LibraryHandle)
        End If

        ' unload the DLL
        If (SecureDECODE_LibraryHandle <> 0) Then
            NativeMethods.FreeLibrary(SecureDECODE_LibraryHandle)
        End If

    End Sub

    Private Sub buttonBrowseFor_PublicKey_Click(sender As Object, e As EventArgs) Handles buttonBrowseFor_PublicKey.Click
        ' Only the folder is passed. The file name inside it is chosen by the native side.
        If FolderBrowserDialog1.ShowDialog <> windows.forms.DialogResult.Cancel Then
            PublicKey_Folder_TextBox.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
End Class
