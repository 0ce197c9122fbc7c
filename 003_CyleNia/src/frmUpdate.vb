Public Class frmUpdate
    Dim launchprog As String
    ''' <summary>
    ''' WithEvents lets Handles clauses receive this WebClient's download events.
    ''' </summary>
    Dim WithEvents Download As New Net.WebClient
    Dim source As String
    Dim dest As String
    Dim root As String
    Dim launchargs As String
End Class
