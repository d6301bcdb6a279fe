Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaMath
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_CheckOutput
Imports System.Windows.Forms

Public Module Module_WorstRisStress

    ''' <summary>
    ''' This class stores the location and load case information for a cetain stress ratio at this element.
    ''' </summary>
    Public Class clsWorstRisStress
        ''' <summary>
        ''' All fields start at zero or empty, so a fresh record means no case yet. Any positive
        ''' ratio replaces it in CheckWorst.
        ''' </summary>
        Public Property ElTop As Double = 0
        Public Property ElBot As Double = 0
        Public Property LoadNum As Integer = 0
        Public Property LoadCase As String = ""
        Public Property ControllingCase As String = ""
        Public Property Ratio As Double = 0

#Region "   --- SETUP ---"
        ''' <summary>
        ''' This function sets all the properties of this object.
        ''' </summary>
        Public Sub SetAll(_ElTop As Double,
                          _ElBot As Double,
                          _LoadNum As Integer,
                          _LoadCase As String,
                          _ControllingCase As String,
                          _Ratio As Double)
            ElTop = _ElTop
            ElBot = _ElBot
            LoadNum = _LoadNum
            LoadCase = _LoadCase
            ControllingCase = _ControllingCase
            Ratio = _Ratio
        End Sub

        ''' <summary>
        ''' This function creates a deep copy of the current object.
        ''' </summary>
        ''' <returns></returns>
        Public Function Clone() As clsWorstRisStress
            Dim objNew As New clsWorstRisStress

            With objNew
                .ElTop = ElTop
                .ElBot = ElBot
                .LoadNum = LoadNum
                .LoadCase = LoadCase
                .ControllingCase = ControllingCase
                .Ratio = Ratio
            End With
            Return objNew
        End Function

