Imports System.IO
Imports System.Windows.Forms
Imports devDept.Eyeshot.Translators
Imports IxmeTo
Imports PLUSManaged

Namespace AppState
''' <summary>
''' Module-level fields are shared by every form and live for the whole process. Nothing here locks
''' them, so they should be written from the UI thread.
''' </summary>
Module GlobalState

#Region "Global structures and variables declarations"

    Friend IsLicensed, IsTrialExpired As Boolean
    ''' <summary>
    ''' When True, UnmanagedLicense.RefreshLicense asks the licence server for a fresh licence file.
    ''' Nothing sets it, so no refresh is asked for.
    ''' </summary>
    Friend CheckForExpiration As Boolean
    Friend LicenseKey As String
    Friend LicenseOwner As String
    Friend IsDemoMode As Boolean
    Friend ProjectType As Int16 = 3 'en comptant que le plus grande enregistrement est Console....
    Friend CurrentRecord As Int16
    Friend InfoCheckResult As BribeLor.InfoCheckOutput
    Structure FloatPair
        Dim Primary, Secondary As Single
    End Structure
    '############## Constantes pour le spline de la trajectoire de la palette
    Friend ProductTitle As String = "Spline: X1=3.YRFSveG+eEvP9p, X2=-299.1 Y1=-1331 Y2=-603.6 "
    Friend ErrorTitle As String = "1Pa ess=F7ENKDXUUO Xcb=2370 Ycb=5732.6 Zcb=400 ;"
    Friend WarningTitle As String = "SplineFin: X1=0 X2=3075 Y1=-1810 Y2=-400 "
    Friend InfoTitle As String = "1When Is_const_speed=t Deceleration=d0 "

    Friend ConfigFilePath As String 'nom du fichier de sauvegarde des alarmes

    Friend RetryCount As Integer

    ''' <summary>
    ''' These initializers run the first time the module is touched. If GetAppDataPath throws here,
    ''' it surfaces as a TypeInitializationException on that first access.
    ''' </summary>
    Friend DataFolderPath As String = Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), "") 'fichier de log du robot
    Friend TempFolderPath As String = Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), "")
    Friend LogFolderPath As String = Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), "") 'nom du fichier "opt"
    Friend RemanenceFilePath As String = Path.Combine(AppDataSetup.AppDataFileSetup.GetAppDataPath(), "") 'nom du fichier remanence
    Friend IsUpdateAvailable As Boolean
    Friend LastErrorCode As Integer

    'licence
    Friend LicenseStatus As String
    Friend LicenseServer As String
    Friend MachineId As String
    Friend ImageCount As Integer
    Friend PageCount As Integer
    Friend ItemCount As Integer
    Friend SelectedFileName As String

    'pour la licence non managée

    Friend CurrentFileName As String
    ''' <summary>
    ''' Created once when the module initializes and shared by all callers.
    ''' </summary>
    Friend LicenseManager As New BribeLor.UnmanagedLicense.UnmanagedLicense
    Friend SupportUrl As String = "Shartware"
    Friend WebsiteUrl As String = "MecaString"

    Friend IsPlusRunning As Boolean 'permet de savoir si PLUS est lancé ou non
    Friend ReportBuilder As New ServiceConnection.ServiceEndpointProvider
    Friend ReportTitle As String 'model du robot
    Friend ReadDirection As Integer 'sens de lecture des strings SX de robot PLUS

    'fenetre d'affichage du processus en cours
    Friend ProgressForm As New BribeLor.frmProgress

    'Fenêtre d'affichage du processus de simulation par lot
    Friend BatchProgressForm As BribeLor.frmBatchProgress


    'pour l'algo des moindres carrés
    Friend CalibrationTable(45, 5), OffsetTable(45, 4), ResponseTable(45, 8) As Single 'MINIMUMS CARRES
    Friend GainTable(45, 4) As Single '(Y/D)
    ''' <summary>
    ''' Each of these has 46 x 22 = 1012 elements, indices 0..45 and 0..21.
    ''' </summary>
    Friend ProfileTable(45, 21), ReferenceTable(45, 21) As Single 'INVERSE(X)*X ET INVERSE(X)*Y          

    Friend ScaleFactor As Single
    Friend IsCalibrated As Boolean


    Friend MinValue As Single
    Friend MaxValue As Single
    Friend StepSize As Single
    Friend Tolerance As Single
    Friend ModelName As String

    'Vecteurs des données expérimentales
    Friend VoxelData(50, 11, 8) As Single

    Friend Threshold As Single
    Friend IsMeasuring As Boolean
    ''' <summary>
    ''' Each array holds 11 entries, indices 0..10, all Nothing until filled.
    ''' </summary>
    Friend ResultLabels(10), ResultUnits(10), ResultNotes(10) As String

    '########################################################
    '   variables globales utiles dans le contexte de la simulation du robot
    Public IsSimulating As Boolean = False
    ''' <summary>
    ''' Unlike the other flags, autosave starts on.
    ''' </summary>
    Public IsAutoSave As Boolean = True
    ''' <summary>
    ''' Dim at module level is Private, so only this module can see it.
    ''' </summary>
    Dim SimulationContext = Nothing

    '############################# pour le robot Console

    Public ExportFolder As String  'work space console
    Public ExportFileName As String 'DimfieldOfView console
    Public ReportFolder As String  'console limits lower
    Public ReportFileName As String 'console limit upper
    Public ConicalTip As String  'pointe conique (0 ou 1)
    Friend SampleIndex As Integer
    Friend IsSampleLoaded As Boolean = False 'statut du fichier de la main
    Friend SelectedIndex As Integer = 0 'index ligne
    Friend SelectedMode As String  'nouveau statut du fichier

    ''' <summary>
    ''' Seven pairs, indices 0..6. Each Primary and Secondary starts at 0.
    ''' </summary>
    Friend CoordinateBuffer(6) As FloatPair
    Friend LastPath As String
    Friend OutputPath As String
    Friend ReferencePath As String
    Friend SourcePath As String
    Friend TargetPath As String
    Friend ArchivePath As String
    Friend TemplatePath As String

    Friend ElapsedSeconds As Double
    Friend TotalSeconds As Double

    ''' <summary>
    ''' 11 x 3 cells, indices 0..10 and 0..2.
    ''' </summary>
    Friend LabelGrid(10, 2) As String

#Region "Options dans BribeLor"

    Friend XOffset As Single
    Friend YOffset As Single
    Friend XScale As Single
    Friend YScale As Single
    Friend ZScale As Single
    Friend Temperature As Single
    Friend IsConnected As Boolean
    Friend IsReady As Boolean
    ''' <summary>
    ''' Eight weights, indices 0..7.
    ''' </summary>
    Friend WeightValues(7) As Single
    Friend IsCancelled As Boolean
    Friend ChannelCount As Int16
    Friend Brightness As Single
    Friend Contrast As Single
    Friend Gamma As Single
    Friend IsInverted As Boolean
    Friend Exposure As Single
    Friend IsFlipped As Boolean
    Friend IsRotated As Boolean
    Friend LeftMargin As Single
    Friend RightMargin As Single
    Friend TopMargin As Single
    Friend BottomMargin As Single
    Friend LineSpacing As Single
    Friend CharSpacing As Single
    Friend PageWidth As Single
    Friend PageHeight As Single
    Friend FirstRow As Int16
    Friend FirstColumn As Int16
    Friend LastRow As Int16
    Friend ProjectFolder As String
    Friend ProjectPath As String
    Friend ProjectVersion As String
    Friend Rows As Int16
    Friend Columns As Int16
    Friend Layers As Int16
    Friend ProductCode As String
    Friend Precision As Int16
    Friend Iterations As Integer
    Friend HighlightColor As Color
    Friend MinRange As Single
    ''' <summary>
    ''' The only option here with a non-zero starting value. The other numeric options start at 0
    ''' until they are loaded.
    ''' </summary>
    Friend DefaultScale As Single = 5.0F

    Friend AverageValue As Double
    Friend Offset As Single
    Friend MinIndex As Integer
    Friend MaxIndex As Integer
    Friend RowCount As Integer
    Friend ColumnCount As Integer
    Friend MeanValue, StdDeviation, MinimumValue, MaximumValue As Double
    Friend PreviewSize As Size
    Friend ClientAreaSize As Size
    Friend LeftPosition, TopPosition As Single
    Friend Zoom, Rotation As Single

