' Partial Windows Forms form class holding one string field and a designer component container.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level Dim is Private, yet shared across this class's partial parts.
    ''' </summary>
    Dim doDate As String

    Private components As System.ComponentModel.IContainer

End Class
