' Rescales a block table in place, multiplying SPACING and COMPRESSION by 100 and setting
' STRENGTH, TPD, TPU and TSTAB to 100 in every row.
Imports System.Math
Imports NorteDor
Imports Database
Imports CommonStructure
Imports System.Linq
Imports TFLogo
Imports System.Drawing.Printing
Imports TForms = System.Windows.Forms
Imports Communication

Partial Public MustInherit Class UnitController
    Public Overridable Sub ConvertToRENRENIAValues(ByRef tbBlock As System.Data.DataTable)

        ' Values not in block, so add them
        For i = 0 To tbBlock.Rows.Count - 1
            ' Not idempotent: calling this twice on the same table scales these values by 10000
            ' overall.
            tbBlock.Rows(i).Item("SPACING") = tbBlock.Rows(i).Item("SPACING") * 100

            tbBlock.Rows(i).Item("COMPRESSION") = tbBlock.Rows(i).Item("COMPRESSION") * 100

            ' These four columns are overwritten, whatever they held before.
            tbBlock.Rows(i).Item("STRENGTH") = 100
            tbBlock.Rows(i).Item("TPD") = 100
            tbBlock.Rows(i).Item("TPU") = 100
            tbBlock.Rows(i).Item("TSTAB") = 100
        Next

    End Sub

End Class
