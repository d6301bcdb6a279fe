' Holds the option flags and linked objects for a CICIND10 chimney stress check, and saves or
' restores the flags through a shared stream routine. The constructor sets the flags, as do the
' property setters and SetAll, which sets two at a time. FileIO passes all three flags to
' MecaLibrary's LineIO under keys built from one prefix, so the same call list drives both reading
' and writing.
Partial Public Module Code_CICIND10

    Partial Public Class clsStress_CICIND10

        ''' <summary>
        ''' New instances start with CriticalChimney and TropicalZone on and Modified_Ir off, and
        ''' keep these values until a setter or SetAll changes them.
        ''' </summary>
        Public Sub New()
            CriticalChimney = True
            TropicalZone = True
            Modified_Ir = False
        End Sub

        Private _CodeName As String
        Private _CodeDesc As String
        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property

        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        Private _CriticalChimney As Boolean
        Private _TropicalZone As Boolean
        Private _Modified_Ir As Boolean
        Public Property CriticalChimney As Boolean
            Get
                Return _CriticalChimney
            End Get
            Set(ByVal value As Boolean)
                _CriticalChimney = value
            End Set
        End Property
        Public Property TropicalZone As Boolean
            Get
                Return _TropicalZone
            End Get
            Set(ByVal value As Boolean)
                _TropicalZone = value
            End Set
        End Property

        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Private _Wind As clsWind_CICIND10

        Public Property Wind() As clsWind_CICIND10
            Get
                Return _Wind
            End Get
            Set(ByVal value As clsWind_CICIND10)
                _Wind = value
            End Set
        End Property


        ''' <summary>
        ''' Sets only the two flags passed in, so Modified_Ir keeps its current value. The parameter
        ''' names shadow the backing fields, so the Me. prefix is what sends the values through the
        ''' public properties.
        ''' </summary>
        Public Sub SetAll(ByVal _CriticalChimney As Boolean,
                          ByVal _TropicalZone As Boolean)

            Me.CriticalChimney = _CriticalChimney
            Me.TropicalZone = _TropicalZone

        End Sub

        Public Property Modified_Ir As Boolean
            Get
                Return _Modified_Ir
            End Get
            Set(ByVal value As Boolean)
                _Modified_Ir = value
            End Set
        End Property


        Public Sub FileIO(ByVal objSR As System.IO.StreamReader,
                          ByVal objSW As System.IO.StreamWriter,
                          ByVal ReadOrWrite As String)


            Try
                Dim _Name As String = "CODES.STRESS_CICIND10."

                ' Each key is the shared prefix plus a flag name, and ReadOrWrite is passed
                ' through unchanged to every call. A key renamed or added here therefore changes
                ' both saving and loading.
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, _Name & "CriticalChimney", Me.CriticalChimney, True)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, _Name & "TropicalZone", Me.TropicalZone, True)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, _Name & "MODIFIED_IR", Me.Modified_Ir, False)



            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Both collections are created once per instance and exposed as public fields. Nothing in
        ''' this class fills them.
        ''' </summary>
        Public fo_list As New ArrayList
        Public Allowables As New clsAllow_CICIND10_Collection

    End Class

End Module
