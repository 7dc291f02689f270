Imports NETXP.Controls
Imports NETXP.Controls.Docking
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Web.UI
Imports ZenvaRo.FileSystemControls
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.Web
Imports System.Web.UI.Design
Imports System.Drawing.Design
Imports System.Design
Imports System.Drawing
Imports System.ComponentModel.Design
Imports NETXP.Components
Imports Compona.CoreLib
Imports Compona.Editors
Imports NETXP.Components.Extenders
Imports System.Runtime.InteropServices.Marshal
Partial Public Class MainWindow


    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

End Class
