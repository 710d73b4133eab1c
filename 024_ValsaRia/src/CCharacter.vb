Imports CommonStructure

''' <summary>
''' One character of a marking font: its code, its contours (each a Collection of Points, in
''' font units) and, for each contour, whether it is drawn with the pen down.
''' </summary>
Public Class CCharacter
    Public Unicode_or_ASCII_code As Integer
    Public Contours As New Collection
    Public PenDown As New Collection
End Class

''' <summary>Character of a PO2/POL font; Largeur is its advance width in font units.</summary>
Public Class CCharacterPO2
    Inherits CCharacter

    Public Largeur As Integer
End Class

''' <summary>
''' Character of a PO3 font, as its record stands in the file: header size, extent, reference
''' point and vector count. Segments holds the vectors as absolute points for LoadForT500W.
''' </summary>
Public Class CCharacterPO3
    Inherits CCharacter

    ' Bytes of the record header after this byte: XMax, YMax, XRef, YRef, VectorsCount.
    Public HeaderSize As Byte = 10
    Public XMax As Short
    Public YMax As Short
    Public XRef As Short
    Public YRef As Short
    Public VectorsCount As Short
    Public Segments As StructExtendedPoint() = New StructExtendedPoint() {}
End Class
