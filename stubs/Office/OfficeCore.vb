' Stand-in for the Microsoft Office shared type library (Microsoft.Office.Core, office.dll):
' only the MsoTriState enumeration, which NorlaLor passes to Shapes.AddPicture.
Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

End Namespace
