Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Imports System.ComponentModel
Imports MecaLibrary

Partial Public Class frmBaseplate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'Riser Object
    ''' <summary>
    ''' Field initializers run before InitializeComponent, so these collections already exist when
    ''' designer setup runs.
    ''' </summary>

    'Loading State
    Private IsGeneralTrue As Boolean = False
    Private IsLoading As Boolean = False
    Private IsOkClick As Boolean = False

    'Safety Page Array
    Private hiddenPages As New List(Of TabPage)()

    'Action Handled
    Public Cancel As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so managed components
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose itself even when disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
