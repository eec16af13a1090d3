Option Strict Off
Option Explicit On

''' <summary>
''' The notice shown before the list of prerequisites opens.
''' </summary>
Partial Public Class frmMsg

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
End Class
