' Rounds a value according to the RoundedValue setting read from Mytable328.
Partial Module common

    ''' <summary>
    ''' Mode 1 uses Math.Round's default half-to-even rule, so 2.5 gives 2 and 3.5 gives 4, while
    ''' mode 2 turns 2.1 into 3.
    ''' </summary>
    Function RoundedValueFromParaMeter(ByVal RountedValue As Double) As Double
        ' A setting other than 0, 1 or 2 matches no branch, so the function returns 0.
        If Mytable328!RoundedValue = 0 Then
            'without round ✅
            RoundedValueFromParaMeter = RountedValue
        ElseIf Mytable328!RoundedValue = 1 Then
            'with round ✅
            RoundedValueFromParaMeter = System.Math.Round((RountedValue))
        ElseIf Mytable328!RoundedValue = 2 Then
            'with round ceilings
            RoundedValueFromParaMeter = System.Math.Ceiling((RountedValue))
        End If
        RoundedValueFromParaMeter = RoundedValueFromParaMeter
    End Function
End Module
