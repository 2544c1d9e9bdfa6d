' Fills a fixed tree of ancestor text boxes, three generations deep, starting from the person held
' in the Tag of txtMM, txtMF or txtFM. Each level calls GetParent on the Tag of the box filled one
' level up and sends each returned row to GetParentsName with a target box. A row whose
' Description equals Tags.HUSB goes to the box whose name ends in F, and any other row goes to the
' box ending in M. The datasets and loop counters are declared outside these methods and are
' shared by all three, so each method resets them before it starts.
Imports EvvoLin.GlobalSettings

Partial Public Class frmFamilies
    Inherits Form

#Region " FORM LOAD AND RELATED PROCEDURES "

    ''' <summary>
    ''' Walks up from txtMM.Tag and can fill at most 14 boxes: 2 at the first level, 4 at the second
    ''' and 8 at the third. For example, a first lookup that returns one HUSB row and one other row
    ''' fills txtMMF and txtMMM, then queries each of those boxes in turn for the next level.
    ''' </summary>
    Private Sub ParentsMM()

        ' These placeholders give the Finally block a DataSet to dispose even if the first
        ' GetParent call throws before any result is assigned.
        dsParents3 = New DataSet()
        dsParents4 = New DataSet()
        dsParents5 = New DataSet()

        Try
            ' The wait cursor stays up for all the nested database calls and is restored only in
            ' Finally, so it comes back even after an error.
            Me.Cursor = Cursors.WaitCursor

            ' The whole walk hangs on this Tag. The two True arguments are passed the same way at
            ' every level of all three methods.
            dsParents3 = businessDB.tblSpouseToFamilyLink.GetParent(txtMM.Tag, True, True)

            ' With no rows the bound is -1 and the loop body never runs, so this branch of the
            ' tree stays as it was.
            For iParents3 = 0 To dsParents3.Tables(0).Rows.Count - 1
                ' This test only separates HUSB from everything else. A row with any other
                ' Description, or a second HUSB row, still writes to a box, and a later row
                ' overwrites an earlier one in the same box.
                If dsParents3.Tables(0).Rows(iParents3)("Description") = Tags.HUSB.ToString Then
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3)("Name"), dsParents3.Tables(0).Rows(iParents3)("ParentID"), txtMMF)

                    ' This reads txtMMF.Tag only after GetParentsName has been given that box. The
                    ' next generation therefore depends on what that call leaves in the Tag, and
                    ' moving this line above the call would query the wrong person.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtMMF.Tag, True, True)
                    ' dsParents4 is replaced on each pass of the outer loop. Only the last result
                    ' is still referenced when Finally runs.
                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1
                        If dsParents4.Tables(0).Rows(iParents4)("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMMFF)

                            ' Third and last level. Its results go straight into boxes, and
                            ' nothing here queries the parents of these boxes.
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMMFF.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMFFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMFFM)
                                End If
                            Next
                        Else
                            ' This non-HUSB branch at the second level mirrors the HUSB branch
                            ' above. It differs only in the source box and the two target boxes.
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMMFM)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMMFM.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMFMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMFMM)
                                End If
                            Next
                        End If
                    Next
                Else
                    ' This half of the tree is built from txtMMM, and its subtree runs the same
                    ' three steps: lookup, fill, recurse one level.
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3)("Name"), dsParents3.Tables(0).Rows(iParents3)("ParentID"), txtMMM)

                    ' This lookup depends on GetParentsName having just been given txtMMM, in the
                    ' same way as the lookup built from txtMMF.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtMMM.Tag, True, True)
                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1
                        If dsParents4.Tables(0).Rows(iParents4)("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMMMF)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMMMF.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMMFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMMFM)
                                End If
                            Next
                        Else
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMMMM)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMMMM.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMMMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMMMMM)
                                End If
                            Next
                        End If
                    Next

                End If
            Next

        Catch ex As Exception
            ' Any failure at any depth is logged and ends the whole walk. Boxes filled before the
            ' failure keep their values, and the remaining boxes are not touched.
            ErrorLog.Log(ex)
        Finally
            ' Only the DataSet each shared field refers to at this point is disposed, in reverse
            ' order of creation.
            dsParents5.Dispose()
            dsParents4.Dispose()
            dsParents3.Dispose()
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Same three-level walk as ParentsMM, but rooted at txtMF and writing only to boxes whose
    ''' names begin with txtMF. The two methods' results therefore never land in the same box,
    ''' although they share the dataset and counter fields.
    ''' </summary>
    Private Sub ParentsMF()

        ' Resetting the shared fields here keeps this method from disposing or reading a DataSet
        ' left over from an earlier call of a sibling method.
        dsParents3 = New DataSet()
        dsParents4 = New DataSet()
        dsParents5 = New DataSet()

        Try
            Me.Cursor = Cursors.WaitCursor

            ' If txtMF.Tag has not been set, the argument is whatever the Tag holds at this point.
            ' No check is made before the query.
            dsParents3 = businessDB.tblSpouseToFamilyLink.GetParent(txtMF.Tag, True, True)

            ' iParents3 is shared state, not a local, so it keeps its last value after this method
            ' returns.
            For iParents3 = 0 To dsParents3.Tables(0).Rows.Count - 1
                If dsParents3.Tables(0).Rows(iParents3)("Description") = Tags.HUSB.ToString Then
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3)("Name"), dsParents3.Tables(0).Rows(iParents3)("ParentID"), txtMFF)

                    ' The second level is rooted at the box just filled for the HUSB row, so the
                    ' order of fill then lookup matters here as well.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtMFF.Tag, True, True)
                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1
                        If dsParents4.Tables(0).Rows(iParents4)("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMFFF)

                            ' If the earlier branch produced more than one HUSB row, this query
                            ' runs once per row, and each run overwrites txtMFFF and txtMFFM.
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMFFF.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFFFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFFFM)
                                End If
                            Next
                        Else
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMFFM)

                            ' The second-level non-HUSB box is the source for its own pair of
                            ' third-level boxes.
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMFFM.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFFMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFFMM)
                                End If
                            Next
                        End If
                    Next
                Else
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3)("Name"), dsParents3.Tables(0).Rows(iParents3)("ParentID"), txtMFM)

                    ' The non-HUSB half of the first level restarts the same two-level descent
                    ' from txtMFM.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtMFM.Tag, True, True)
                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1
                        If dsParents4.Tables(0).Rows(iParents4)("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMFMF)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMFMF.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFMFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFMFM)
                                End If
                            Next
                        Else
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtMFMM)

                            ' The last lookup of this method. Its rows fill txtMFMMF or txtMFMMM
                            ' and go no further.
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtMFMM.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFMMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtMFMMM)
                                End If
                            Next
                        End If
                    Next

                End If
            Next

        Catch ex As Exception
            ' Logging is the only handling. The caller sees no exception and cannot tell a partial
            ' fill from a complete one.
            ErrorLog.Log(ex)
        Finally
            dsParents5.Dispose()
            dsParents4.Dispose()
            dsParents3.Dispose()
            ' The cursor is restored last, after all three disposals have run.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Third copy of the walk, rooted at txtFM and writing only to boxes whose names begin with
    ''' txtFM. A change to the matching rule or the depth has to be made in all three methods to
    ''' keep them consistent.
    ''' </summary>
    Private Sub ParentsFM()

        ' The same reset of the shared dataset fields as in the other two methods, for the same
        ' disposal reason.
        dsParents3 = New DataSet()
        dsParents4 = New DataSet()
        dsParents5 = New DataSet()

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The root lookup for this subtree. A failure here ends the method before any box is
            ' written.
            dsParents3 = businessDB.tblSpouseToFamilyLink.GetParent(txtFM.Tag, True, True)

            For iParents3 = 0 To dsParents3.Tables(0).Rows.Count - 1
                ' Tags.HUSB.ToString is evaluated again for every row. It is compared against the
                ' row's Description value as returned by GetParent.
                If dsParents3.Tables(0).Rows(iParents3)("Description") = Tags.HUSB.ToString Then
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3)("Name"), dsParents3.Tables(0).Rows(iParents3)("ParentID"), txtFMF)

                    ' This query takes txtFMF.Tag as its argument, relying on the GetParentsName
                    ' call just above.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtFMF.Tag, True, True)
                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1
                        If dsParents4.Tables(0).Rows(iParents4)("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtFMFF)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFMFF.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMFFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMFFM)
                                End If
                            Next
                        Else
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtFMFM)

                            ' The second-level non-HUSB box is the source here, and its two
                            ' results go to txtFMFMF and txtFMFMM.
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFMFM.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMFMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMFMM)
                                End If
                            Next
                        End If
                    Next
                Else
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3)("Name"), dsParents3.Tables(0).Rows(iParents3)("ParentID"), txtFMM)

                    ' The non-HUSB half of this method's tree starts from txtFMM.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtFMM.Tag, True, True)
                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1
                        If dsParents4.Tables(0).Rows(iParents4)("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtFMMF)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFMMF.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMMFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMMFM)
                                End If
                            Next
                        Else
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4)("Name"), dsParents4.Tables(0).Rows(iParents4)("ParentID"), txtFMMM)

                            ' The last nested lookup in this method, filling the final pair of
                            ' boxes, txtFMMMF and txtFMMMM.
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFMMM.Tag, True, True)
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5)("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMMMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5)("Name"), dsParents5.Tables(0).Rows(iParents5)("ParentID"), txtFMMMM)
                                End If
                            Next
                        End If
                    Next

                End If
            Next

        Catch ex As Exception
            ' An error here is logged in the same way as in ParentsMM and ParentsMF, and the rest
            ' of this subtree is skipped.
            ErrorLog.Log(ex)
        Finally
            ' Datasets returned by earlier loop passes were replaced without being disposed. Only
            ' these final references are released here.
            dsParents5.Dispose()
            dsParents4.Dispose()
            dsParents3.Dispose()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region
End Class
