' Stand-in for the Office core library (Microsoft.Office.Core): the one enumeration Form7 names for Word's text boxes.
Namespace Global.Microsoft.Office.Core

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
        msoTextOrientationVertical = 2
    End Enum

End Namespace
