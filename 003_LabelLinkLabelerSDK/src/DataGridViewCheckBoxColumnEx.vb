' A check-box column whose cell template is DataGridViewCheckBoxCellEx, so the grid creates cells
' that can be disabled; the rest is the designer's component container.
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class DataGridViewCheckBoxColumnEx
    Inherits DataGridViewCheckBoxColumn

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The grid copies this template for each new row, so every cell in the column is the
        ' extended type.
        CellTemplate = New DataGridViewCheckBoxCellEx()
    End Sub

End Class
