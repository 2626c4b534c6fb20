' Form-level handlers for the sizing window that lock its editing controls, save on close and
' recalculate on Enter. The Enabled state of btnRecalc is the shared flag: closing saves only
' while it is enabled, and Enter recalculates only while it is enabled.
Imports System.Math
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

    Property ProposalID() As Integer
        Get
            Return mintProposalID
        End Get
        Set(ByVal Value As Integer)
            mintProposalID = Value
        End Set
    End Property

    ''' <summary>
    ''' Because btnRecalc is disabled here, a read-only form also skips the save on close and
    ''' ignores Enter.
    ''' </summary>
    Sub MakeReadOnly()
        btnRecalc.Enabled = False
        CToolStripMenuItem.Enabled = False
        CopyToolStripMenuItem1.Enabled = False
        DeleteToolStripMenuItem1.Enabled = False
        ExportToolStripMenuItem.Enabled = False
        ImportToolStripMenuItem.Enabled = False
    End Sub
    'Close Sizing
    Private Sub frmSizing_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'is save button enabled, i.e. are there changes
        If btnRecalc.Enabled = True Then
            SaveSizing()
        End If

    End Sub

    Private Sub frmSizing_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' ChrW(13) is the Enter key; in the notes box and the two atmospheric-pressure boxes Enter
        ' stays with the control.
        If e.KeyChar = ChrW(13) Then
            If txtNotes.Focused = True Then
                Exit Sub
            ElseIf txtAtmPressure.Focused = True Then
                Exit Sub
            ElseIf txtAtmPressure2c.Focused = True Then
                Exit Sub
            Else
                If btnRecalc.Enabled = True Then
                    ' The handler is called directly with Nothing arguments, so it must not rely
                    ' on sender or e.
                    btnRecalc_Click(Nothing, Nothing)
                End If
            End If
        End If

    End Sub

End Class
