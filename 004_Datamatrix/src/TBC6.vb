''' <summary>
''' Wraps a native barcode library through Declare statements and one callback delegate type. A
''' handle that BCAlloc writes through its ByRef argument is passed by value to the other calls, and
''' BCFree takes it back. These Declare statements give no charset keyword, so String arguments are
''' marshalled as ANSI.
''' </summary>
Public Class TBC6
   ''' <summary>
   ''' A row-drawing callback must match this signature; it gets the barcode handle, both device
   ''' contexts and the row rectangle by reference.
   ''' </summary>
   Public Delegate Function Callback(ByRef pMyData As Long, ByVal pBarCode As UIntPtr, ByVal hDC As IntPtr, ByVal hTargetDC As IntPtr, ByRef pRect As Rectangle) As UInt32


   Public Declare Function BCLicenseMe Lib "TBarCode5.ocx" (ByVal sLicensee As String, ByVal lKind As Integer, ByVal lLicenses As Integer, ByVal LicenseKey As String, ByVal nProdID As Integer) As Integer
   ''' <summary>
   ''' The handle is written into hBarcode, so the caller's variable holds it after the call.
   ''' </summary>
   Public Declare Function BCAlloc Lib "TBarCode5.ocx" (ByRef hBarcode As UIntPtr) As Integer
   Public Declare Function BCFree Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr) As Integer

   Public Declare Function BCSetText Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal sText As String, ByVal nLen As Long) As Integer
   Public Declare Function BCGetText Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal sText As String, ByVal nLen As Long) As Integer
   Public Declare Function BCCheck Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr) As Integer
   Public Declare Function BCCalcCD Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr) As Integer
   Public Declare Function BCCreate Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr) As Integer
   Public Declare Function BCSaveImage Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal sPath As String, ByVal nImgType As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal nResX As Integer, ByVal nResY As Integer) As Integer
   ''' <summary>
   ''' pRect is passed by reference as the drawing area.
   ''' </summary>
   Public Declare Function BCDraw Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal hDC As IntPtr, ByRef pRect As Rectangle) As Integer
   Public Declare Function BCSetQuietZone Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByRef pRect As Rectangle, ByVal nUnit As Integer) As Integer
   Public Declare Function BCSetBCType Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal eType As Integer) As Integer
   Public Declare Function BCSetFuncDrawRow Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal func As Callback, ByRef pData As Long) As Integer

   Public Declare Function BCDrawCB Lib "TBarCode5.ocx" (ByVal hBarcode As UIntPtr, ByVal hDC As IntPtr, ByRef pRect As Rectangle, ByVal func As Callback, p4 As Callback, ByVal pData As IntPtr) As Integer
   Public Declare Function BCGetMetaData Lib "TBarCode5.ocx" (hBarcode As UIntPtr) As String
   ''' <summary>
   ''' Parameters with no ByVal or ByRef are passed ByVal in VB.NET, so hBarcode here matches the
   ''' other calls.
   ''' </summary>
   Public Declare Function BCSet_DM_Size Lib "TBarCode5.ocx" (hBarcode As UIntPtr, eSize As Integer) As Integer


End Class
