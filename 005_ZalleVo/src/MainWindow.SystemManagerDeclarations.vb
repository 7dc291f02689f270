Option Strict Off
Option Explicit On 

Imports NETXP.Components
Imports Microsoft.Win32
Imports System.Web.HttpServerUtility
Imports System.Resources
Imports ActiproSoftware.SyntaxEditor
Imports System.DirectoryServices
Imports NETXP.Controls.Bars
Imports System.Web.SessionState
Imports Compona.ExplorerBar
Imports Compona.CommonControls
Imports NETXP.Library
Imports Compona.Editors

Partial Public Class MainWindow
	Inherits System.Windows.Forms.Form

#Region " System Manager Declarations "

#End Region

End Class