#End Region

    '#########################################  31 octobre 2012

    Private mPendingMessage As String = ""

    ''' <summary>
    ''' The backing field starts as "" rather than Nothing, so callers can use string methods before
    ''' the first assignment.
    ''' </summary>
    Friend Property PendingMessage() As String
        Get
            Return mPendingMessage
        End Get
        Set(ByVal value As String)
            mPendingMessage = value
        End Set
    End Property

    Friend PageNumber As Integer

    Friend IsPrinting As Boolean

    ' les matrices Rx,Ry,Rz etc...
    Friend RotationMatrix As New Bluebit.MatrixLibrary.Matrix
    Friend TransformMatrix As New Bluebit.MatrixLibrary.Matrix
    Friend ProjectionMatrix As New Bluebit.MatrixLibrary.Matrix
    Friend InverseMatrix As New Bluebit.MatrixLibrary.Matrix

    Friend UserName As String
    Friend UserCompany As String

    'nouvelles gets variables: 25 juin 2014 lecture des registres 2007 version
    Friend FileSizeBytes As Long
    Friend LatestVersion As String

    Friend FreeSpaceBytes As Long
    Friend DownloadFileName As String

    Friend TotalBytes As Long

    Friend InstallerPath As String
    Friend InstallerArgs As String
    Friend ErrorCount As Int32
    Friend DownloadedBytes As Long
    Friend ThreadCount As Integer
    Friend TimeoutSeconds As Integer
    Friend MaxAttempts As Integer
    Friend RetryDelay As Integer
    Friend BufferSize As Integer
    Friend ChunkSize As Integer
    Friend PortNumber As Integer
    Friend WidthPixels As Integer
    Friend HeightPixels As Integer
    Friend StatusText As String
    Friend Resolution As Integer
    Friend ExecutablePath As String

    Friend ProcessId As Integer
    Friend WaitMilliseconds As Integer
    Friend ExitCode As Integer
    ''' <summary>
    ''' Date fields start at Date.MinValue until assigned.
    ''' </summary>
    Friend LastCheckTime As Date
    Friend ScanCount As Integer
    Friend FrameCount As Integer
    Friend SlotCount As Integer
    Friend SlotIndex As Integer
    Friend StartTime As Date
    Friend EndTime As Date
    Friend ExpiryDate As Date


    Friend CustomerName As String

    Friend CompanyName As String
    Friend Quantity As Integer
    Friend OrderNumber As String


    Friend Comment As String = ""
    Friend Notes As String = ""
    Friend Remarks As String = ""

    Friend Label As String = ""
    Friend Caption As String = ""
    Friend Title As String = ""
    Friend Subtitle As String = ""
    Friend Prefix As String = ""
    Friend Suffix As String = ""
    Friend Description As String = ""
    Friend CreatedTicks As Long

    Friend IsDirty As Boolean
    Friend IsSaved As Boolean
    Friend BackupName As String

    Friend IsLocked As Boolean = False
    Friend IsVisible As Boolean
    Friend IsHidden As Boolean
    Friend Priority As Integer
    Friend Severity As Integer
    Friend ShowWarnings As Boolean
    Friend ShowErrors As Boolean

    ''' <summary>
    ''' The stack mode picked on the toolbar: 1 self-supported, 2 guy-wire supported.
    ''' </summary>
    Friend stackMode As Integer
    ''' <summary>
    ''' Set while a batch run writes the arrangement of a file that analysed without error.
    ''' </summary>
    Friend IsBatchSaving As Boolean
    ''' <summary>
    ''' The name a converted file is saved under; the conversion appends the version to it.
    ''' </summary>
    Friend FileNameNew As String
    ''' <summary>
    ''' When True, RiserReports sends the codes of an analysis to the feedback server. Nothing sets
    ''' it, so nothing is sent.
    ''' </summary>
    Friend UseFeedbackServer As Boolean

    'option pour Window'"about" dialog box
    Friend IsUpdateChecked As Boolean = False

    ''' <summary>
    ''' Exposes the flag as text. Get returns "True" or "False". Set goes through CBool, so "1"
    ''' gives True and "0" gives False, and text that is neither a boolean nor a number throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Property UpdateCheckedText() As String
        Get
            Return CStr(IsUpdateChecked)
        End Get
        Set(ByVal value As String)
            IsUpdateChecked = CBool(value)
        End Set
    End Property

#End Region

End Module
End Namespace
