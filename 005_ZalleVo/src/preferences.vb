Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.Windows.Forms.SyntaxEditor
Imports Microsoft.Win32
Imports Compona.Windows.Forms
Imports Pelvatra.PowerTouch
Imports System.Drawing.Color
Imports System.ComponentModel
Imports DevPower.IO
Partial Public Class preferences
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

End Class
