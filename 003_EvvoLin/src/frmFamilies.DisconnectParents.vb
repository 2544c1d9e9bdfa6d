Imports System
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Windows.Forms
Imports WFTools
Imports Telerik.WinControls
Imports System.Data
Imports System.Data.OleDb
Imports GlacialComponents
Imports Telerik.WinControls.UI

Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

#Region " Drag & Drop "

    ''' <summary>
    ''' Makes the dropped person the focus. Val turns the dropped text into a number, and text
    ''' that does not start with a number gives 0. Parents1 then fills the ancestor boxes for
    ''' that Tag.
    ''' </summary>
    Private Sub txtIndividual_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtIndividual.DragDrop

        'pick up the dropped Individual
        Me.txtIndividual.Tag = Val(e.Data.GetData(DataFormats.Text.Trim))

        'get Parents
        Parents1(Me.txtIndividual.Tag, "")

    End Sub

    ''' <summary>
    ''' Dropping onto the person list unlinks the relative named by stObjectName. The call runs
    ''' the same handler as that relative's button, so both paths behave the same. DragEventArgs
    ''' is passed where EventArgs is expected because it derives from it.
    ''' </summary>
    Private Sub lstIndividual_DragDrop(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.DragEventArgs) Handles lstIndividual.DragDrop

        ' With no focus person, nothing is shown to unlink, so the drop is ignored.
        If Me.txtIndividual.Text.Trim <> "" Then
            'check if you want to lists to display other persons on Family View
            If boOnFamilyView = True Then Exit Sub

            'check which lst is calling
            If stObjectName = "txtF" And txtF.Text <> "" Then
                Call btnDisF_Click(sender, e)
            ElseIf stObjectName = "txtM" And txtM.Text <> "" Then
                Call btnDisM_Click(sender, e)
            ElseIf stObjectName = "txtFF" And txtFF.Text <> "" Then
                Call btnDisFF_Click(sender, e)
            ElseIf stObjectName = "txtFM" And txtFM.Text <> "" Then
                Call btnDisFM_Click(sender, e)
            ElseIf stObjectName = "txtMF" And txtMF.Text <> "" Then
                Call btnDisMF_Click(sender, e)
            ElseIf stObjectName = "txtMM" And txtMM.Text <> "" Then
                Call btnDisMM_Click(sender, e)
            ElseIf stObjectName = "lstPartner" And lstPartner.SelectedItems.Count <> 0 Then
                Call btnDisPartner_Click(sender, e)
            ElseIf stObjectName = "lstChildren" And lstChildren.SelectedItems.Count <> 0 Then
                Call btnDisChildren_Click(sender, e)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Unlinks the father. The fourth argument is True only when txtM.Tag is 0: with no mother
    ''' in the tree, the father hangs directly off txtIndividual. Otherwise the mother box is
    ''' passed as the second argument.
    ''' </summary>
    Private Sub btnDisF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisF.Click

        ' A Tag of 0 is treated as an empty slot throughout these handlers.
        If txtM.Tag = 0 Then
            ' True when exactly one paternal grandparent is known. That grandparent's Tag is
            ' passed so the line can be reconnected through it. Example: txtFF.Tag = 0 and
            ' txtFM.Tag = 57 leads to Disconnect(txtF, txtIndividual, 57, True). With both or
            ' neither grandparent known, 0 is passed.
            If (txtFF.Tag = 0 And txtFM.Tag <> 0) Or (txtFF.Tag <> 0 And txtFM.Tag = 0) Then
                'check to which line you are trying to connect
                If txtFF.Tag = 0 And txtFM.Tag <> 0 Then
                    'change F
                    Call Disconnect(txtF, txtIndividual, txtFM.Tag, True)
                End If
                ' This test and the one before it can never both be true, so at most one
                ' Disconnect runs per click.
                If txtFF.Tag <> 0 And txtFM.Tag = 0 Then
                    'change F
                    Call Disconnect(txtF, txtIndividual, txtFF.Tag, True)
                End If
            Else
                'remove F
                Call Disconnect(txtF, txtIndividual, 0, True)
            End If
        Else
            ' Same selection as above, but txtM is passed in place of txtIndividual because
            ' the mother is still in the tree.
            If (txtFF.Tag = 0 And txtFM.Tag <> 0) Or (txtFF.Tag <> 0 And txtFM.Tag = 0) Then
                'change F
                'check to which line you are trying to connect
                If txtFF.Tag = 0 And txtFM.Tag <> 0 Then
                    'change F
                    Call Disconnect(txtF, txtM, txtFM.Tag, False)
                End If
                If txtFF.Tag <> 0 And txtFM.Tag = 0 Then
                    'change F
                    Call Disconnect(txtF, txtM, txtFF.Tag, False)
                End If
            Else
                'remove F
                Call Disconnect(txtF, txtM, 0, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirror of btnDisF_Click with the roles swapped: txtF is the partner box, and txtMF and
    ''' txtMM are the grandparents whose single known one is passed.
    ''' </summary>
    Private Sub btnDisM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisM.Click

        If txtF.Tag = 0 Then
            If (txtMF.Tag = 0 And txtMM.Tag <> 0) Or (txtMF.Tag <> 0 And txtMM.Tag = 0) Then
                'check to which line you are trying to connect
                If txtMF.Tag = 0 And txtMM.Tag <> 0 Then
                    'change M
                    Call Disconnect(txtM, txtIndividual, txtMM.Tag, True)
                End If
                If txtMF.Tag <> 0 And txtMM.Tag = 0 Then
                    'change M
                    Call Disconnect(txtM, txtIndividual, txtMF.Tag, True)
                End If
            Else
                'remove M
                Call Disconnect(txtM, txtIndividual, 0, True)
            End If
        Else
            If (txtMF.Tag = 0 And txtMM.Tag <> 0) Or (txtMF.Tag <> 0 And txtMM.Tag = 0) Then
                'change M
                'check to which line you are trying to connect
                If txtMF.Tag = 0 And txtMM.Tag <> 0 Then
                    'change M
                    Call Disconnect(txtM, txtF, txtMM.Tag, False)
                End If
                If txtMF.Tag <> 0 And txtMM.Tag = 0 Then
                    'change M
                    Call Disconnect(txtM, txtF, txtMF.Tag, False)
                End If
            Else
                'remove M
                Call Disconnect(txtM, txtF, 0, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern one generation up. txtFM is the partner that decides between attaching to
    ''' txtF (True) or to txtFM (False). txtFFF and txtFFM supply the Tag to reconnect.
    ''' </summary>
    Private Sub btnDisFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisFF.Click

        If txtFM.Tag = 0 Then
            If (txtFFF.Tag = 0 And txtFFM.Tag <> 0) Or (txtFFF.Tag <> 0 And txtFFM.Tag = 0) Then
                'check to which line you are trying to connect
                If txtFFF.Tag = 0 And txtFFM.Tag <> 0 Then
                    'change FF
                    Call Disconnect(txtFF, txtF, txtFFM.Tag, True)
                End If
                If txtFFF.Tag <> 0 And txtFFM.Tag = 0 Then
                    'change FF
                    Call Disconnect(txtFF, txtF, txtFFF.Tag, True)
                End If
            Else
                'remove FF
                Call Disconnect(txtFF, txtF, 0, True)
            End If
        Else
            If (txtFFF.Tag = 0 And txtFFM.Tag <> 0) Or (txtFFF.Tag <> 0 And txtFFM.Tag = 0) Then
                'change FF
                'check to which line you are trying to connect
                If txtFFF.Tag = 0 And txtFFM.Tag <> 0 Then
                    'change FF
                    Call Disconnect(txtFF, txtFM, txtFFM.Tag, False)
                End If
                If txtFFF.Tag <> 0 And txtFFM.Tag = 0 Then
                    'change FF
                    Call Disconnect(txtFF, txtFM, txtFFF.Tag, False)
                End If
            Else
                'remove FF
                Call Disconnect(txtFF, txtFM, 0, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the paternal grandmother. txtFF is the partner box, and txtFMF and
    ''' txtFMM supply the Tag to reconnect.
    ''' </summary>
    Private Sub btnDisFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisFM.Click

        If txtFF.Tag = 0 Then
            If (txtFMF.Tag = 0 And txtFMM.Tag <> 0) Or (txtFMF.Tag <> 0 And txtFMM.Tag = 0) Then
                'check to which line you are trying to connect
                If txtFMF.Tag = 0 And txtFMM.Tag <> 0 Then
                    'change FM
                    Call Disconnect(txtFM, txtF, txtFMM.Tag, True)
                End If
                If txtFMF.Tag <> 0 And txtFMM.Tag = 0 Then
                    'change FM
                    Call Disconnect(txtFM, txtF, txtFMF.Tag, True)
                End If
            Else
                'remove FM
                Call Disconnect(txtFM, txtF, 0, True)
            End If
        Else
            If (txtFMF.Tag = 0 And txtFMM.Tag <> 0) Or (txtFMF.Tag <> 0 And txtFMM.Tag = 0) Then
                'change FM
                'check to which line you are trying to connect
                If txtFMF.Tag = 0 And txtFMM.Tag <> 0 Then
                    'change FM
                    Call Disconnect(txtFM, txtFF, txtFMM.Tag, False)
                End If
                If txtFMF.Tag <> 0 And txtFMM.Tag = 0 Then
                    'change FM
                    Call Disconnect(txtFM, txtFF, txtFMF.Tag, False)
                End If
            Else
                'remove FM
                Call Disconnect(txtFM, txtFF, 0, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the maternal grandfather. txtMM decides the partner case, and txtMFF
    ''' and txtMFM supply the Tag to reconnect.
    ''' </summary>
    Private Sub btnDisMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisMF.Click

        If txtMM.Tag = 0 Then
            If (txtMFF.Tag = 0 And txtMFM.Tag <> 0) Or (txtMFF.Tag <> 0 And txtMFM.Tag = 0) Then
                'check to which line you are trying to connect
                If txtMFF.Tag = 0 And txtMFM.Tag <> 0 Then
                    'change MF
                    Call Disconnect(txtMF, txtM, txtMFM.Tag, True)
                End If
                If txtMFF.Tag <> 0 And txtMFM.Tag = 0 Then
                    'change MF
                    Call Disconnect(txtMF, txtM, txtMFF.Tag, True)
                End If
            Else
                'remove MF
                Call Disconnect(txtMF, txtM, 0, True)
            End If
        Else
            If (txtMFF.Tag = 0 And txtMFM.Tag <> 0) Or (txtMFF.Tag <> 0 And txtMFM.Tag = 0) Then
                'change MF
                'check to which line you are trying to connect
                If txtMFF.Tag = 0 And txtMFM.Tag <> 0 Then
                    'change MF
                    Call Disconnect(txtMF, txtMM, txtMFM.Tag, False)
                End If
                If txtMFF.Tag <> 0 And txtMFM.Tag = 0 Then
                    'change MF
                    Call Disconnect(txtMF, txtMM, txtMFF.Tag, False)
                End If
            Else
                'remove MF
                Call Disconnect(txtMF, txtMM, 0, False)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same pattern for the maternal grandmother. txtMF decides the partner case, and txtMMF
    ''' and txtMMM supply the Tag to reconnect.
    ''' </summary>
    Private Sub btnDisMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisMM.Click

        If txtMF.Tag = 0 Then
            If (txtMMF.Tag = 0 And txtMMM.Tag <> 0) Or (txtMMF.Tag <> 0 And txtMMM.Tag = 0) Then
                'check to which line you are trying to connect
                If txtMMF.Tag = 0 And txtMMM.Tag <> 0 Then
                    'change MM
                    Call Disconnect(txtMM, txtM, txtMMM.Tag, True)
                End If
                If txtMMF.Tag <> 0 And txtMMM.Tag = 0 Then
                    'change MM
                    Call Disconnect(txtMM, txtM, txtMMF.Tag, True)
                End If
            Else
                'remove MM
                Call Disconnect(txtMM, txtM, 0, True)
            End If
        Else
            If (txtMMF.Tag = 0 And txtMMM.Tag <> 0) Or (txtMMF.Tag <> 0 And txtMMM.Tag = 0) Then
                'change MM
                'check to which line you are trying to connect
                If txtMMF.Tag = 0 And txtMMM.Tag <> 0 Then
                    'change MM
                    Call Disconnect(txtMM, txtMF, txtMMM.Tag, False)
                End If
                If txtMMF.Tag <> 0 And txtMMM.Tag = 0 Then
                    'change MM
                    Call Disconnect(txtMM, txtMF, txtMMF.Tag, False)
                End If
            Else
                'remove MM
                Call Disconnect(txtMM, txtMF, 0, False)
            End If
        End If

    End Sub

#End Region

End Class
