''' <summary>
''' The UID wizard's formats, in the order of its format list (cmbFormat: 05, 06, DD, 12), so
''' m_UIDFormat (the list index) compares with them.
''' </summary>
Public Enum FormatEnum
    HRI = 0
    UID = 1
    CAGEDIDUN = 2
    CAGEDIUID = 3
End Enum
