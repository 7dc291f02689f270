#Region "Imports Statements"

Imports System.Drawing.Text
Imports System.ComponentModel.Design

Imports Microsoft.Win32

Imports ZenvaRo.Definitions
Imports ZenvaRo.Interfaces

Imports NetSpell.SpellChecker
Imports NetSpell.SpellChecker.Dictionary

Imports NetXP.Controls.Bars

Imports ZenvaRo.SysAPI.FileAPI
Imports ZenvaRo.SysAPI.String
Imports ZenvaRo.SysAPI.DataAPI
Imports Pelvatra.PowerTouch.PowerButton

Imports DevPower.Net.Ftp

#End Region

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region "Incalculated"

#End Region

End Class
