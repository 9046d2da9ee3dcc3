' Part of the main Windows form, holding a query runner, a list of list-view items, startup error
' records and a Boolean flag that starts False.
Imports Prinovan.ADInfoLibrary
Imports System.ComponentModel
Imports C1.Windows.Excel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private QueryExecutor As New QueryRunner
    Private _HiddenQueryList As New List(Of ListViewItem)
    Private _ProcessingQueryVisibilityChange As Boolean = False
    Private _ErrorList As New List(Of StartupErrorInfo)

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The constructor only runs the designer's InitializeComponent, which builds the form's
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