#End Region
#Region "   --- WORSTCHECKS ---"
        ''' <summary>
        ''' This function compares this object to the new one passed to it.  If the ratio of the new
        ''' object is higher than that of the current object then this object's properties are overwritten
        ''' by the properites of the new object. The function returns true of false based on if the properties
        ''' were overwritten by the new ones.
        ''' </summary>
        ''' <param name="CheckCase"></param>
        ''' <returns></returns>
        Public Function CheckWorst(ByVal CheckCase As clsWorstRisStress)
            Try
                ' The comparison is strictly greater-than, so on a tie the record already held is
                ' kept and the first case to reach a ratio stays controlling. A ratio of zero or
                ' below never replaces a fresh record.
                If CheckCase.Ratio > Ratio Then
                    'Assign New Values
                    With CheckCase
                        ' All six fields are copied together so elevations, load and ratio always
                        ' describe the same case.
                        ElTop = .ElTop
                        ElBot = .ElBot
                        LoadNum = .LoadNum
                        LoadCase = .LoadCase
                        ControllingCase = .ControllingCase
                        Ratio = .Ratio
                    End With

                    ' True tells the caller that this case is now the worst one held.
                    Return True
                End If

                'No change made
                Return False

            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class

    ''' <summary>
    ''' This class is a collection of clsWorstRisStress objects.
    ''' </summary>
    Public Class clsWorstRisStress_Collection
        Inherits CollectionBase

        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsWorstRisStress
            Get
                ' An index past the end returns Nothing instead of throwing, so callers must check
                ' the result for Nothing.
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List.Item(Index), clsWorstRisStress)
                Else
                    Return Nothing
                End If
            End Get
        End Property

#Region "   --- LOADS ---"
        ''' <summary>
        ''' This sub adds a new clsWorsetRisStress objest to this collection.
        ''' </summary>
        ''' <param name="ElTop"></param>
        ''' <param name="ElBot"></param>
        ''' <param name="LoadNum"></param>
        ''' <param name="LoadCase"></param>
        ''' <param name="ControllingCase"></param>
        ''' <param name="Ratio"></param>
        Public Sub Add(ByVal ElTop As Double,
                          ByVal ElBot As Double,
                          ByVal LoadNum As Integer,
                          ByVal LoadCase As String,
                          ByVal ControllingCase As String,
                          ByVal Ratio As Double)
            Dim newItem As New clsWorstRisStress
            With newItem
                .SetAll(ElTop, ElBot, LoadNum, LoadCase, ControllingCase, Ratio)
            End With

            List.Add(newItem)
        End Sub
        ''' <summary>
        ''' This sub adds a new clsWorsetRisStress objest to this collection.
        ''' </summary>
        ''' <param name="WorstRisStress"></param>
        Public Sub Add(ByVal WorstRisStress As clsWorstRisStress)
            List.Add(WorstRisStress)
        End Sub

        ''' <summary>
        ''' This is the class constructor. It creates a new clsWorstRisStress for as many elements
        ''' are needed.
        ''' </summary>
        ''' <param name="NumElems"></param>
        Public Sub New(ByVal NumElems As Integer)
            ' One blank record is created per element, so indexes 0 to NumElems - 1 exist and
            ' CheckWorst can run on each. A NumElems of 0 or less runs no iterations and leaves
            ' the collection empty.
            List.Clear()
            Dim intCount As Integer = NumElems - 1
            For ll As Integer = 0 To intCount
                Dim objAdd As New clsWorstRisStress
                List.Add(objAdd)
            Next
        End Sub
        ''' <summary>
        ''' This function creates a copy of the current collection holding the same items.
        ''' </summary>
        ''' <returns></returns>
        Public Function Clone() As clsWorstRisStress_Collection
            Dim objColl As New clsWorstRisStress_Collection

            ' Items are added by reference, so a record changed through the clone is changed in
            ' the original too. clsWorstRisStress.Clone gives separate records.
            For Each item As clsWorstRisStress In List
                objColl.Add(item)
            Next

            Return objColl
        End Function
        Public Sub New()
            List.Clear()
        End Sub

#End Region
#Region "   --- CHECKS ---"
        ''' <summary>
        ''' This function creates a new clsOutput_Collection with the worst case checks for this object.
        ''' </summary>
        ''' <param name="Units"></param>
        ''' <param name="TOC"></param>
        ''' <param name="CheckOut"></param>
        ''' <returns></returns>
        Public Function WorstSummary(ByVal Units As String,
                                     ByRef TOC As clsTOC_Collection,
                                     ByRef CheckOut As clsCheckOutput_Collection) As clsOutput_Collection
            Dim objOutColl As New clsOutput_Collection

            Try
                'Create new Arraylists for tables
                Dim alTopEl As New ArrayList
                Dim alBotEl As New ArrayList
                Dim alLoadNum As New ArrayList
                Dim alLoadCase As New ArrayList
                Dim alControllingCase As New ArrayList
                Dim alRatio As New ArrayList
                Dim alStatus As New ArrayList

                'Write data into seperate arraylists
                For ll As Integer = 0 To List.Count - 1
                    With CType(List.Item(ll), clsWorstRisStress)
                        alTopEl.Add(.ElTop)
                        alBotEl.Add(.ElBot)
                        alLoadNum.Add(.LoadNum)
                        alLoadCase.Add(.LoadCase)
                        alControllingCase.Add(.ControllingCase)
                        alRatio.Add(.Ratio)

                        ' A ratio of exactly 1 passes and only values above 1 fail. For example,
                        ' 1.00 gives PASS and 1.01 gives FAIL.
                        If .Ratio > 1 Then
                            alStatus.Add("FAIL")
                        Else
                            alStatus.Add("PASS")
                        End If
                    End With
                Next

                'Create new table
                Dim objTable As New clsTableData

                'Add Cols to table
                With objTable
                    ' Every column is built from the lists above in the same record order, with
                    ' values given as ENGLISH along with the caller's Units.
                    .Cols.AddCol("Top El", "", Unit_Elev2,
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, alTopEl,
                                 "ENGLISH", Units)
                    .Cols.AddCol("Bot El", "", Unit_Elev2,
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, alBotEl,
                                 "ENGLISH", Units)
                    .Cols.AddCol("Load #", "", Unit_Integer,
                                 HorizontalAlignment.Center, HorizontalAlignment.Center, alLoadNum,
                                 "ENGLISH", Units)
                    .Cols.AddCol("Load Case", "", Unit_String,
                                 HorizontalAlignment.Left, HorizontalAlignment.Center, alLoadCase,
                                 "ENGLISH", Units)
                    .Cols.AddCol("Controlling Case", "", Unit_String,
                                 HorizontalAlignment.Left, HorizontalAlignment.Center, alControllingCase,
                                 "ENGLISH", Units)
                    .Cols.AddCol("Ratio", "", Unit_Unity,
                                 HorizontalAlignment.Right, HorizontalAlignment.Center, alRatio,
                                 "ENGLISH", Units)
                    .Cols.AddCol("Result", "", Unit_String,
                                 HorizontalAlignment.Center, HorizontalAlignment.Center, alStatus,
                                 "ENGLISH", Units)
                    .SetAll("Stack Worst Stress Summary", "Stack Stress Worst Case Summary",
                            "Summary of the load and highest stress ratios for each stack element",
                            4, 85, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Center)
                End With

                'Add to checks
                CheckOut.AddLists("Worst Stress", alTopEl, alRatio)

                'Add to collection
                objOutColl.AddBlank()
                ' The blank entries before and after keep the table apart from the output around
                ' it.
                objOutColl.AddTable(objTable)
                objOutColl.AddBlank()

                'Return collection
                Return objOutColl

            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class
End Module
