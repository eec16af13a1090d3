' Runs a setup bootstrapper. Main shows a message dialog, tries to open a prerequisites document
' next to the executable, then runs the main form. InitInstaller is started from that form. It
' saves the stored registration and poll values in memory, quietly uninstalls an existing product
' through msiexec when its uninstall entry exists, and writes the values back. It then starts the
' next-stage installer and exits. Both registry helpers return a fallback value instead of
' throwing on failure.
Imports System
Imports System.Diagnostics
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.Win32


Public Class clsMain

#Region " Variables "
    Private sPath As String
    ''' <summary>
    ''' Registry key under LocalMachine that holds the registration values. They are read before the
    ''' uninstall and rewritten after it, so they survive it.
    ''' </summary>
    Private sKey As String = "Software\SelreTor\SQL-RD"
    Dim RegCo As String = ""
    Dim RegUser As String = ""
    Dim RegNo As String = ""
    ''' <summary>
    ''' Default poll value, kept when the registry has none.
    ''' </summary>
    Dim Poll As String = "30"
#End Region

    <STAThread()> _
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()

        Dim frm As frmMain, frmm As frmMsg
        Dim Path As String = Application.StartupPath
        ' Adds a trailing backslash so a file name can be appended directly.
        If Not Path.EndsWith("\") Then Path &= "\"

        frmm = New frmMsg
        ' ShowDialog blocks, so the message form must close before the document opens and the main
        ' form appears.
        frmm.ShowDialog()

        Try
            ' Any failure here, such as a missing file or no associated viewer, is ignored so
            ' startup continues.
            Process.Start(Path & "prerequisites.rtf")

        Catch
        End Try
        frm = New frmMain
        Application.Run(frm)

    End Sub

    Sub InitInstaller()
        Dim p As New System.Diagnostics.Process
        Dim sDisplayName As String
        Dim sSystemDir As String
        Dim strMsg As String

        ' An empty display name means no uninstall entry was found, and the uninstall step below
        ' is then skipped.
        sDisplayName = _ReadRegistry(Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{2E1E94E5-EA74-4990-890D-EF4370B2488A}", "DisplayName", "")
        sSystemDir = System.Environment.SystemDirectory
        If Not sSystemDir.EndsWith("\") Then sSystemDir &= "\"


        ' These values are captured first because the uninstall below may remove this key. The
        ' defaults "" and "30" apply when the key or value is absent.
        RegCo = _ReadRegistry(Registry.LocalMachine, sKey, "RegCo", "")
        RegUser = _ReadRegistry(Registry.LocalMachine, sKey, "RegUser", "")
        RegNo = _ReadRegistry(Registry.LocalMachine, sKey, "RegNo", "")
        Poll = _ReadRegistry(Registry.LocalMachine, sKey, "Poll", "30")

        Try

            ' Uninstalls only when msiexec is present in the system directory and the uninstall
            ' entry was found.
            If File.Exists(sSystemDir & "msiexec.exe") And sDisplayName.Length > 0 Then
                strMsg = "The InstallShield wizard will now guide you through the rest of " & _
                         "the setup procedure."
                MessageBox.Show(strMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                With p
                    With .StartInfo
                        ' /x removes the product with this code, and /qb limits the user interface
                        ' to basic progress.
                        .Arguments = "/qb /x {2E1E94E5-EA74-4990-890D-EF4370B2488A}"
                        .FileName = sSystemDir & "msiexec.exe"
                    End With
                    .Start()
                    ' Waiting makes the uninstall finish before the values are restored and the
                    ' next installer starts.
                    .WaitForExit()
                End With
            End If
        Catch

        End Try

        ' The save creates the key again if the uninstall removed it.
        _SaveRegistry(Registry.LocalMachine, sKey, "RegCo", RegCo)
        _SaveRegistry(Registry.LocalMachine, sKey, "RegUser", RegUser)
        _SaveRegistry(Registry.LocalMachine, sKey, "RegNo", RegNo)
        _SaveRegistry(Registry.LocalMachine, sKey, "Poll", Poll)

        sPath = Application.StartupPath
        If Not sPath.EndsWith("\") Then sPath &= "\"
        Process.Start(sPath & "installer.exe")
        Application.Exit()

    End Sub

#Region " Registry Stuff "

    ''' <summary>
    ''' Returns the stored value, or the passed-in default when the key cannot be opened for
    ''' writing, the value is absent, or any exception occurs. Tmp keeps the default because Value
    ''' is overwritten by GetValue. For example, with no "Poll" value stored, "30" is returned.
    ''' </summary>
    Public Function _ReadRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Object
        Dim RegKey As RegistryKey
        Dim Tmp As Object = Value

        Try
            RegKey = ParentKey.OpenSubKey(SubKey, True)
            If RegKey Is Nothing Then
                Return Tmp
            Else
                Value = RegKey.GetValue(ValueName)
                RegKey.Close()
            End If
            If Value Is Nothing Then
                Return Tmp
            Else
                Return Value
            End If
        Catch ex As Exception
            Return Tmp

        End Try
    End Function


    Public Function _SaveRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Boolean
        Dim RegKey As RegistryKey

        ' Nothing is replaced by an empty string so SetValue always receives a value.
        If Value Is Nothing Then Value = ""

        Try
            ' A missing key is created. Any exception, such as lacking write access to
            ' LocalMachine, makes the method return False.
            RegKey = ParentKey.OpenSubKey(SubKey, True)
            If RegKey Is Nothing Then
                RegKey = ParentKey.CreateSubKey(SubKey)
            End If

            RegKey.SetValue(ValueName, Value)
            RegKey.Close()

            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

#End Region


End Class
