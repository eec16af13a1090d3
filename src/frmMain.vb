' Main setup form. It offers buttons to open prerequisite download pages in the browser, to abort,
' or to continue. Continue shuts down running copies of the product's processes and services, then
' starts clsMain.InitInstaller on a separate thread; that method finishes by exiting the
' application. The download buttons ask the user to rerun setup and then exit.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.Windows.Forms
Imports System.ServiceProcess

Partial Public Class frmMain

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Private Sub cmdMDAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMDAC.Click
        ' The message comes first because the application exits right after the download page is
        ' opened.
        MessageBox.Show("Please re-run the setup program after the MDAC installation completes", Application.ProductName, MessageBoxButtons.OK)
        Process.Start("http://www.microsoft.com/downloads/details.aspx?FamilyID=9ad000f2-cae7-493d-b0f3-ae36c570ade8&DisplayLang=en")
        Application.Exit()
    End Sub

    Private Sub cmdNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNet.Click
        MessageBox.Show("Please re-run the setup program after .NET installation completes", Application.ProductName, MessageBoxButtons.OK)
        Process.Start("http://www.microsoft.com/downloads/details.aspx?FamilyId=262D25E3-F589-4842-8157-034D1E7CF3A3&displaylang=en")
        Application.Exit()
    End Sub

    Private Sub cmdCrystal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.businessobjects.com/products/reporting/crystalreports/eval/eval_download.asp")
    End Sub

    Private Sub cmdAcrobat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAcrobat.Click
        Process.Start("http://www.adobe.com/products/acrobat/readstep2.html")
    End Sub

    Private Sub cmdAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbort.Click
        Application.Exit()
    End Sub

    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        Dim install As clsMain, instl As Thread

        ' The outer Try means a failure while killing a process skips the remaining shutdown
        ' steps, but the installer is still started below.
        Try
            Dim proc() As Process
            Dim me2kill As Process
            Dim sc As ServiceController
            Dim ms As ServiceController
            Dim rd As Process

            ' GetProcessesByName returns an empty array when no match runs, so the loop then does
            ' nothing.
            proc = Process.GetProcessesByName("sqlrdapp")
            If Not proc Is Nothing Then
                For Each me2kill In proc
                    me2kill.Kill()
                Next
            End If
            ' Each service is stopped in its own Try so a missing or inaccessible service does not
            ' block the other steps. Stop only sends the request and does not wait for the service
            ' to stop.
            Try
                sc = New ServiceController("SQL-RD")
                If sc.Status = ServiceControllerStatus.Running Then sc.Stop()
            Catch
            End Try
            Try
                ms = New ServiceController("SQL-RD Monitor")
                If ms.Status = ServiceControllerStatus.Running Then ms.Stop()
            Catch
            End Try
            ' The second process name is killed after both services have been asked to stop.
            proc = Process.GetProcessesByName("sqlrd")
            If Not proc Is Nothing Then
                For Each rd In proc
                    rd.Kill()
                Next
            End If
        Catch

        End Try

        install = New clsMain
        ' InitInstaller runs off the UI thread and ends by calling Application.Exit.
        instl = New Thread(AddressOf install.InitInstaller)
        instl.Start()


        ' Disabling the button stops a second click from starting another installer thread.
        cmdContinue.Enabled = False
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtMsg.Text = "Welcome to the installer for SQL-RD. The installer requires " & _
                             "your PC to have Microsoft's .NET Framework and MDAC 2.7 installed. Click " & _
                             "'Continue' to install SQL-RD, 'Get .NET' to go to " & _
                             "Microsoft's .NET download site or 'Get MDAC' " & _
                             "to download the Microsoft Data Access files."

        ' Pressing Enter triggers Continue.
        Me.AcceptButton = Me.cmdContinue

    End Sub
End Class
