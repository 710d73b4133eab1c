''' <summary>
''' Shared highlight colour for fields the operator may edit.
''' </summary>
Module modCommon
    '*******Used for function parameter*************
    Public clrAccessibleByOperator As Color = Color.Yellow
    '****************************** 
End Module
