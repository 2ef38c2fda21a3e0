' Turns a .NET Framework 4.5-or-later release number into a Portuguese label naming the lowest
' version that number guarantees.
Imports Microsoft.Win32
Module mdl_requisitos
    ' https://msdn.microsoft.com/en-us/library/hh925568%28v=vs.110%29.aspx
    Public Sub checa_requisitos()

    End Sub
    ''' <summary>
    ''' Thresholds run from highest to lowest, so the first match wins. For example, 394802 passes
    ''' 394254 but not 460798 and gives "4.6.1 or ou superior", while anything under 378389 gives
    ''' "insuficiente".
    ''' </summary>
    Public Function donetVersion(relesaseKey)
        If relesaseKey >= 461808 Then
            Return "4.7.2 ou superior"
        ElseIf relesaseKey >= 461308 Then
            Return "4.7.1 ou superior"
        ElseIf relesaseKey >= 460798 Then
            Return "4.7 or ou superior"
        ElseIf relesaseKey >= 394254 Then
            Return "4.6.1 or ou superior"
        ElseIf relesaseKey >= 393295 Then
            Return "4.6 ou superior"
        ElseIf relesaseKey >= 393273 Then
            Return "4.6 RC ou superior"
        ElseIf relesaseKey >= 379893 Then
            Return "4.5.2 ou superior"
        ElseIf relesaseKey >= 378675 Then
            Return "4.5.1 ou superior"
        ElseIf relesaseKey >= 378389 Then
            Return "4.5 ou superior"
        Else
            Return "insuficiente"
        End If
    End Function

End Module
