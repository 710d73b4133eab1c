Partial Public Class TBC6
   ''' <summary>
   ''' Symbology numbers BCSetBCType takes, as the TBarCode library numbers them.
   ''' </summary>
   Public Enum BarCodeType
      BC_DM = 71
   End Enum
End Class
