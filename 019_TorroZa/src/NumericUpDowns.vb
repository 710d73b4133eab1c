''' <summary>
''' The numeric fields of the block parameter panels (straight, radial and Datamatrix text
''' blocks): a NumericUpDown whose range, step and decimal places the panel sets from the machine.
''' </summary>
Public Class FENNETIXNumericUpDown
    Inherits NumericUpDown
End Class

''' <summary>
''' The numeric fields of the block parameter panels (circle, line and logo blocks): a
''' NumericUpDown whose range, step and decimal places the panel sets from the machine.
''' </summary>
Public Class GVTNumericUpDown
    Inherits NumericUpDown
End Class
