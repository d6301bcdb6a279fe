' Stores the inputs for a fatigue check: stress category, design life, the criteria used to set
' the number of cycles, and a manual cycle count. The constructor fills these with defaults.
' UserInput_Setup builds the input collection and assigns it to UserInput, and
' UserInput_GetFromForm then reads values back from a grid by row name through that collection, so
' setup has to run first. FILEIO reads or writes the same four values under a fixed key prefix,
' and Clone copies them into a new instance.
Imports MecaLibrary
Imports MecaLibrary.MecaInput


Public Module Fatigue_AISC9th

    ''' <summary>
    ''' Names of the cycle-count criteria that can be stored in Cycles_Criteria; the constructor and
    ''' FILEIO both use the STS name as the default.
    ''' </summary>
    Public Const Fatigue_CycleCriteria_STS As String = "ASME STS-1"
    Public Const Fatigue_CycleCriteria_CICIND99 As String = "CICIND 1999"
    Public Const Fatigue_CycleCriteria_CICIND10 As String = "CICIND 2010"
    Public Const fatigue_CycleCriteria_Manual As String = "Manual"

    Public Class clsFatigue_AISC9th

        Public Property CodeName As String
        Public Property CodeDesc As String

        Public Property Category As String
        Public Property Life As Double
        Public Property Cycles_Criteria As String
        Public Property Cycles_Manual As Double

        ''' <summary>
        ''' UserUserInput_Setup replaces this whole collection, and every GetValFromDGV lookup in
        ''' UserInput_GetFromForm goes through it.
        ''' </summary>
        Public Property UserInput As New clsUserInputCollection

        Public Sub SetAll(_Category As String, _Life As Double, _Num_Of_Cycles_Criteria As String, _Num_Of_Cycles_Manual As Double)

            Category = _Category
            Life = _Life
            Cycles_Criteria = _Num_Of_Cycles_Criteria
            Cycles_Manual = _Num_Of_Cycles_Manual

        End Sub

        Public Sub New()

            ' These defaults match the defaults passed to LineIO in FILEIO, so a change here
            ' should be made in both places.
            Category = "C"
            Life = 50
            Cycles_Criteria = Fatigue_CycleCriteria_STS
            Cycles_Manual = 5000000

        End Sub

        Public Function UserInput_Setup(Units As String) As clsUserInputCollection

            Dim Current As New clsUserInputCollection

            Try

                With Current
                    ' Adds a title row with an empty name. Its text comes from CodeDesc, which
                    ' this class never assigns, so a caller has to set it before setup.
                    .Add(Name:="", Desc:=CodeDesc, Rslt:="", Units:="ENGLISH",
                         Type:=MecaLibrary.MecaUnits.Unit_None3, ElementID:="TITLE", Desc_New:=CodeDesc)

                    ' The eight category codes, listed from A to F including the primed variants,
                    ' are the only choices the drop-down offers.
                    Dim DropDown_Options As New ArrayList
                    With DropDown_Options
                        .Add("A")
                        .Add("B")
                        .Add("B'")
                        .Add("C")
                        .Add("D")
                        .Add("E")
                        .Add("E'")
                        .Add("F")
                    End With
                    Dim DropDown_Message As String

                    DropDown_Message = MecaFunctions.MultiLine(
                        "Information on AISC's stress categories for fatigue can be found in",
                        "AISC 9th edition, Appendix K (Pg 5-106).  Included below are some of",
                        "the important categories for stack design:",
                        " ",
                        "  Shell with partial Penetration Circumferential Butt Welds.....F",
                        "  Stack with Body Flanges.......................................C",
                        "  Stack Baseplate or Anchor Chair...............................C",
                        "  Shell with Full Penetration Welds.............................C",
                        "   ",
                        "Generally A is the least conservative and F is most conservative option,",
                        "although for certain loading conditions E and E' are more conservative.")


                    ' Passing the current Category as Rslt makes the drop-down open on the
                    ' existing value, which is "C" on a new instance.
                    .AddDropDown(Name:="Category", Desc:="Stress Category taken from AISC 9th Edition App. K",
                                 Rslt:=Category,
                                 Options:=DropDown_Options,
                                 Message:=DropDown_Message,
                                 Units:="ENGLISH")

                End With

                ' Storing the new collection here is what lets UserInput_GetFromForm find rows by
                ' name later.
                UserInput = Current
                Return UserInput

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, Units As String)

            Try

                ' Each lookup matches the Name given to a row when it was added to UserInput.
                Category = UserInput.GetValFromDGV(Name:="Category", Units:=Units, dgv:=dgv)
                Cycles_Criteria = UserInput.GetValFromDGV(Name:="Criteria", Units:=Units, dgv:=dgv)
                Cycles_Manual = UserInput.GetValFromDGV(Name:="Cycles", Units:=Units, dgv:=dgv)
                Life = UserInput.GetValFromDGV(Name:="Life", Units:=Units, dgv:=dgv)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        Public Sub FILEIO(ByVal OBJSR As System.IO.StreamReader, ByVal OBJSW As System.IO.StreamWriter, ByVal READORWRITE As String)


            ' This local variable hides the CodeDesc property. It becomes the prefix of every key,
            ' for example "CODES.FATIGUE_STS11.LIFE", so changing it would stop the keys in
            ' existing files from matching.
            Dim CodeDesc As String = "CODES.FATIGUE_STS11."

            Try

                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, CodeDesc & "CATEGORY", Category, "C")
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, CodeDesc & "LIFE", Life, 50)
                ' Here the auto-property's backing field is passed directly, while the other three
                ' lines pass the properties.
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, CodeDesc & "NUM_OF_CYCLES_CRITERIA", _Cycles_Criteria, Fatigue_CycleCriteria_STS)
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, CodeDesc & "NUM_OF_CYCLES_MANUAL", Cycles_Manual, 5000000.0)


            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Copies only the four input values. The copy keeps its own new UserInput collection and
        ''' has no CodeName or CodeDesc.
        ''' </summary>
        Friend Function Clone() As clsFatigue_AISC9th

            Dim CLONE_DATA As New clsFatigue_AISC9th

            With CLONE_DATA
                .Category = Category
                .Cycles_Criteria = Cycles_Criteria
                .Cycles_Manual = Cycles_Manual
                .Life = Life
            End With

            Return CLONE_DATA

        End Function

    End Class

End Module
