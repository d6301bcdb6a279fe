Option Strict On
Option Explicit On
Option Infer Off
Imports MecaLibrary

''' <summary>
''' Modal editor for the guy settings. Edits go into a cloned working copy, and the caller only gets
''' back Form_SettingsGuy. Ok replaces it, while Cancel leaves it as the clone of the settings
''' passed in.
''' </summary>
Public Class frmSettingGrid

#Region "Declarations"

    'IsLoading
    Private IsLoading As Boolean = False

    'Is Ok Click
    Private IsOkClick As Boolean = False

    'Guys Settings
    Private _SettingsGuy As MecaLibrary.Module_Guys.clsSettings_Guy

    'Guys Settings
    Private _Form_SettingsGuy As MecaLibrary.Module_Guys.clsSettings_Guy

    'Units 
    Private _Units_Form As String

    'Elev Max
    Private _Elev_Max As Double
    'Elev Min
    Private _Elev_Min As Double
    'Elev Adj
    Private _Elev_Adj As Double

    'Control tracker
    Private _ControlTracker As Tracker_Module.FormControlTracker

#End Region '------------------------------------------------------------------------------------END Declarations

#Region "Properties"

    ''' <summary>
    ''' Sets or gets the Guys Settings
    ''' </summary>
    ''' <value>The Guys's Settings</value>
    ''' <returns>The Guys's Settings</returns>
    Public Property SettingsGuy As MecaLibrary.Module_Guys.clsSettings_Guy
        Get
            Return _SettingsGuy
        End Get
        Set(value As MecaLibrary.Module_Guys.clsSettings_Guy)
            _SettingsGuy = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the Guys Settings
    ''' </summary>
    ''' <value>The Guys's Settings</value>
    ''' <returns>The Guys's Settings</returns>
    Public Property Form_SettingsGuy As MecaLibrary.Module_Guys.clsSettings_Guy
        Get
            Return _Form_SettingsGuy
        End Get
        Set(value As MecaLibrary.Module_Guys.clsSettings_Guy)
            _Form_SettingsGuy = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the form's units
    ''' </summary>
    ''' <value>The form's units</value>
    ''' <returns>The form's units</returns>
    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the form's Elev Max
    ''' </summary>
    ''' <value>The form's Elev Max</value>
    ''' <returns>The form's Elev Max</returns>
    Public Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(value As Double)
            _Elev_Max = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the form's Elev Min
    ''' </summary>
    ''' <value>The form's Elev Min</value>
    ''' <returns>The form's Elev Min</returns>
    Public Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(value As Double)
            _Elev_Min = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the form's Elev Adj
    ''' </summary>
    ''' <value>The form's Elev Adj</value>
    ''' <returns>The form's Elev Adj</returns>
    Public Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(value As Double)
            _Elev_Adj = value
        End Set
    End Property

#End Region '------------------------------------------------------------------------------------END Properties

#Region "Methods"

    ''' <summary>
    ''' Launch the form
    ''' </summary>
    ''' <param name="_SettingsGuy">The Guys's Settings</param>
    Public Sub LaunchForm(ByRef _SettingsGuy As MecaLibrary.Module_Guys.clsSettings_Guy, _Elev_Max As Double, _Elev_Min As Double,
                          _Elev_Adj As Double, _Units As String)

        'Get Units
        Units_Form = _Units

        'Clone the settings
        Me.SettingsGuy = _SettingsGuy.Clone

        'Clone the form
        Me.Form_SettingsGuy = _SettingsGuy.Clone

        'Get the Elev parameters
        Me.Elev_Max = _Elev_Max
        Me.Elev_Min = _Elev_Min
        Me.Elev_Adj = _Elev_Adj

        'Show The Form as a modal dialog box.
        Me.ShowDialog()

        'Set the calling form
        _SettingsGuy = Me.Form_SettingsGuy.Clone

    End Sub

#End Region '------------------------------------------------------------------------------------END Methods

#Region "Control Events"

    ''' <summary>
    ''' Form Load
    ''' </summary>
    Private Sub frmSettingGrid_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' The grid rows come from the working copy made in LaunchForm, shown in Units_Form.
            ' The grid must be initialized before it is loaded.
            Dim _InputCollection As MecaLibrary.MecaInput.clsUserInputCollection = SettingsGuy.UserInput_Setup(Units_Form)
            Call _InputCollection.Datagrid_Initialize(dgvSetting, 100, 400, 120, 75)
            Call _InputCollection.Datagrid_Load(dgvSetting, Units_Form, True, False)

            'Form is loading
            IsLoading = True

            'check if data is changed once
            If IsDataChanged = False Then
                'tracker module
                _ControlTracker = New Tracker_Module.FormControlTracker(Me)
                ' The tracker is marked clean only after the grid is filled, so the loaded values
                ' do not count as edits. It is created only while IsDataChanged is False, so once
                ' the project is already flagged as changed, no tracker exists.
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            ' After this message the dialog is still shown, because the failure happens inside
            ' Load.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Ok Button
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' Form_SettingsGuy is replaced only after the grid reads back without error. On an
        ' exception the message is shown, the form stays open, and the returned settings keep
        ' their previous value.
        Try
            'User input
            SettingsGuy.UserInput_GetFromForm(dgvSetting, Units_Form)

            'Clone the form
            Form_SettingsGuy = SettingsGuy.Clone()

            ' This guard also keeps _ControlTracker from being used when Load never created it.
            ' IsDataChanged is only ever set to True here and never cleared.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True 'CHanges detected so IsDataChanged set to True
                End If
            End If

            'Close the form
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Cancel Button
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        'Clear the settings
        _SettingsGuy = Nothing

        'Close the form
        Me.Close()

    End Sub

#End Region '------------------------------------------------------------------------------------END Control Events

End Class
