' Turns a collection of per-element Euro stress results into three formatted output tables, and
' separately picks the governing of two results by unity ratio. Each table builder walks the
' element collection once and copies selected values into parallel ArrayLists, one list per
' column, so index i in every list is the same element. It then adds those lists as columns of a
' new clsTableData, sets titles and layout, attaches fixed formula notes, and returns the table
' framed by blank entries in a new clsOutput_Collection. Find_Worst_Act_Stress keeps whichever
' result has the larger Unity_Ratio, writing the winner back through its ByRef argument.
Option Strict Off
Option Explicit On


Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFactors
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaGeometry
Imports MecaLibrary.MecaEnvironment
Imports MecaLibrary.MecaMaterial
Imports MecaLibrary.MecaShapes
Imports MecaLibrary.MecaLoads
Imports MecaLibrary.MecaOutput


Partial Public Module Code_Euro

#Region "Stresses"


    ' ==========================================================================================
    Partial Public Class clsStress_Euro

        ' ==========================================================================================
        Public Function Actual_Stress_Table(ByVal TOC_Entry As String, ByVal Title_Line1 As String, ByVal Title_Line2 As String, _
                        ByVal ElemStress As clsStress_Elem_Euro_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection, _
                        ByVal LiftAnal As Boolean, ByVal ShowLoadcase As Boolean) As clsOutput_Collection


            ' One ArrayList per output column; they are filled in the same loop pass, so every
            ' list ends up with ElemStress.Count entries in element order and the columns line up
            ' row by row.
            Dim El_Bot As ArrayList, El_Low As ArrayList
            Dim M As ArrayList, V As ArrayList
            Dim f_xE_N As ArrayList, f_xE_M As ArrayList, f_xE_d As ArrayList, f_qE_d As ArrayList
            Dim s_xRd As ArrayList, s_qRd As ArrayList
            Dim kx As ArrayList, kq As ArrayList, Unity1 As ArrayList, Unity2 As ArrayList
            Dim Unity As ArrayList, Lcase As ArrayList
            Dim Data As clsTableData
            Dim i As Integer
            Dim In_ActStress As clsStress_Elem_Euro, Out_ActStress As clsStress_Elem_Euro
            Dim OutCollection As clsOutput_Collection


            ' Any exception raised while reading elements or building the table is rethrown, so
            ' the caller gets no partial output collection.
            Try

                OutCollection = New clsOutput_Collection

                'Initialize stl arrays for storing data values.
                El_Bot = New ArrayList()
                El_Low = New ArrayList()
                M = New ArrayList()
                V = New ArrayList()
                f_xE_N = New ArrayList()
                f_xE_M = New ArrayList()
                f_xE_d = New ArrayList()
                f_qE_d = New ArrayList()
                s_xRd = New ArrayList()
                s_qRd = New ArrayList()
                kx = New ArrayList()
                kq = New ArrayList()
                Unity1 = New ArrayList()
                Unity2 = New ArrayList()
                Unity = New ArrayList()
                Lcase = New ArrayList()


                'Extract data from the elemental stress class.
                For i = 0 To ElemStress.Count - 1

                    ' Items are read by index from 0 to Count - 1, so table rows follow the
                    ' collection's order; an empty collection yields a table with headers and
                    ' notes but no rows.
                    In_ActStress = ElemStress.Item(i)
                    Out_ActStress = In_ActStress

                    ' Elevation is copied unscaled; AddCol below is passed "ENGLISH" for this
                    ' column and "METRIC" for the others.
                    El_Bot.Add(Out_ActStress.ElBot)
                    ' Moment and vertical force are divided by 1000 for the Unit_Moment_Big and
                    ' Unit_Force_Big columns; for example a stored moment of 3,500,000 is listed
                    ' as 3500.
                    M.Add(Out_ActStress.Moment / 1000.0#)
                    V.Add(Out_ActStress.Vertical / 1000.0#)

                    ' Stresses are divided by 1,000,000 to match Unit_Stress_Big; for example an
                    ' f_xEN of 2,500,000 becomes 2.5 in the table.
                    f_xE_N.Add(Out_ActStress.f_xEN() / 1000000.0#)
                    f_xE_M.Add(Out_ActStress.f_xEM() / 1000000.0#)
                    f_xE_d.Add(Out_ActStress.f_xEd() / 1000000.0#)
                    f_qE_d.Add(Out_ActStress.f_qEd() / 1000000.0#)
                    s_xRd.Add(Out_ActStress.s_xRd() / 1000000.0#)
                    s_qRd.Add(Out_ActStress.s_qRd() / 1000000.0#)

                    ' Buckling parameters and unity ratios are ratios and are added unscaled,
                    ' displayed with the Unit_None3 and Unit_Unity formats.
                    kx.Add(Out_ActStress.kx)
                    kq.Add(Out_ActStress.kq)
                    Unity1.Add(Out_ActStress.Unity_Ratio1)
                    Unity2.Add(Out_ActStress.Unity_Ratio2)

                    ' The governing ratio is read from Unity_Ratio as stored on the element, not
                    ' recomputed here from UR1 and UR2.
                    Unity.Add(Out_ActStress.Unity_Ratio)
                    ' The load case number is collected for every row whatever ShowLoadcase is;
                    ' the flag only decides further down whether the column is shown.
                    Lcase.Add(Out_ActStress.LoadNum)

                Next i

                Data = New clsTableData()

                With Data

                    ' LiftAnal changes only the header of the first column, a single "Elev"
                    ' instead of a two-line "Bot"/"Elev"; the data is El_Bot either way.
                    If LiftAnal = True Then
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El_Bot, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El_Bot, "ENGLISH", Units)
                    End If

                    ' The order of the AddCol calls fixes the left-to-right column order of the
                    ' printed table.
                    .Cols.AddCol("Moment", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, M, "METRIC", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, V, "METRIC", Units)
                    .Cols.AddCol("f_xEN", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, f_xE_N, "METRIC", Units)
                    .Cols.AddCol("f_xEM", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, f_xE_M, "METRIC", Units)
                    .Cols.AddCol("f_xEd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, f_xE_d, "METRIC", Units)
                    .Cols.AddCol("f_qEd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, f_qE_d, "METRIC", Units)
                    .Cols.AddCol("s_xRd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_xRd, "METRIC", Units)
                    .Cols.AddCol("s_qRd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_qRd, "METRIC", Units)
                    .Cols.AddCol("kx", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, kx, "METRIC", Units)
                    .Cols.AddCol("kq", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, kq, "METRIC", Units)
                    .Cols.AddCol("UR1", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity1, "METRIC", Units)
                    .Cols.AddCol("UR2", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity2, "METRIC", Units)
                    .Cols.AddCol("Unity", "Ratio", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Unity, "METRIC", Units)

                    ' The optional load case column is added last, so when shown it is always the
                    ' rightmost column.
                    If ShowLoadcase = True Then
                        .Cols.AddCol("Load", "Case", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, Lcase, "METRIC", Units)
                    End If

                    ' Titles and layout are applied after all columns exist; all three tables pass
                    ' the same SetAll arguments, so they print with the same layout.
                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 87, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    ' Notes are fixed legend lines that pair each column symbol with its formula
                    ' and bracketed clause reference; they are text only and do not depend on the
                    ' row data.
                    .AddNote("f_xEN = Axial Stress: V/A [D.12]             f_xEM  = Bending Stress:  M / S [D.12]")
                    .AddNote("f_xEd = Total Stress: f_xEN+f_xEM [D.12]     f_qEd  = Circum Stress: (qeq+qs)*(r/t) [D.30]")
                    .AddNote("s_xRd = Buckling Resistance: s_xRk/SF [8.11] s_qRd  = Buckling Resistance: s_qRk/SF [8.11]")
                    .AddNote("kx    = Buckling Param: 1+Xx^2 [8.20]        kq     = Buckling Param: 1+Xq^2 [8.21]")
                    .AddNote("UR1   = Max[ (f_xEd/s_xRd), (f_qEd/s_q_Rd)]   [8.18]")
                    .AddNote("UR2   = (f_xEd/s_xRd)^kx - ki(f_xEd/s_xRd)*(f_qEd/s_q_Rd)+(r_qEd/s_qRd)^kq  [8.19]")
                    ' Legend for the last computed column; it matches the Unity_Ratio values
                    ' collected in the loop.
                    .AddNote("Unity = Max(UR1, UR2)  ")

                End With

                ' The table is framed by blank entries so that consecutive tables in the output
                ' are separated.
                OutCollection.AddBlank()
                OutCollection.AddTable(Data)
                OutCollection.AddBlank()

                Return OutCollection

            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ' ==========================================================================================
        Public Function Actual_Stress_Meridional_Table(ByVal TOC_Entry As String, ByVal Title_Line1 As String, ByVal Title_Line2 As String, _
                        ByVal ElemStress As clsStress_Elem_Euro_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection, _
                        ByVal LiftAnal As Boolean, ByVal ShowLoadcase As Boolean) As clsOutput_Collection


            ' Column lists for the meridional buckling table; only those filled in the loop below
            ' reach the output.
            Dim El_Bot As ArrayList, El_Low As ArrayList, El_High As ArrayList
            Dim w As ArrayList, Cxb As ArrayList, Cx As ArrayList
            Dim axy As ArrayList, Axi As ArrayList, Axf As ArrayList
            Dim Dwk As ArrayList, ax As ArrayList
            Dim Lxo As ArrayList, Lpx As ArrayList, Lx As ArrayList, Xx As ArrayList
            Dim s_xRcr As ArrayList, s_xRk As ArrayList, s_xRd As ArrayList
            Dim Q As ArrayList, Lcase As ArrayList
            Dim Data As clsTableData
            Dim i As Integer
            Dim In_ActStress As clsStress_Elem_Euro, Out_ActStress As clsStress_Elem_Euro
            Dim OutCollection As clsOutput_Collection


            Try

                OutCollection = New clsOutput_Collection

                'Initialize stl arrays for storing data values.
                El_Bot = New ArrayList()
                El_Low = New ArrayList()
                El_High = New ArrayList()
                w = New ArrayList()
                Cxb = New ArrayList()
                Cx = New ArrayList()
                axy = New ArrayList()
                Axi = New ArrayList()
                Axf = New ArrayList()
                Q = New ArrayList()
                Dwk = New ArrayList()
                ax = New ArrayList()
                Lxo = New ArrayList()
                Lpx = New ArrayList()
                Lx = New ArrayList()
                Xx = New ArrayList()
                s_xRd = New ArrayList()
                s_xRcr = New ArrayList()
                s_xRk = New ArrayList()

                Lcase = New ArrayList()


                'Extract data from the elemental stress class.
                For i = 0 To ElemStress.Count - 1

                    In_ActStress = ElemStress.Item(i)
                    Out_ActStress = In_ActStress

                    ' Rows come from the same element collection and in the same order as the
                    ' summary table, so a row here lines up with the matching row there.
                    El_Bot.Add(Out_ActStress.ElBot)
                    w.Add(Out_ActStress.w)
                    Cxb.Add(Out_ActStress.Cxb)
                    Cx.Add(Out_ActStress.Cx)

                    ' Critical meridional stress is divided by 1,000,000 like the other stress
                    ' columns; for example 120,000,000 is listed as 120.
                    s_xRcr.Add(Out_ActStress.s_xRcr() / 1000000.0#)
                    Q.Add(Out_ActStress.Q)
                    ' Dwk is multiplied by 1000 for the Unit_Len column, so a stored 0.0025
                    ' appears as 2.5.
                    Dwk.Add(Out_ActStress.Dwk * 1000)
                    ' ax, Lxo, Lpx, Lx and Xx are dimensionless and are added unscaled, each
                    ' displayed with three decimal places via Unit_None3.
                    ax.Add(Out_ActStress.ax)
                    Lxo.Add(Out_ActStress.Lxo)
                    Lpx.Add(Out_ActStress.Lpx)
                    Lx.Add(Out_ActStress.Lx)
                    Xx.Add(Out_ActStress.Xx)

                    ' Characteristic and design resistances share the 1,000,000 divisor, so s_xRk
                    ' and s_xRd read in the same unit and their ratio matches the stored values.
                    s_xRk.Add(Out_ActStress.s_xRk() / 1000000.0#)
                    s_xRd.Add(Out_ActStress.s_xRd() / 1000000.0#)

                Next i

                Data = New clsTableData()

                With Data

                    ' Same header choice as the summary table: LiftAnal selects the single "Elev"
                    ' header over "Bot"/"Elev".
                    If LiftAnal = True Then
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El_Bot, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El_Bot, "ENGLISH", Units)
                    End If

                    ' w and Cxb use the Unit_None1 format and Cx uses Unit_None2, so these three
                    ' columns print with fewer decimals than the slenderness columns.
                    .Cols.AddCol("w", "", Unit_None1, HorizontalAlignment.Right, HorizontalAlignment.Center, w, "METRIC", Units)
                    .Cols.AddCol("Cxb", "", Unit_None1, HorizontalAlignment.Right, HorizontalAlignment.Center, Cxb, "METRIC", Units)
                    .Cols.AddCol("Cx", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Cx, "METRIC", Units)

                    .Cols.AddCol("Dwk", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Dwk, "METRIC", Units)
                    .Cols.AddCol("ax", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, ax, "METRIC", Units)

                    .Cols.AddCol("Lxo", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lxo, "METRIC", Units)
                    .Cols.AddCol("Lpx", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lpx, "METRIC", Units)
                    .Cols.AddCol("Lx", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lx, "METRIC", Units)
                    .Cols.AddCol("Xx", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Xx, "METRIC", Units)

                    .Cols.AddCol("s_xRcr", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_xRcr, "METRIC", Units)
                    .Cols.AddCol("s_xRk", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_xRk, "METRIC", Units)
                    .Cols.AddCol("s_xRd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_xRd, "METRIC", Units)

                    ' Same layout arguments as the other two tables.
                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 87, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    ' The quality parameter is printed in the note rather than as a column, read
                    ' from the element at index 0, so the note shows one Q for the whole table and
                    ' needs that element to exist.
                    .AddNote("ax    = 0.62 / (1+1.91*(Dwk/t)^1.44) [D.14]  Q   = Quality Parameter:  " & ElemStress(0).Q().ToString() & " [Table D.2]")
                    .AddNote("w     = Length Param:  l/(r*t)^0.5  [D.1]    Dwk = Imperfect Amp: (1/Q)*(r/t)^0.5*t [D.15]")
                    .AddNote("Cx    = Meridional Param: [D.2 to D.13]      Cxb = Meridional Param  [Table D.1]")
                    ' Legend for the slenderness columns Lpx and Lx, which feed the reduction
                    ' factor Xx listed in the last legend line.
                    .AddNote("Lpx   = (ax / (1-B))^0.5  [8.16]             Lx  = (fyk / s_xRcr)^0.5  [8.17]")
                    .AddNote("Lxo   = 0.2 + 0.1*(s_xEM / s_xEd)  [D.17]    s_xRcr = 0.605*E*Cx*(t/r)  [D.2] ")
                    .AddNote("s_xRk = Xx * fyk  [8.12]                     s_xRd  = s_xRk / SF  [8.11]")
                    .AddNote("Xx    = Buckling Red Fac's [8.13-8.15]")

                End With

                ' Blank entries frame the table the same way as in the other builders.
                OutCollection.AddBlank()
                OutCollection.AddTable(Data)
                OutCollection.AddBlank()

                Return OutCollection

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ' ==========================================================================================
        Public Function Actual_Stress_Circum_Table(ByVal TOC_Entry As String, ByVal Title_Line1 As String, ByVal Title_Line2 As String, _
                        ByVal ElemStress As clsStress_Elem_Euro_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection, _
                        ByVal LiftAnal As Boolean, ByVal ShowLoadcase As Boolean) As clsOutput_Collection


            ' Column lists for the circumferential buckling table, one per column added below.
            Dim El_Bot As ArrayList
            Dim Cq As ArrayList, Cqs As ArrayList
            Dim aq As ArrayList, Lq As ArrayList, Lpq As ArrayList
            Dim kw As ArrayList, qw_max As ArrayList, qeq As ArrayList
            Dim Lqo As ArrayList, Xq As ArrayList
            Dim f_qE_d As ArrayList, s_qRcr As ArrayList, s_qRk As ArrayList, s_qRd As ArrayList
            Dim Q As ArrayList, Lcase As ArrayList
            Dim Data As clsTableData
            Dim i As Integer
            Dim In_ActStress As clsStress_Elem_Euro, Out_ActStress As clsStress_Elem_Euro
            Dim OutCollection As clsOutput_Collection


            Try

                OutCollection = New clsOutput_Collection

                'Initialize stl arrays for storing data values.
                El_Bot = New ArrayList()
                Cq = New ArrayList()
                Cqs = New ArrayList()
                aq = New ArrayList()
                Lq = New ArrayList()
                Lpq = New ArrayList()
                kw = New ArrayList()
                qw_max = New ArrayList()
                qeq = New ArrayList()
                Lqo = New ArrayList()
                Xq = New ArrayList()

                f_qE_d = New ArrayList()
                s_qRcr = New ArrayList()
                s_qRk = New ArrayList()
                s_qRd = New ArrayList()

                Lcase = New ArrayList()


                'Extract data from the elemental stress class.
                For i = 0 To ElemStress.Count - 1

                    In_ActStress = ElemStress.Item(i)
                    Out_ActStress = In_ActStress

                    ' Rows are built in collection order, matching the rows of the summary and
                    ' meridional tables.
                    El_Bot.Add(Out_ActStress.ElBot)
                    Cq.Add(Out_ActStress.Cq)
                    Cqs.Add(Out_ActStress.Cqs)
                    ' Critical circumferential stress is scaled by 1,000,000 like every other
                    ' stress column.
                    s_qRcr.Add(Out_ActStress.s_qRcr() / 1000000.0#)

                    ' aq, Lq, Lpq, Lqo and Xq are dimensionless and copied without scaling.
                    aq.Add(Out_ActStress.aq)
                    Lq.Add(Out_ActStress.Lq)
                    Lpq.Add(Out_ActStress.Lpq)
                    Lqo.Add(Out_ActStress.Lqo)
                    Xq.Add(Out_ActStress.Xq)

                    kw.Add(Out_ActStress.kw)
                    ' Design circumferential stress uses the same 1,000,000 divisor as the f_qEd
                    ' column of the summary table, so both tables show the same figure for an
                    ' element.
                    f_qE_d.Add(Out_ActStress.f_qEd / 1000000.0#)
                    ' Wind pressures are copied unscaled and shown with the Unit_WindPress format
                    ' rather than a stress unit.
                    qw_max.Add(Out_ActStress.qw_max)
                    qeq.Add(Out_ActStress.qeq)

                    s_qRk.Add(Out_ActStress.s_qRk() / 1000000.0#)
                    s_qRd.Add(Out_ActStress.s_qRd() / 1000000.0#)

                Next i

                Data = New clsTableData()

                With Data

                    ' Same LiftAnal header choice for the elevation column as in the other tables.
                    If LiftAnal = True Then
                        .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El_Bot, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Bot", "Elev", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, El_Bot, "ENGLISH", Units)
                    End If

                    .Cols.AddCol("Cq", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Cq, "METRIC", Units)
                    .Cols.AddCol("Cqs", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, Cqs, "METRIC", Units)

                    .Cols.AddCol("aq", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, aq, "METRIC", Units)
                    .Cols.AddCol("Lq", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lq, "METRIC", Units)
                    .Cols.AddCol("Lpq", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Lpq, "METRIC", Units)

                    .Cols.AddCol("Kw", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, kw, "METRIC", Units)
                    .Cols.AddCol("qw_max", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, qw_max, "METRIC", Units)
                    .Cols.AddCol("qeq", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, qeq, "METRIC", Units)

                    ' Xq alone uses Unit_None4, one more decimal place than the other parameters.
                    .Cols.AddCol("Xq", "", Unit_None4, HorizontalAlignment.Right, HorizontalAlignment.Center, Xq, "METRIC", Units)

                    ' Acting stress is placed next to the critical stress and the two resistances,
                    ' so the demand can be compared with capacity across one row.
                    .Cols.AddCol("f_qEd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, f_qE_d, "METRIC", Units)
                    .Cols.AddCol("s_qRcr", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_qRcr, "METRIC", Units)

                    .Cols.AddCol("s_qRk", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_qRk, "METRIC", Units)
                    .Cols.AddCol("s_qRd", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, s_qRd, "METRIC", Units)

                    ' Same layout arguments as the other two tables.
                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 87, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)

                    ' Fixed legend lines giving the formula and clause for each column and for qs,
                    ' which has no column.
                    .AddNote("Cq    = Ext Buckling Fac Short Cyl [Table D.3]  Cqs   = Ext Bcklng Fac Med Cyl [Table D.4]")
                    .AddNote("aq    = Param based on Fab Quality [Table D.5]  Lq    = (fyk/s_qRcr)^0.5  [8.17]")
                    .AddNote("Lpq   = (aq / (1-B))^0.5  [8.16]                Lqo   = 0.4  [D.26]")
                    .AddNote("s_qRk = Xq * fyk  [8.12]                        f_qEd = Circ Stress: (qeq+qs)*(r/t) [D.30]")
                    .AddNote("s_qRcr= Elas Crit Circ Bcklng Stress [D.1.3.1]  s_qRd = s_qRk / SF  [8.11]")
                    .AddNote("qeq   = Kw*qw_max  [D.28]                       qs    = Internal vacum: 0 [D.30]")
                    .AddNote("Kw    = 0.46*(1+0.1*(Cq*r/(w*t))^0.5 [D.29]     qw_max= Max Wind Pressure [D.28]")


                End With

                ' Blank entries frame the table the same way as in the other builders.
                OutCollection.AddBlank()
                OutCollection.AddTable(Data)
                OutCollection.AddBlank()

                Return OutCollection

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ' ==========================================================================================
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsStress_Elem_Euro, ByVal NewActStress As clsStress_Elem_Euro) As clsStress_Elem_Euro

            ' Only Unity_Ratio decides which result is worse; no other field is compared.
            Dim Old_UR As Double, New_UR As Double


            Try

                ' OldActStress must refer to an object, because reading Unity_Ratio through a
                ' Nothing reference throws NullReferenceException and the Catch passes it on;
                ' callers seed it with a real element before comparing.
                Old_UR = OldActStress.Unity_Ratio
                New_UR = NewActStress.Unity_Ratio

                ' Replacement needs a strictly larger ratio: with old 0.80 and new 0.85 the old
                ' reference becomes NewActStress.Clone(), while with both at 0.80 the first result
                ' is kept, so ties go to the earlier case.
                If New_UR > Old_UR Then OldActStress = NewActStress.Clone()

                ' The winner is both written back through the ByRef argument and returned, so a
                ' caller can use either the updated variable or the function result.
                Return OldActStress

            Catch ex As Exception
                Throw ex
            End Try

        End Function


    End Class

#End Region


End Module
