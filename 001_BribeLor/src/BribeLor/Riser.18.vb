' Builds the header block of a report as rows of text in a clsOutput_Collection. Company details
' form the left column and client and project details form the right column. Proj_Comp_Info builds
' a fixed sequence of rows. For each row it fills CommonLine with the next available company
' field, then appends padding plus a StringTable label and value when the matching project field
' is filled. State carries from row to row: the composed city/state/zip text and the DateDone and
' DesignerDone flags. The rows must therefore be built in the order written. During simulation, a
' failure is logged and whatever rows were already added are returned.
Imports System.Drawing
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports MecaLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits.clsUnits
Imports MecaLibrary.MecaUnits.enuUnits
Imports MecaLibrary.MecaUnits.clsUnitsConversions
Imports MecaLibrary.Tanks
Imports System.Math
Imports IxmeTo
Imports IxmeTo.Module_GeneralInfo
Imports AppState
Imports ErrorLogging
Imports Resources2

Namespace BribeLor

    Partial Module Riser

        Partial Public Class clsRiser_Collection : Inherits CollectionBase

            ''' <summary>
            ''' Returns one output line per non-empty row, all left-aligned at size 12; only the
            ''' first row is blue. CompanyInfo may be Nothing, but ProjectInfo and its ClientName,
            ''' ProjectNumber, ProjectLocation, ProjectDescription and Designer are trimmed without
            ''' checks. If any of these is Nothing, the resulting exception goes to the Catch block.
            ''' </summary>
            Public Function Proj_Comp_Info(ByVal CompanyInfo As clsCompanyInfo, ByVal ProjectInfo As clsProjectInfo,
                                           ByVal Units As String) As clsOutput_Collection

                ' Created outside the Try so that rows added before a failure can still be
                ' returned when the error is only logged.
                Dim Output As New clsOutput_Collection

                Try
                    ' These flags make the date appear at most once and the designer at most once,
                    ' in whichever left-column slot first has no company text. The date is always
                    ' placed before the designer.
                    Dim DesignerDone As Boolean = False
                    Dim DateDone As Boolean = False
                    ' Column width used when padding left text before right-column text; the
                    ' description cut-off further down also uses 45.
                    Dim MaxLength As Integer = 45
                    Dim TextLine As String = ""
                    Dim CommonLine As String = ""
                    Dim CompanyAddress3Now As String = ""
                    Dim CearText As String = ""
                    Dim FullLine As String
                    Dim ModText As String
                    Dim DesignCodeName As String
                    Dim ProjDescLength As Integer

                    ' A missing company record is replaced by a clone of a new default
                    ' clsCompanyInfo, so the field accesses below still have an object to read.
                    If CompanyInfo Is Nothing Then
                        Dim CompanyInfoTemp As New clsCompanyInfo
                        CompanyInfo = CompanyInfoTemp.Clone
                    End If

                    FullLine = ""
                    ModText = ""
                    DesignCodeName = ""

                    ModText = StringTable.GetString(110720)

                    ' The second string table entry is shown beside the first only when a client
                    ' name is present; otherwise the first row holds the first entry alone.
                    If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then DesignCodeName = StringTable.GetString(110774)

                    If Not String.IsNullOrEmpty(DesignCodeName.Trim) Then
                        FullLine = ModText.Trim & BuildPadding(ModText.Length, MaxLength) & DesignCodeName.Trim
                    Else
                        FullLine = ModText.Trim
                    End If

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Color.Blue, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' The second row pairs the company name with the client label and client name;
                    ' without a client name it holds only the company name.
                    If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then
                        FullLine = CompanyInfo.CompanyName.Trim & BuildPadding(CompanyInfo.CompanyName.Trim.Length, MaxLength) & StringTable.GetString(110830) & ProjectInfo.ClientName.Trim
                    Else
                        FullLine = CompanyInfo.CompanyName.Trim
                    End If

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' Third row, left column: the first non-empty entry among Address1, Address2
                    ' and Address3. If all three are empty, it uses City, State and Zip joined by
                    ' the string table separator, then falls back to the date.
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) Then
                        CommonLine = CompanyInfo.CompanyAddress1.Trim
                    ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then
                        CommonLine = CompanyInfo.CompanyAddress2.Trim
                    ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                        CommonLine = CompanyInfo.CompanyAddress3.Trim
                    Else
                        ' City, State and Zip are each checked for Nothing before trimming, unlike
                        ' the Address fields, which are trimmed directly. Each piece that is
                        ' present is appended after a separator, except the first.
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                CompanyAddress3Now = CompanyInfo.CompanyCity.Trim
                            Else
                                CompanyAddress3Now &= StringTable.GetString(99436) & CompanyInfo.CompanyCity.Trim
                            End If
                        End If

                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                CompanyAddress3Now = CompanyInfo.CompanyState.Trim
                            Else
                                CompanyAddress3Now &= StringTable.GetString(99436) & CompanyInfo.CompanyState.Trim
                            End If
                        End If

                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                CompanyAddress3Now = CompanyInfo.CompanyZip.Trim
                            Else
                                CompanyAddress3Now &= StringTable.GetString(99436) & CompanyInfo.CompanyZip.Trim
                            End If
                        End If

                        ' The composed city line stays in CompanyAddress3Now after this row. Later
                        ' rows use that to avoid printing it a second time.
                        If Not String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                            CommonLine = CompanyAddress3Now.Trim
                        Else
                            If Not DateDone Then
                                CommonLine = StringTable.GetString(110856) & Date.Now.ToString(StringTable.GetString(110872))
                                DateDone = True
                            Else
                                If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                    If Not DesignerDone Then
                                        CommonLine = StringTable.GetString(110900) & ProjectInfo.Designer.Trim
                                        DesignerDone = True
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' The project number label and value go to the right only when a project
                    ' number exists; a row with an empty left column still gets padding before it.
                    If Not String.IsNullOrEmpty(ProjectInfo.ProjectNumber.Trim) Then
                        FullLine = CommonLine.Trim & BuildPadding(CommonLine.Length, MaxLength) & StringTable.GetString(110924) & ProjectInfo.ProjectNumber.Trim
                    Else
                        FullLine = CommonLine.Trim
                    End If

                    ' CommonLine and TextLine are cleared after every row so that no text leaks
                    ' into the next row's columns.
                    CommonLine = ""
                    TextLine = ""

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' Fourth row, left column: Address2, else Address3, else the city line, date
                    ' or designer, in that order of preference.
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then
                        CommonLine = CompanyInfo.CompanyAddress2.Trim
                    ElseIf Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                        CommonLine = CompanyInfo.CompanyAddress3.Trim
                    Else
                        ' If the city line is not yet built, build it now. If an earlier row
                        ' already printed it, stash it in CearText and blank CompanyAddress3Now,
                        ' so this row falls through to the date or designer instead of repeating
                        ' it.
                        If String.IsNullOrEmpty(CompanyAddress3Now) Then
                            If CompanyInfo.CompanyCity IsNot Nothing Then
                                If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                    CompanyAddress3Now = CompanyInfo.CompanyCity.Trim
                                Else
                                    CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyCity.Trim
                                End If
                            End If

                            If CompanyInfo.CompanyState IsNot Nothing Then
                                If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                    CompanyAddress3Now = CompanyInfo.CompanyState.Trim
                                Else
                                    CompanyAddress3Now &= StringTable.GetString(99436) & CompanyInfo.CompanyState.Trim
                                End If
                            End If

                            If CompanyInfo.CompanyZip IsNot Nothing Then
                                If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                    CompanyAddress3Now = CompanyInfo.CompanyZip.Trim
                                Else
                                    CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyZip.Trim
                                End If
                            End If
                        Else
                            CearText = CompanyAddress3Now
                            CompanyAddress3Now = ""
                        End If

                        ' Example: Address1 is "A1", Address2 and Address3 are empty, City and
                        ' State are set, and Zip is Nothing. Row three shows A1; this row builds
                        ' and shows the city and state. On row five the line is stashed, so the
                        ' date appears there, and the designer appears on row six.
                        If Not String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                            CommonLine = CompanyAddress3Now.Trim
                        Else
                            If Not DateDone Then
                                CommonLine = StringTable.GetString(110856) & Date.Now.ToString(StringTable.GetString(110872))
                                DateDone = True
                            Else
                                If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                    If Not DesignerDone Then
                                        CommonLine = StringTable.GetString(110900) & ProjectInfo.Designer.Trim
                                        DesignerDone = True
                                    End If
                                End If
                            End If
                        End If

                        ' The stashed city line is put back so later rows, and the final designer
                        ' test, still see that it was built.
                        If Not String.IsNullOrEmpty(CearText.Trim) Then CompanyAddress3Now = CearText.Trim
                    End If

                    ' The project location label and value fill the right column of the fourth
                    ' row.
                    If Not String.IsNullOrEmpty(ProjectInfo.ProjectLocation.Trim) Then
                        FullLine = CommonLine.Trim & BuildPadding(CommonLine.Trim.Length, MaxLength) & StringTable.GetString(99276) & ProjectInfo.ProjectLocation.Trim
                    Else
                        FullLine = CommonLine.Trim
                    End If

                    CommonLine = ""
                    TextLine = ""

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' The untrimmed description length is captured here; it decides further down
                    ' how much description text fits in the right column.
                    ProjDescLength = ProjectInfo.ProjectDescription.Length

                    ' Fifth row, left column: Address3, else the same build, stash or fall-through
                    ' logic as the row above.
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                        CommonLine = CompanyInfo.CompanyAddress3.Trim
                    Else
                        If String.IsNullOrEmpty(CompanyAddress3Now) Then
                            If CompanyInfo.CompanyCity IsNot Nothing Then
                                If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                    CompanyAddress3Now = CompanyInfo.CompanyCity.Trim
                                Else
                                    CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyCity.Trim
                                End If
                            End If

                            If CompanyInfo.CompanyState IsNot Nothing Then
                                If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                    CompanyAddress3Now = CompanyInfo.CompanyState.Trim
                                Else
                                    CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyState.Trim
                                End If
                            End If

                            If CompanyInfo.CompanyZip IsNot Nothing Then
                                If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                    CompanyAddress3Now = CompanyInfo.CompanyZip.Trim
                                Else
                                    CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyZip.Trim
                                End If
                            End If
                        Else
                            CearText = CompanyAddress3Now.Trim()
                            CompanyAddress3Now = ""
                        End If

                        If Not String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                            CommonLine = CompanyAddress3Now.Trim
                        Else
                            If Not DateDone Then
                                CommonLine = StringTable.GetString(110856) & Date.Now.ToString(StringTable.GetString(110872))
                                DateDone = True
                            Else
                                If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                    If Not DesignerDone Then
                                        CommonLine = StringTable.GetString(110900) & ProjectInfo.Designer.Trim
                                        DesignerDone = True
                                    End If
                                End If
                            End If
                        End If

                        If Not String.IsNullOrEmpty(CearText.Trim) Then CompanyAddress3Now = CearText.Trim
                    End If

                    ' When a description exists, only its label is placed on this row; the
                    ' description text itself starts on the next row.
                    If Not String.IsNullOrEmpty(ProjectInfo.ProjectDescription.Trim) Then
                        FullLine = CommonLine.Trim & BuildPadding(CommonLine.Trim.Length, MaxLength) & StringTable.GetString(110956)
                    Else
                        FullLine = CommonLine.Trim
                    End If

                    CommonLine = ""
                    TextLine = ""

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' Sixth row, left column: no Address field is tried here, only the city line
                    ' (if no earlier row built it), then the date or designer.
                    If String.IsNullOrEmpty(CompanyAddress3Now) Then
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                CompanyAddress3Now = CompanyInfo.CompanyCity.Trim
                            Else
                                CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyCity.Trim
                            End If
                        End If

                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                CompanyAddress3Now = CompanyInfo.CompanyState.Trim
                            Else
                                CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyState.Trim
                            End If
                        End If

                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                                CompanyAddress3Now = CompanyInfo.CompanyZip.Trim
                            Else
                                CompanyAddress3Now = CompanyAddress3Now.Trim & StringTable.GetString(99436) & CompanyInfo.CompanyZip.Trim
                            End If
                        End If
                    Else
                        CearText = CompanyAddress3Now.Trim
                        CompanyAddress3Now = ""
                    End If

                    If Not String.IsNullOrEmpty(CompanyAddress3Now.Trim) Then
                        CommonLine = CompanyAddress3Now.Trim
                    Else
                        If Not DateDone Then
                            CommonLine = StringTable.GetString(110856) & Date.Now.ToString(StringTable.GetString(110872))
                            DateDone = True
                        Else
                            If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                If Not DesignerDone Then
                                    CommonLine = StringTable.GetString(110900) & ProjectInfo.Designer.Trim
                                    DesignerDone = True
                                End If
                            End If
                        End If
                    End If

                    ' Descriptions shorter than 45 characters are used whole; longer ones are cut
                    ' to their first 45 characters after trimming, and any text beyond is not
                    ' shown.
                    If ProjDescLength < 45 Then
                        TextLine = ProjectInfo.ProjectDescription.Substring(0, ProjDescLength)
                    Else
                        TextLine = ProjectInfo.ProjectDescription.Trim.Substring(0, 45)
                    End If
                    ' The stashed city line is restored so the final designer row can test whether
                    ' one was built.
                    If Not String.IsNullOrEmpty(CearText.Trim) Then CompanyAddress3Now = CearText.Trim

                    If Not String.IsNullOrEmpty(TextLine.Trim) Then
                        FullLine = CommonLine.Trim & BuildPadding(CommonLine.Trim.Length, MaxLength) & TextLine.Trim
                    Else
                        FullLine = CommonLine.Trim
                    End If

                    CommonLine = ""
                    TextLine = ""

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' Seventh row: the date if it has not appeared yet, otherwise the designer if
                    ' not yet shown. TextLine was cleared above, so this row holds left-column
                    ' text only.
                    If Not DateDone Then
                        CommonLine = StringTable.GetString(110856) & Date.Now.ToString(StringTable.GetString(110872))
                        DateDone = True
                    Else
                        If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                            If Not DesignerDone Then
                                CommonLine = StringTable.GetString(110900) & ProjectInfo.Designer.Trim
                                DesignerDone = True
                            End If
                        End If
                    End If

                    If Not String.IsNullOrEmpty(TextLine.Trim) Then
                        FullLine = CommonLine.Trim & BuildPadding(CommonLine.Trim.Length, MaxLength) & TextLine.Trim
                    Else
                        FullLine = CommonLine.Trim
                    End If

                    CommonLine = ""
                    TextLine = ""

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    ' An eighth row is used for the designer only when all three Address fields
                    ' and the city line are filled. In that case rows three to seven took
                    ' Address1, Address2, Address3, the city line and the date, leaving the
                    ' designer unplaced.
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) AndAlso
                   Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) AndAlso
                       Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) AndAlso
                           Not String.IsNullOrEmpty(CompanyAddress3Now.Trim) AndAlso
                               Not DesignerDone AndAlso
                                   Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then

                        If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                            If Not DesignerDone Then
                                CommonLine = StringTable.GetString(110900) & ProjectInfo.Designer.Trim
                                DesignerDone = True
                            End If
                        End If
                    End If

                    ' As with the row above, TextLine is empty here, so FullLine ends up as just
                    ' the designer text, or nothing.
                    If Not String.IsNullOrEmpty(TextLine.Trim) Then
                        FullLine = CommonLine.Trim & BuildPadding(CommonLine.Trim.Length, MaxLength) & TextLine.Trim
                    Else
                        FullLine = CommonLine.Trim
                    End If

                    CommonLine = ""
                    TextLine = ""

                    If Not String.IsNullOrEmpty(FullLine.Trim) Then _
                Output.AddLine(FullLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                Catch ex As Exception
                    ' Outside simulation the exception is rethrown to the caller and no output is
                    ' returned.
                    If Not GlobalState.IsSimulating Then
                        'Throw an exception.
                        Throw ex
                    Else
                        ' During simulation the message is written to the export folder log and
                        ' auto-save is switched off. Execution then continues to return the rows
                        ' built so far.
                        ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                        GlobalState.IsAutoSave = False
                    End If
                End Try

                ' Rows whose combined text was empty were never added, so the count of returned
                ' lines varies with how many company and project fields are filled.
                Return Output

            End Function

        End Class

    End Module

End Namespace
