Imports System.Data.OleDb
Imports System.Drawing.Printing


Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Menu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs even if disposing the
        ' components throws.
        Try
            ' components stays Nothing when the designer created no container. When disposing is
            ' False, the call comes from the finalizer, and managed objects must not be touched
            ' then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call frees the window handle and the child controls, so it runs after the
            ' component container is released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These form-level fields keep their values between event handler calls. Each handler has to
    ''' reset any state it depends on.
    ''' </summary>
    Dim cmd As OleDbCommand, TituloRel As String
    Dim paginaAtual As Integer
    ''' <summary>
    ''' These fields have no As clause, so each one is Object. Values stored here are not
    ''' type-checked at compile time.
    ''' </summary>
    Dim Rel_np_data1
    Dim Rel_np_data2
    Dim MyConnection As OleDbConnection
    ''' <summary>
    ''' An OLE DB connection allows only one open reader at a time. Leitor must be closed before
    ''' MyConnection runs another command.
    ''' </summary>
    Dim Leitor As OleDbDataReader
    ''' <summary>
    ''' The report header logo: 300x60, the size the logo installer demands, in the band between
    ''' the rules at 60 and 160.
    ''' </summary>
    Dim destRect As Rectangle = New Rectangle(90, 80, 300, 60)
End Class
End Namespace
