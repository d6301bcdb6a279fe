' Builds a read-only style header block as a RichTextBox, pairing company and address details on
' the left with client and project details on the right, one text line at a time.
' RTB_Proj_Comp_Info fills a sequence of line slots; each slot picks a left-hand value, pads it
' with BuildPadding out to a fixed column of 45, appends a right-hand label and value, and writes
' the line only if it is not blank. The local flags zzDate and zzDesigner, plus the combined city
' line in zzAddress2, carry state from slot to slot so the date, designer and city line each
' appear at most once. Errors in any method are rethrown or logged depending on the global
' ShowErrors setting. BuildSeparator repeats the BuildPadding count rule with a different
' string-table entry.
Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser_Collection

        Inherits CollectionBase
        ''' <summary>
        ''' Returns a new RichTextBox holding up to eight lines. The left column falls through
        ''' CompanyAddress1, 2 and 3, then the city/state/zip line, then the date, then the
        ''' designer, as each earlier source runs out. The right column shows client, project
        ''' number, location, a description label and the first 45 description characters. Units is
        ''' not read in this body. If an exception is logged instead of rethrown, the box is
        ''' returned with whatever lines were written before the failure.
        ''' </summary>
        Public Function RTB_Proj_Comp_Info(ByVal CompanyInfo As IxmeTo.Module_GeneralInfo.clsCompanyInfo, ByVal ProjectInfo As IxmeTo.Module_GeneralInfo.clsProjectInfo, ByVal Units As String) As System.Windows.Forms.RichTextBox
            Dim zzRTB As New System.Windows.Forms.RichTextBox
            Try
                ' zzDate and zzDesigner record whether the date or designer line has already been
                ' placed, so later slots skip to the next fallback instead of repeating it.
                ' zzSpace is the column where right-hand text starts.
                Dim zzDesigner As Boolean = False
                Dim zzDate As Boolean = False
                Dim zzSpace As Integer = 45
                Dim zzAddress As String = ""
                Dim zzDesc As String = ""
                ' zzAddress2 accumulates the joined city/state/zip text once built. zzAddress2Hold
                ' keeps a copy while zzAddress2 is briefly cleared, so a later slot can fall
                ' through to date or designer without rebuilding the city line.
                Dim zzAddress2 As String = ""
                Dim zzAddress2Hold As String = ""
                Dim zzLine As String
                Dim zzCo_Name As String
                Dim zzCo_Name2 As String
                ' A missing CompanyInfo is replaced by a clone of a fresh instance, so every
                ' CompanyInfo property read below has an object to read from. ProjectInfo gets no
                ' such substitute.
                If CompanyInfo Is Nothing Then
                    Dim zzclsCompanyInfo As New IxmeTo.Module_GeneralInfo.clsCompanyInfo
                    CompanyInfo = zzclsCompanyInfo.Clone()
                End If

                'Write Co and client
                'Write Project info
                zzLine = ""
                ' First slot is a heading line: a label for the company column and, if a client
                ' exists, a label for the client column padded to column 45.
                zzCo_Name = ""
                zzCo_Name2 = ""
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyName.Trim) Then
                    zzCo_Name = Resources2.StringTable.GetString(110720)
                End If
                If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then
                    zzCo_Name2 = Resources2.StringTable.GetString(110774)
                End If
                'Add the 2nd to the first which serves as our baseline line of characters
                If Not String.IsNullOrEmpty(zzCo_Name2.Trim) Then
                    ' With both labels present, the client label starts at column 45 because
                    ' BuildPadding fills the gap after the company label.
                    zzLine = zzCo_Name & BuildPadding(zzCo_Name.Length, zzSpace) & zzCo_Name2
                Else
                    zzLine = zzCo_Name
                End If

                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    ' Only this heading line passes an explicit colour and font style; the
                    ' remaining lines use the shorter overload.
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496), Color.Blue, FontStyle.Regular)
                End If

                If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then
                    ' Second slot: company name on the left, then the client name behind its label
                    ' at the padded column. Without a client, the line is just the company name.
                    zzLine = CompanyInfo.CompanyName & BuildPadding(CompanyInfo.CompanyName.Length, zzSpace) & Resources2.StringTable.GetString(110830) & ProjectInfo.ClientName
                Else
                    zzLine = CompanyInfo.CompanyName
                End If

                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If

                ' Third slot's left value: the first non-blank of Address1, Address2 and Address3.
                ' If all three are blank, it falls back to the city line, then to the date.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) Then
                    zzAddress = CompanyInfo.CompanyAddress1
                Else
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then
                        zzAddress = CompanyInfo.CompanyAddress2
                    Else
                        If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                            zzAddress = CompanyInfo.CompanyAddress3
                        Else

                            ' Each part that is not Nothing is appended to zzAddress2, with entry
                            ' 99436 placed between parts after the first. For example, city and
                            ' zip set with state Nothing give city, separator, zip. An empty city
                            ' still counts as present, but the Trim check means the next part
                            ' replaces it rather than being joined to it.
                            If CompanyInfo.CompanyCity IsNot Nothing Then
                                If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                    zzAddress2 = CompanyInfo.CompanyCity
                                Else
                                    zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                                End If
                            End If
                            If CompanyInfo.CompanyState IsNot Nothing Then
                                If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                    zzAddress2 = CompanyInfo.CompanyState
                                Else
                                    zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                                End If
                            End If
                            If CompanyInfo.CompanyZip IsNot Nothing Then
                                If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                    zzAddress2 = CompanyInfo.CompanyZip
                                Else
                                    zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                                End If
                            End If

                            If Not String.IsNullOrEmpty(zzAddress2.Trim) Then
                                zzAddress = zzAddress2
                            Else
                                ' When no city line exists, the current date formatted by entry
                                ' 110872 takes the slot, and zzDate stops it being placed again.
                                ' On this first use zzDate is always False, so the designer branch
                                ' here is not reached.
                                If Not zzDate Then
                                    zzAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                                    zzDate = True
                                Else
                                    If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                        If Not zzDesigner Then
                                            zzAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                            zzDesigner = True
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If

                If Not String.IsNullOrEmpty(ProjectInfo.ProjectNumber.Trim) Then
                    ' Right-hand side of this slot is the labelled project number. Without one,
                    ' only the left value is written.
                    zzLine = zzAddress & BuildPadding(zzAddress.Length, zzSpace) & Resources2.StringTable.GetString(110924) & ProjectInfo.ProjectNumber
                Else
                    zzLine = zzAddress
                End If
                ' zzAddress is reset after every slot so a slot whose fallbacks all fail
                ' contributes an empty left value rather than the previous line's text.
                zzAddress = ""
                zzDesc = ""
                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If

                ' Fourth slot's left value starts from Address2, because Address1 can only have
                ' been used by the previous slot.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then
                    zzAddress = CompanyInfo.CompanyAddress2
                Else
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                        zzAddress = CompanyInfo.CompanyAddress3
                    Else
                        ' An empty zzAddress2 means the city line has not been shown yet, so it is
                        ' built now. A non-empty one was already printed by the previous slot.
                        If String.IsNullOrEmpty(zzAddress2) Then
                            If CompanyInfo.CompanyCity IsNot Nothing Then
                                If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                    zzAddress2 = CompanyInfo.CompanyCity
                                Else
                                    zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                                End If
                            End If
                            If CompanyInfo.CompanyState IsNot Nothing Then
                                If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                    zzAddress2 = CompanyInfo.CompanyState
                                Else
                                    zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                                End If
                            End If
                            If CompanyInfo.CompanyZip IsNot Nothing Then
                                If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                    zzAddress2 = CompanyInfo.CompanyZip
                                Else
                                    zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                                End If
                            End If
                        Else
                            ' The already-printed city line is parked in zzAddress2Hold and
                            ' zzAddress2 is emptied, so the check below falls through to date or
                            ' designer instead of printing the city line twice.
                            zzAddress2Hold = zzAddress2
                            zzAddress2 = ""
                        End If


                        If Not String.IsNullOrEmpty(zzAddress2.Trim) Then
                            zzAddress = zzAddress2
                        Else
                            If Not zzDate Then
                                zzAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                                zzDate = True
                            Else
                                If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                    If Not zzDesigner Then
                                        zzAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                        zzDesigner = True
                                    End If
                                End If
                            End If
                        End If
                        ' The parked city line is restored so later conditions, such as the one
                        ' guarding the last slot, still see it as present.
                        If Not String.IsNullOrEmpty(zzAddress2Hold.Trim) Then
                            zzAddress2 = zzAddress2Hold
                        End If

                    End If
                End If
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectLocation.Trim) Then
                    ' Right-hand side is the labelled project location.
                    zzLine = zzAddress & BuildPadding(zzAddress.Length, zzSpace) & Resources2.StringTable.GetString(99276) & ProjectInfo.ProjectLocation
                Else
                    zzLine = zzAddress
                End If
                zzAddress = ""
                zzDesc = ""
                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If

                'If the RichTextBox is too long for the requisite area.
                Dim zzDesclength As Integer = ProjectInfo.ProjectDescription.Length
                ' Fifth slot's left value tries Address3 first and otherwise repeats the city-line
                ' / hold / date-or-designer fallback used in the slot above.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then
                    zzAddress = CompanyInfo.CompanyAddress3
                Else
                    If String.IsNullOrEmpty(zzAddress2) Then
                        If CompanyInfo.CompanyCity IsNot Nothing Then
                            If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                zzAddress2 = CompanyInfo.CompanyCity
                            Else
                                zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                            End If
                        End If
                        If CompanyInfo.CompanyState IsNot Nothing Then
                            If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                zzAddress2 = CompanyInfo.CompanyState
                            Else
                                zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                            End If
                        End If
                        If CompanyInfo.CompanyZip IsNot Nothing Then
                            If String.IsNullOrEmpty(zzAddress2.Trim) Then
                                zzAddress2 = CompanyInfo.CompanyZip
                            Else
                                zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                            End If
                        End If
                    Else
                        zzAddress2Hold = zzAddress2
                        zzAddress2 = ""
                    End If


                    If Not String.IsNullOrEmpty(zzAddress2.Trim) Then
                        zzAddress = zzAddress2
                    Else
                        If Not zzDate Then
                            zzAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                            zzDate = True
                        Else
                            If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                                If Not zzDesigner Then
                                    zzAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                    zzDesigner = True
                                End If
                            End If
                        End If
                    End If
                    If Not String.IsNullOrEmpty(zzAddress2Hold.Trim) Then
                        zzAddress2 = zzAddress2Hold 'now set address2 back to original
                    End If
                End If
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectDescription.Trim) Then
                    ' When a description exists, the right-hand side here is only the label from
                    ' entry 110956; the description text itself goes on the next line.
                    zzLine = zzAddress & BuildPadding(zzAddress.Length, zzSpace) & Resources2.StringTable.GetString(110956)
                Else
                    zzLine = zzAddress
                End If
                zzAddress = ""
                zzDesc = ""
                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If


                ' Sixth slot always reaches the city-line logic. The city line is built if it is
                ' still unbuilt. If it was already shown, it is held so the slot falls through to
                ' date or designer.
                If String.IsNullOrEmpty(zzAddress2) Then
                    If CompanyInfo.CompanyCity IsNot Nothing Then
                        If String.IsNullOrEmpty(zzAddress2.Trim) Then
                            zzAddress2 = CompanyInfo.CompanyCity
                        Else
                            zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyCity
                        End If
                    End If
                    If CompanyInfo.CompanyState IsNot Nothing Then
                        If String.IsNullOrEmpty(zzAddress2.Trim) Then
                            zzAddress2 = CompanyInfo.CompanyState
                        Else
                            zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyState
                        End If
                    End If
                    If CompanyInfo.CompanyZip IsNot Nothing Then
                        If String.IsNullOrEmpty(zzAddress2.Trim) Then
                            zzAddress2 = CompanyInfo.CompanyZip
                        Else
                            zzAddress2 = zzAddress2 & Resources2.StringTable.GetString(99436) & CompanyInfo.CompanyZip
                        End If
                    End If
                Else
                    zzAddress2Hold = zzAddress2
                    zzAddress2 = ""
                End If


                If Not String.IsNullOrEmpty(zzAddress2.Trim) Then
                    zzAddress = zzAddress2
                Else
                    ' By this point the date may have been used by an earlier slot. In that case
                    ' the designer is shown if present and not yet placed; otherwise zzAddress
                    ' stays empty.
                    If Not zzDate Then
                        zzAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                        zzDate = True
                    Else
                        If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                            If Not zzDesigner Then
                                zzAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                                zzDesigner = True
                            End If
                        End If
                    End If
                End If
                ' The description is cut to at most 45 characters. A 60-character description
                ' gives its first 45; a 20-character one is used whole, since Substring(0, 20)
                ' spans it exactly.
                If zzDesclength >= 45 Then
                    zzDesc = ProjectInfo.ProjectDescription.Substring(0, 45)
                Else
                    zzDesc = ProjectInfo.ProjectDescription.Substring(0, zzDesclength)
                End If
                If Not String.IsNullOrEmpty(zzAddress2Hold.Trim) Then
                    zzAddress2 = zzAddress2Hold 'now set address2 back to original
                End If
                'This will be address ln 2
                If Not String.IsNullOrEmpty(zzDesc.Trim) Then
                    ' Left value and the truncated description share this line, with the
                    ' description starting at column 45.
                    zzLine = zzAddress & BuildPadding(zzAddress.Length, zzSpace) & zzDesc
                Else
                    zzLine = zzAddress
                End If
                zzAddress = ""
                zzDesc = ""
                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If

                ' Seventh slot ensures the date appears: it is placed here if no earlier slot used
                ' it. Otherwise this slot takes the designer if that has not been placed.
                If Not zzDate Then
                    zzAddress = Resources2.StringTable.GetString(110856) & DateTime.Now.ToString(Resources2.StringTable.GetString(110872))
                    zzDate = True
                Else
                    If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                        If Not zzDesigner Then
                            zzAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                            zzDesigner = True
                        End If
                    End If
                End If
                If Not String.IsNullOrEmpty(zzDesc.Trim) Then
                    zzLine = zzAddress & BuildPadding(zzAddress.Length, zzSpace) & zzDesc
                Else
                    zzLine = zzAddress
                End If
                zzAddress = ""
                zzDesc = ""
                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If

                ' Eighth slot adds the designer only in the crowded case. All three address lines
                ' and the city line must be filled and the designer still unplaced, which means
                ' every earlier left-hand slot was taken by address or date text.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) AndAlso Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) AndAlso Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) AndAlso Not String.IsNullOrEmpty(zzAddress2.Trim) AndAlso Not zzDesigner AndAlso Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                    If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                        If Not zzDesigner Then
                            zzAddress = Resources2.StringTable.GetString(110900) & ProjectInfo.Designer
                            zzDesigner = True
                        End If
                    End If
                End If
                If Not String.IsNullOrEmpty(zzDesc.Trim) Then
                    zzLine = zzAddress & BuildPadding(zzAddress.Length, zzSpace) & zzDesc
                Else
                    zzLine = zzAddress
                End If
                zzAddress = ""
                zzDesc = ""
                If Not String.IsNullOrEmpty(zzLine.Trim) Then
                    MecaLibrary.MecaRTB.RTB_Norm_Line(zzRTB, 0, zzLine, Resources2.StringTable.GetString(96496))
                End If


            Catch ex As Exception
                ' With ShowErrors off, the exception propagates to the caller. With it on, the
                ' message is logged to the export folder, autosave is turned off, and the partly
                ' filled box is still returned.
                If Not AppState.GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                End If

            End Try

            Return zzRTB
        End Function
        ''' <summary>
        ''' Returns a run of entry 2250 copies used to push right-hand text to column alphlength.
        ''' The loop runs from 0 to alphlength - iDiffer inclusive, so a 10-character left value
        ''' with alphlength 45 yields 36 copies. A left value longer than alphlength still gets one
        ''' copy, so the two columns never touch. If the logged-error path is taken, the function
        ''' ends without a Return and yields Nothing.
        ''' </summary>
        Private Function BuildPadding(ByVal iDiffer As Integer, ByVal alphlength As Integer) As String
            Try
                Dim MyStr As String = ""
                If (alphlength - iDiffer) < 0 Then
                    MyStr = MyStr & Resources2.StringTable.GetString(2250)
                Else
                    For i As Integer = 0 To (alphlength - iDiffer)
                        MyStr = MyStr & Resources2.StringTable.GetString(2250)
                    Next
                End If
                Return MyStr
            Catch ex As Exception
                If Not AppState.GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                End If
            End Try
        End Function
        ''' <summary>
        ''' Same count rule as BuildPadding: alphlength - iDiffer + 1 copies, or one copy when the
        ''' difference is negative. The repeated piece is entry 22882, giving a run sized to fill
        ''' the space after a value of length iDiffer.
        ''' </summary>
        Private Function BuildSeparator(ByVal iDiffer As Integer, ByVal alphlength As Integer) As String
            Try
                Dim MyStr As String = ""
                If (alphlength - iDiffer) < 0 Then
                    MyStr = MyStr & Resources2.StringTable.GetString(22882)
                Else
                    For i As Integer = 0 To (alphlength - iDiffer)
                        MyStr = MyStr & Resources2.StringTable.GetString(22882)
                    Next
                End If
                Return MyStr
            Catch ex As Exception
                If Not AppState.GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogging.ErrorLogger.WriteLog(ex.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                    AppState.GlobalState.IsAutoSave = False
                End If
            End Try
        End Function
    End Class
End Module
End Namespace
