''' <summary>
''' The Prev forms' section intro: frmTestNeat1's job, but Start opens frmTestPrev2 for a speaking
''' section and frmTestPrev3 otherwise, as frmTestPrevRe does.
''' </summary>
Public Class frmTestPrev1
    Inherits frmTestNeat1

    Protected Overrides Sub ShowSection()
        If LCase(pSectionKind) = "speaking" Then
            frmTestPrev2.Show()
        Else
            frmTestPrev3.Show()
        End If
    End Sub
End Class
