Imports MecaLibrary.MecaUnits
Imports System.Environment
Imports MecaLibrary
Partial Public Module Code_CICIND10
    Partial Public Class clsCICIND10

#Region "Fórmulas de ensayos con fricción en las tomas"
        'Las formulas que se presentan a continuación son para los 
        'Las expresiones se han obtenido a partir de la página 6 del 
        'documento de validación del programa "CICIND-10" encontrado en 
        'la Carpeta "H:\Hidraulica\av\" y a partir de ensayos realizados 
        'en el modelo 3D en Uruguay.
#Region "Fórmulas de ensayos sin compuerta"


        ''' <summary>
        ''' Devuelve la lista de fuerzas de arrastre de fricción debidas a las tomas.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Fn_Tot_list() As ArrayList
            ' Returns one force per segment plus the running total as a final extra entry, so the
            ' list has un_list.Count + 1 items. Zelevs and Fn_list() must hold at least
            ' un_list.Count values.
            Dim lista As New ArrayList
            Dim lista_fn As ArrayList = Fn_list()
            Dim F As Double = 0
            Dim F_Acum As Double = 0
            For i As Integer = 0 To un_list.Count() - 1 Step +1
                Dim Zi As Double = Zelevs(i)
                Dim Zi_1 As Double
                ' The lowest segment has no elevation below it, so its lower bound is taken as 0.
                If i = un_list.Count() - 1 Then
                    Zi_1 = 0.0
                Else
                    Zi_1 = Zelevs(i + 1)
                End If
                ' Segment height times its friction value. With Zelevs 30, 20, 10 the heights are
                ' 10, 10, 10.
                F = lista_fn(i) * (Zi - Zi_1)
                F_Acum += F
                lista.Add(F)
            Next
            lista.Add(F_Acum)
            Return lista
        End Function

        Public Function Fn_Tot_lb_list() As ArrayList
            Dim lista As New ArrayList
            Dim lista_fn As ArrayList = Fn_Tot_list()
            Dim F As Double = 0
            ' The appended total is converted too, so this list matches Fn_Tot_list item for item.
            For i As Integer = 0 To lista_fn.Count() - 1 Step +1
                F = lista_fn(i) * MecaLibrary.MecaUnits.Unit_Force.English_Per_Metric
                lista.Add(F)
            Next
            Return lista
        End Function


#Region "Cálculo de la fuerza longitudinal en el cilindro debido al Fn."

        ''' <summary>
        ''' Función para el cálculo de la fuerza longitudinal en el cilindro debido al Fn.
        ''' </summary>
        ''' <param name="i"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Fat_San(ByVal i As Integer) As Double
            'Retorno la fuerza longitudinal del segmento inferior del cilindro (Full Lining)
            Dim Acum As Double = 0.0

            ' There is no segment above the first one, so its force is 0.
            If i = 0 Then
                Return 0.0
            Else
                For j As Integer = i To 1 Step -1
                    Dim Zi_1 As Double = Zelevs(j - 1)
                    Dim Zi As Double = Zelevs(j)
                    Dim Z_n As Double = Zelevs(i)
                    Dim Un_1 As Double = un_list(j - 1)
                    Dim Un As Double = un_list(j)
                    Dim m_1 As Double = m_list(j - 1)
                    Dim m As Double = m_list(j)
                    Dim di As Double = d_list(j)
                    Dim Ii As Double = I_list(j)
                    ' Trapezoid between layers j-1 and j, with arms measured from Zelevs(i). With
                    ' Zelevs(0)=30, Zelevs(1)=20 and i=1, the term is 1/2*m0*Un0*10*10*d1/(2*I1).
                    Acum += 1 * 1 / 2 * (m_1 * Un_1 * (Zi_1 - Z_n) + m * Un * (Zi - Z_n)) * (Zi_1 - Zi) * di / (2 * Ii) '[siendo m: masa por unidad de longitud]
                Next
                Acum = Acum * Sigma_yn() * (2 * Math.PI * fn) ^ 2
                Return Acum
            End If
        End Function

        ''' <summary>
        ''' Función que devuelve la lista de fuerzas longitudinales  en el cilindro debidas al Fn.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Fat_San_List() As ArrayList
            Dim lista As New ArrayList
            For i As Integer = 0 To un_list.Count() - 1
                ' Math.Abs drops the sign of the force.
                lista.Add(Math.Abs(Fat_San(i)) / 1000000)  'para que salga en Ton (4 ceros de más)
            Next
            Return lista
        End Function

#End Region 'Cálculo de la fuerza longitudinal en el cilindro debido al Fn.

#End Region 'Fórmulas de ensayos sin compuerta
#End Region 'Fórmulas de ensayos con fricción en las tomas

    End Class
End Module
